' Maintains item categories in a single-form editor: a grid lists the rows and bound editors show
' the current one. The find bar builds a WHERE clause, DataFind loads it into List, and
' List.ListBind is shared by the grid, the action bar and every editor, so they all follow one
' current row. The action bar drives the form's iStatus through its states: 0 means no rows, 1
' browsing, 2 adding or copying, 3 editing. Save, Undo and Delete return it to 1 or 0. Option
' Compare Text makes the Select Case matches on control tags case-insensitive.
Option Compare Text
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports Normevel.Svr

Public Class CL_frmItemCate
    Inherits JS_Form

    ''' <summary>
    ''' Holds the loaded rows, the binding source and the save, delete, copy and print operations
    ''' used by every handler below.
    ''' </summary>
    Private Property List As New CL_clsItemCate
#Region ""
    Private Sub Grid()
        dgcList.Dock = DockStyle.Fill
        ' The layout helper and the loaders below are discarded right after use, because each one
        ' only configures its control once.
        Dim JS_GridLayout As New JS_GridLayout() With {.GridID = MenuAllow.MenuID, .GridView = dgvList} : JS_GridLayout.GridLayout() : JS_GridLayout = Nothing
        Dim KindLoad As New AD_cmbSysList() With {.Combo = cmbKindID, .FilterID = "CLC"} : KindLoad.DataLoad() : KindLoad = Nothing
        ' Only unlocked groups can be picked, although a bound value may still name a locked
        ' group.
        Dim GrpLoad As New CL_cmbItemGrp() With {.Combo = cmbItemGrpID, .Where = " WHERE (IsLocked=0)"} : GrpLoad.DataLoad() : GrpLoad = Nothing
        With JS_FindBar1
            .Excel = "4EnBtp0F03a_9MXewNqTCQ"
            ' The Select button appears only when the form is shown modally, which is the case
            ' where JS_FindBar1_SelectedClick returns a chosen ID.
            .SelectedVisible = Modal
            .FindLoad(MenuAllow.MenuID)
            .Find()
        End With
        DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
    End Sub
    Private Sub DataFind(ByVal _Where As String)
        List.ListLoad(_Where)
        ' Both consumers get the same binding source, so grid selection and action-bar navigation
        ' stay in step.
        dgcList.DataSource = List.ListBind : JS_ActionBar1.DataSource = List.ListBind
        dgvList.BestFitColumns()
    End Sub
    Private Sub DataBind()
        txtItemCateID.DataBindings.Add(New Binding("Text", List.ListBind, "ItemCateID", True))
        txtItemCateName.DataBindings.Add(New Binding("Text", List.ListBind, "ItemCateName", True))
        cmbItemGrpID.DataBindings.Add(New Binding("Text", List.ListBind, "ItemGrpID", True))
        cmbKindID.DataBindings.Add(New Binding("Text", List.ListBind, "KindID", True))
        txtUMName.DataBindings.Add(New Binding("Text", List.ListBind, "UMName", True))
        nudmWarr.DataBindings.Add(New Binding("Value", List.ListBind, "mWarr", True))
        chkIsSeri.DataBindings.Add(New Binding("Checked", List.ListBind, "IsSeri", True))
        chkIsLocked.DataBindings.Add(New Binding("Checked", List.ListBind, "IsLocked", True))
    End Sub
    ''' <summary>
    ''' Returns False to block saving. ListWrite pushes editor values into the current row, and
    ''' List.iSave receives the state, 2 or 3, which tells ListSave and ListExists whether this is
    ''' an insert or an update.
    ''' </summary>
    Private Function BefSave() As Boolean
        Dim IsValidate As Boolean
        JS_ErrorPro.Clear()
        List.ListWrite() : List.iSave = iStatus
        IsValidate = JS_ErrorValidate(txtItemCateID, "")
        ' Or, not OrElse, is used so all four checks run and every empty field gets its error icon
        ' in one pass. A True result from JS_ErrorValidate means that field failed.
        IsValidate = IsValidate Or JS_ErrorValidate(txtItemCateName, "")
        IsValidate = IsValidate Or JS_ErrorValidate(cmbItemGrpID, "")
        IsValidate = IsValidate Or JS_ErrorValidate(txtUMName, "")
        If IsValidate Then Return False
        ' The message says the category code is duplicated and is shown against the ID box.
        If List.ListExists Then
            JS_ErrorPro.SetIconAlignment(txtItemCateID, ErrorIconAlignment.MiddleLeft)
            JS_ErrorPro.SetError(txtItemCateID, "Mã danh mục này bị trùng.")
            Return False
        End If
        Return True
    End Function
#End Region

#Region "Control Events"
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' MenuID must be set before Grid loads layouts and find settings for it. DataBind runs
        ' only once, because adding a second binding for the same property throws.
        List.MenuID = MenuAllow.MenuID : Grid() : DataBind()
        JS_ActionBar1.MenuItemAdd("btnAdd", "mnuCopy", "Sao chép (Ctrl+N)", "Copy", My.Resources.Notes2)
    End Sub
    Private Sub Me_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F7 : DockPanel1.Show() : JS_FindBar1.Focus()
        End Select
    End Sub
#Region " Grid "
    Private Sub dgvList_DataSourceChanged(sender As Object, e As EventArgs) Handles dgvList.DataSourceChanged
        ' IIf returns Object, so the 1 or 0 is converted on assignment. An empty result leaves the
        ' form in state 0, where Copy, Re-ID and the log popup do nothing.
        iStatus = IIf(List.ListCount > 0, 1, 0)
    End Sub
#End Region

#Region " JS_FindBar1 "
    Private Sub JS_FindBar1_FindClick(Sender As Object, e As EventArgs) Handles JS_FindBar1.FindClick
        DataFind(JS_FindBar1.Where)
    End Sub
    Private Sub JS_FindBar1_SelectedClick(Sender As Object, e As EventArgs) Handles JS_FindBar1.SelectedClick
        ' Hands the current code back to the caller, then closing with OK ends the modal dialog.
        MenuAllow.ParaFR.EntryID = txtItemCateID.Text
        DialogResult = DialogResult.OK
    End Sub
    Private Sub JS_FindBar1_MenuItemClick(sender As Object, e As EventArgs) Handles JS_FindBar1.MenuItemClick
        Select Case sender.Tag
            Case "Excel"
                ' After an import the grid and action bar are pointed at ListBind again, as
                ' DataFind does after a load.
                List.ListImp()
                dgcList.DataSource = List.ListBind : JS_ActionBar1.DataSource = List.ListBind
        End Select
    End Sub
#End Region

#Region " Action "
    Private Sub btnReID_Click(sender As Object, e As EventArgs) Handles btnReID.Click
        If iStatus <> 1 Then Return
        Dim ChangeKey As New AD_frmChangeKey()
        With ChangeKey
            .MenuID = MenuAllow.MenuID : .MenuName = Text : .MRowID = txtItemCateID.Text : .EntryID1 = txtItemCateID.Text
            .IsCL = True : .MaxLen = txtItemCateID.Properties.MaxLength
            ' The new code is written only when the dialog returns OK. Writing it into the bound
            ' box updates the current row.
            If .ShowDialog() = DialogResult.OK Then txtItemCateID.Text = .EntryID2
        End With
    End Sub
    Private Sub cmbKindID_TextChanged(sender As Object, e As EventArgs) Handles cmbKindID.TextChanged
        ' Fires on navigation as well as on user edits, so the read-only name boxes always
        ' describe the current row's codes.
        txtKindName.Text = cmbKindID.GetColumnValue("CodeName")
    End Sub
    Private Sub cmbItemGrpID_TextChanged(sender As Object, e As EventArgs) Handles cmbItemGrpID.TextChanged
        txtItemGrpName.Text = cmbItemGrpID.GetColumnValue("ItemGrpName")
    End Sub
#End Region

#Region " Docking "
    Private Sub CustomButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles grbList.CustomButtonClick
        If iStatus <> 1 Then Return
        Select Case e.Button.Properties.Tag
            Case "Task"
                ' Toggles the popup. The logs are reloaded for the current ID each time it opens.
                If flpLogs.IsPopupOpen Then
                    flpLogs.HidePopup()
                Else
                    flpLogs.ShowPopup()
                    With JS_EntryLogs1
                        .MenuID = MenuAllow.MenuID : .MRowID = txtItemCateID.Text : .IsLogs = True : .IsInherit = False : .DataLoad()
                    End With
                End If
        End Select
    End Sub
#End Region

#Region " ActionBar "
    Private Sub JS_ActionBar1_ClickAdd(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickAdd
        ' Turning the filter off keeps an active grid filter from hiding the new blank row.
        dgvList.ActiveFilterEnabled = False
        List.ListAdd() : iStatus = 2 : txtItemCateID.Focus()
    End Sub
    Private Sub JS_ActionBar1_ClickDel(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickDel
        ' The current row is removed locally only after the server delete succeeds. AcceptChanges
        ' keeps it from lingering as a pending deletion.
        If List.ListDel() Then List.ListBind.RemoveAt(List.ListBind.Position) : List.ListData.AcceptChanges() : iStatus = IIf(List.ListCount > 0, 1, 0)
    End Sub
    Private Sub JS_ActionBar1_ClickEdit(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEdit
        iStatus = 3 : txtItemCateName.Focus()
    End Sub
    Private Sub JS_ActionBar1_ClickPrint(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickPrint
        List.ListPrint()
    End Sub
    Private Sub JS_ActionBar1_ClickSave(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSave
        If Not BefSave() Then Return
        With List
            ' Changes are accepted only after a successful save, so a later Undo in edit mode
            ' cannot revert values already stored.
            If .ListSave() Then iStatus = 1 : .ListData.AcceptChanges()
        End With
    End Sub
    Private Sub JS_ActionBar1_ClickUndo(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickUndo
        Select Case iStatus
            Case 2
                ' Undoing an add drops the unsaved row, while undoing an edit rejects all pending
                ' changes in ListData.
                List.ListBind.RemoveAt(List.ListBind.Position) : List.ListData.AcceptChanges() : iStatus = IIf(List.ListCount > 0, 1, 0)
            Case 3 : List.ListData.RejectChanges() : iStatus = 1
        End Select
        ' Returns to the row that was current before the add or edit began.
        If List.ListBind.Position <> JS_ActionBar1.PositionOld Then List.ListBind.Position = JS_ActionBar1.PositionOld
    End Sub
    Private Sub JS_ActionBar1_StatusChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.StatusChanged
        btnReID.Enabled = iStatus = 1 AndAlso MenuAllow.IsEdit : dgcList.Enabled = CanClose : dgvList.ActiveFilterEnabled = iStatus = 1 : JS_FindBar1.Enabled = CanClose
        ' The ID cannot be typed during an edit. Changing a key goes through btnReID instead.
        If iStatus = 3 Then txtItemCateID.Enabled = False
    End Sub
    Private Sub JS_ActionBar1_MenuClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.MenuClick
        Select Case Sender.Tag
            Case "Copy" : Copy()
        End Select
    End Sub
    Private Sub JS_ActionBar1_ControlShortcut(sender As Object, e As KeyEventArgs) Handles JS_ActionBar1.ControlShortcut
        Select Case e.KeyCode
            Case Keys.N : Copy()
        End Select
    End Sub
    Private Sub Copy()
        ' Copying needs Add permission and at least one row to copy from.
        If Not JS_ActionBar1.AddEnable OrElse iStatus = 0 Then Exit Sub
        iStatus = 2 : List.ListCopy() : txtItemCateID.Focus()
    End Sub
#End Region
#End Region
End Class
