' A form for browsing and maintaining province records. The find bar builds a where clause, and
' DataFind loads the matching rows into List. List's binding source then feeds the grid, the
' action bar and the detail editors. Action bar events move iStatus between states: 0 when there
' are no rows, 1 when rows are loaded, 2 after Add or Copy, and 3 after Edit. StatusChanged uses
' that state to enable or lock controls. Save first runs BefSave's checks, and Undo reverses the
' pending add or edit.
Option Compare Text

Imports DevExpress.XtraBars.Docking

Public Class CL_frmProvinceList
    Private Property List As CL_clsProvinceList = New CL_clsProvinceList
#Region "Controls"
    Private Sub Grid()
        'Grid
        dgcList.Dock = DockStyle.Fill
        'Set Layout
        Dim JS_GridLayout As JS_GridLayout = New JS_GridLayout
        With JS_GridLayout
            .GridID = MenuAllow.MenuID
            .GridView = dgvList
            .GridLayout()
        End With
        'Find
        With JS_FindBar1
            .IsUpdate = False
            ' The find bar does not update records, and it shows its select option only when the
            ' form is opened modally, as a picker.
            .Excel = "o2mLab21JiH2bB4wPxhe2w"
            .SelectedVisible = Me.Modal
            .FindLoad(MenuAllow.MenuID)
            .Find()
        End With
        ' The find panel starts auto-hidden, and F7 in Me_KeyDown brings it back.
        DockPanel1.Visibility = DockVisibility.AutoHide
    End Sub
#End Region
#Region "Data"
    Private Sub DataFind(ByVal _Where As String)
        List.ListLoad(_Where)
        ' The grid and the action bar share the same binding source, so the row position stays in
        ' step across the grid, the action bar and the bound editors.
        dgcList.DataSource = List.ListBind
        JS_ActionBar1.DataSource = List.ListBind
        dgvList.BestFitColumns()
    End Sub
    ''' <summary>
    ''' This adds one binding per editor property, so it must run only once. WinForms rejects a
    ''' second binding to the same property.
    ''' </summary>
    Private Sub DataBind()
        txtProvinceID.DataBindings.Add(New Binding("Text", List.ListBind, "ProvinceID", True))
        txtProvinceName.DataBindings.Add(New Binding("Text", List.ListBind, "ProvinceName", True))
        txtRemark.DataBindings.Add(New Binding("Text", List.ListBind, "Remark", True))
        chkIsLocked.DataBindings.Add(New Binding("Checked", List.ListBind, "IsLocked", True))
    End Sub
#End Region
#Region "Functions & Sub"
    Private Function BefSave() As Boolean
        JS_ErrorPro.Clear()
        List.ListWrite()
        List.iSave = iStatus
        ' Or is used rather than OrElse so that both fields are checked and each empty one gets
        ' its own error icon.
        Dim bError As Boolean = JS_ErrorValidate(txtProvinceID, "")
        bError = bError Or JS_ErrorValidate(txtProvinceName, "")
        If bError Then Return False
        ' The duplicate-ID check runs only after both required fields pass.
        If List.ListExists() Then
            JS_ErrorPro.SetIconAlignment(txtProvinceID, ErrorIconAlignment.MiddleLeft)
            JS_ErrorPro.SetError(txtProvinceID, "Mã danh mục này bị trùng.")
            Return False
        End If
        Return True
    End Function
#End Region
#Region "Event Form"
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        List.MenuID = MenuAllow.MenuID

        Grid()
        DataBind()
        JS_ActionBar1.MenuItemAdd("btnAdd", "mnuCopy", "Sao chép (Ctrl+N)", "Copy", My.Resources.Notes2)
    End Sub
    Private Sub Me_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F7
                DockPanel1.Show()
                JS_FindBar1.Focus()
        End Select
    End Sub
#End Region
#Region "Event Data"
    Private Sub dgvList_DataSourceChanged(sender As Object, e As EventArgs) Handles dgvList.DataSourceChanged
        ' With 5 rows loaded iStatus becomes 1, and with none it becomes 0, which keeps Copy and
        ' ID changes disabled.
        iStatus = IIf(List.ListCount > 0, 1, 0)
    End Sub
#End Region
#Region "Event Find"
    Private Sub JS_FindBar1_FindClick(ByVal Sender As Object, ByVal e As EventArgs) Handles JS_FindBar1.FindClick
        DataFind(JS_FindBar1.Where)
    End Sub
    Private Sub JS_FindBar1_SelectedClick(ByVal Sender As Object, ByVal e As EventArgs) Handles JS_FindBar1.SelectedClick
        ' Hands the current row's ID back to the caller through MenuAllow.ParaFR and closes the
        ' modal picker.
        MenuAllow.ParaFR.EntryID = txtProvinceID.Text
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub JS_FindBar1_MenuItemClick(sender As Object, e As EventArgs) Handles JS_FindBar1.MenuItemClick
        Select Case sender.Tag
            Case "Excel"
                ' An Excel import replaces the contents of ListBind, so both consumers are bound
                ' to it again.
                List.ListImp()
                dgcList.DataSource = List.ListBind
                JS_ActionBar1.DataSource = List.ListBind
        End Select
    End Sub
#End Region
#Region "Event Change ID"
    Private Sub btnReID_Click(sender As Object, e As EventArgs) Handles btnReID.Click
        ' Changing an ID is allowed only while browsing existing rows, never during an add or
        ' edit.
        If iStatus <> 1 Then Return
        With New AD_frmChangeKey
            .MenuID = MenuAllow.MenuID
            .MenuName = Me.Text
            .MRowID = txtProvinceID.Text
            .EntryID1 = txtProvinceID.Text
            .IsCL = True
            .MaxLen = txtProvinceID.Properties.MaxLength
            If (.ShowDialog() = DialogResult.OK) Then
                txtProvinceID.Text = .EntryID2
            End If
        End With
    End Sub
#End Region
#Region "Event ActionBar"
    Private Sub JS_ActionBar1_ClickAdd(ByVal Sender As Object, ByVal e As EventArgs) Handles JS_ActionBar1.ClickAdd
        ' Turns off the grid filter so the new blank row cannot be hidden by it. StatusChanged
        ' turns the filter back on when iStatus returns to 1.
        dgvList.ActiveFilterEnabled = False
        List.ListAdd()
        iStatus = 2
        txtProvinceID.Focus()
    End Sub
    Private Sub JS_ActionBar1_ClickDel(ByVal Sender As Object, ByVal e As EventArgs) Handles JS_ActionBar1.ClickDel
        If Not List.ListDel Then Return
        ' Removes the current row only if ListDel succeeded. AcceptChanges then commits the
        ' removal so it is not left as a pending change.
        List.ListBind.RemoveAt(List.ListBind.Position)
        List.ListData.AcceptChanges()
        iStatus = IIf(List.ListCount > 0, 1, 0)
    End Sub
    Private Sub JS_ActionBar1_ClickEdit(ByVal Sender As Object, ByVal e As EventArgs) Handles JS_ActionBar1.ClickEdit
        iStatus = 3
        txtProvinceName.Focus()
    End Sub
    Private Sub JS_ActionBar1_ClickPrint(ByVal Sender As Object, ByVal e As EventArgs) Handles JS_ActionBar1.ClickPrint
        List.ListPrint()
    End Sub
    Private Sub JS_ActionBar1_ClickSave(ByVal Sender As Object, ByVal e As EventArgs) Handles JS_ActionBar1.ClickSave
        If Not BefSave() Then Return
        With List
            If .ListSave() Then iStatus = 1 : .ListData.AcceptChanges()
        End With
    End Sub
    Private Sub JS_ActionBar1_ClickUndo(ByVal Sender As Object, ByVal e As EventArgs) Handles JS_ActionBar1.ClickUndo
        Select Case iStatus
            Case 2
                ' An unsaved new row is simply discarded, and the status falls back to 0 or 1
                ' depending on the remaining rows.
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges()
                iStatus = IIf(List.ListCount > 0, 1, 0)
            Case 3
                ' Rejecting changes reverts every pending edit in ListData, not only the edits to
                ' the current row.
                List.ListData.RejectChanges()
                iStatus = 1
        End Select
        ' Returns the cursor to the row that was current before the add or edit began.
        If List.ListBind.Position <> JS_ActionBar1.PositionOld Then
            List.ListBind.Position = JS_ActionBar1.PositionOld
        End If
    End Sub
    Private Sub JS_ActionBar1_StatusChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles JS_ActionBar1.StatusChanged
        btnReID.Enabled = (iStatus = 1) AndAlso MenuAllow.IsEdit
        dgcList.Enabled = CanClose
        dgvList.ActiveFilterEnabled = (iStatus = 1)
        JS_FindBar1.Enabled = CanClose
        If iStatus = 3 Then
            ' During an edit the key stays locked, and IDs change only through the dialog behind
            ' btnReID.
            txtProvinceID.Enabled = False
        End If
    End Sub
    Private Sub JS_ActionBar1_MenuClick(Sender As Object, e As EventArgs) Handles JS_ActionBar1.MenuClick
        Select Case Sender.Tag
            Case "Copy"
                Copy()
        End Select
    End Sub
    Private Sub JS_ActionBar1_ControlShortcut(sender As Object, e As KeyEventArgs) Handles JS_ActionBar1.ControlShortcut
        If e.KeyCode = Keys.N Then
            Copy()
        End If
    End Sub
    Private Sub Copy()
        ' Copying needs Add permission and at least one loaded row (iStatus not 0) to copy from.
        If Not JS_ActionBar1.AddEnable OrElse iStatus = 0 Then Return
        iStatus = 2
        List.ListCopy()
        txtProvinceID.Focus()
    End Sub
#End Region
End Class
