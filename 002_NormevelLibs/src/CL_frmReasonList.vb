' Shows reason records in a grid, binds the current row to the edit boxes, and runs add, copy,
' edit, delete, save and undo from an action bar. The find bar's filter goes to List.ListLoad, and
' the one binding source List.ListBind is shared by the grid, the action bar and the edit boxes,
' so they all follow the same current row. The integer iStatus holds the mode: 0 when the list is
' empty, 1 when browsing rows, 2 when adding and 3 when editing. Most handlers check iStatus
' before they act and set it afterwards.
Option Compare Text

Public Class CL_frmReasonList
    ''' <summary>
    ''' Holds the loaded rows and the binding source that every bound control on the form shares.
    ''' </summary>
    Private Property List As New CL_clsReasonList

#Region "Custom Methods"

    ''' <summary>
    ''' The grid layout and the saved find-bar filters are keyed by the menu ID. The select button
    ''' shows only when the form is opened modally. The dock panel starts auto-hidden, and F7 shows
    ''' it again.
    ''' </summary>
    Private Sub Grid()
        dgcList.Dock = DockStyle.Fill
        With New JS_GridLayout
            .GridID = MenuAllow.MenuID
            .GridView = dgvList
            .GridLayout()
        End With
        With JS_FindBar1
            .Excel = "qOMhMVR2CV0VPLkohWO0Yg"
            .SelectedVisible = Me.Modal
            .FindLoad(MenuAllow.MenuID)
            .Find()
        End With
        DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
    End Sub

    ''' <summary>
    ''' Each search reloads the list with the find bar's where clause, rebinds the grid and action
    ''' bar, then refits the columns to the new data.
    ''' </summary>
    Private Sub DataFind(_Where As String)
        List.ListLoad(_Where)
        dgcList.DataSource = List.ListBind
        JS_ActionBar1.DataSource = List.ListBind
        dgvList.BestFitColumns()
    End Sub

    ''' <summary>
    ''' Each text property can be bound only once, which is why this runs a single time from Load.
    ''' </summary>
    Private Sub DataBind()
        txtReasonID.DataBindings.Add(New Binding("Text", List.ListBind, "ReasonID", True))
        txtReasonName.DataBindings.Add(New Binding("Text", List.ListBind, "ReasonName", True))
        txtTypeCode.DataBindings.Add(New Binding("Text", List.ListBind, "TypeCode", True))
        chkIsLocked.DataBindings.Add(New Binding("Checked", List.ListBind, "IsLocked", True))
    End Sub

    ''' <summary>
    ''' Clears earlier error icons and passes the current mode to the list before validating.
    ''' </summary>
    Private Function BefSave() As Boolean
        JS_ErrorPro.Clear()
        List.ListWrite()
        List.iSave = iStatus

        ' Uses Or rather than OrElse, so all three validations run even when the first one fails.
        If JS_Funs.JS_ErrorValidate(txtReasonID, "") Or
           JS_Funs.JS_ErrorValidate(txtReasonName, "") Or
           JS_Funs.JS_ErrorValidate(txtTypeCode, "") Then
            Return False
        End If

        'Kiểm tra tồn tại mã
        If List.ListExists Then
            JS_ErrorPro.SetIconAlignment(txtReasonID, ErrorIconAlignment.MiddleLeft)
            JS_ErrorPro.SetError(txtReasonID, "Mã danh mục này bị trùng.")
            Return False
        End If
        Return True
    End Function

#End Region

#Region "Control Event"

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        List.MenuID = MenuAllow.MenuID

        Grid()
        DataBind()

        'Chức năng sao chép
        JS_ActionBar1.MenuItemAdd("btnAdd", "mnuCopy", "Sao chép (Ctrl+N)", "Copy", My.Resources.Notes2)

    End Sub

    Private Sub Me_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F7
                DockPanel1.Show()
                JS_FindBar1.Focus()
        End Select
    End Sub

    Private Sub dgvList_DataSourceChanged(sender As Object, e As EventArgs) Handles dgvList.DataSourceChanged
        ' Any reload resets the mode to browse, or to 0 when no rows came back.
        iStatus = IIf(List.ListCount > 0, 1, 0)
    End Sub

#End Region

#Region "Control FindBar"

    Private Sub JS_FindBar1_FindClick(Sender As Object, e As EventArgs) Handles JS_FindBar1.FindClick
        DataFind(JS_FindBar1.Where)
    End Sub

    Private Sub JS_FindBar1_SelectedClick(Sender As Object, e As EventArgs) Handles JS_FindBar1.SelectedClick
        ' Returns the current row's ID to the caller, then closes the modal dialog with OK.
        MenuAllow.ParaFR.EntryID = txtReasonID.Text
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub JS_FindBar1_MenuItemClick(sender As Object, e As EventArgs) Handles JS_FindBar1.MenuItemClick
        Select Case sender.Tag
            Case "Excel"
                ' The Excel import replaces the data, so the grid and action bar must be rebound
                ' to List.ListBind.
                List.ListImp()
                dgcList.DataSource = List.ListBind
                JS_ActionBar1.DataSource = List.ListBind
        End Select
    End Sub

#End Region

#Region "Control Button"

    Private Sub btnReID_Click(sender As Object, e As EventArgs) Handles btnReID.Click
        ' Rekeying is allowed only in browse mode with a current row.
        If iStatus <> 1 Then Exit Sub

        With New AD_frmChangeKey
            .MenuID = MenuAllow.MenuID
            .MenuName = Text
            .MRowID = txtReasonID.Text
            .EntryID1 = txtReasonID.Text
            .IsCL = True
            .MaxLen = txtReasonID.Properties.MaxLength

            ' Writing the new key into the bound text box also updates the current row.
            If .ShowDialog = DialogResult.OK Then txtReasonID.Text = .EntryID2
        End With
    End Sub

    Private Sub CustomButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles grbList.CustomButtonClick
        If iStatus <> 1 Then Exit Sub

        Select Case e.Button.Properties.Tag
            Case "Task"
                ' The Task button toggles the log popup, and it loads the logs for the current ID
                ' only when opening.
                If flpLogs.IsPopupOpen Then
                    flpLogs.HidePopup()
                Else
                    flpLogs.ShowPopup()
                    With JS_EntryLogs1
                        .MenuID = MenuAllow.MenuID
                        .MRowID = txtReasonID.Text
                        .IsLogs = True
                        .IsInherit = False
                        .DataLoad()
                    End With
                End If

        End Select
    End Sub

#End Region

#Region "Control Bar"

    Private Sub JS_ActionBar1_ClickAdd(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickAdd
        ' Turns off the grid filter so an active filter cannot hide the new row.
        dgvList.ActiveFilterEnabled = False
        List.ListAdd()
        iStatus = 2
        txtReasonID.Focus()
    End Sub

    Private Sub JS_ActionBar1_ClickDel(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickDel
        If List.ListDel Then
            List.ListBind.RemoveAt(List.ListBind.Position)
            ' AcceptChanges clears the removed row from the table's pending changes.
            List.ListData.AcceptChanges()
            iStatus = IIf(List.ListCount > 0, 1, 0)
        End If
    End Sub
    Private Sub JS_ActionBar1_ClickEdit(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickEdit
        iStatus = 3
        txtReasonName.Focus()
    End Sub
    Private Sub JS_ActionBar1_ClickPrint(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickPrint
        List.ListPrint()
    End Sub

    Private Sub JS_ActionBar1_ClickSave(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSave
        If BefSave() Then
            With List
                ' Both statements after Then run only when ListSave succeeds.
                If .ListSave Then iStatus = 1 : .ListData.AcceptChanges()
            End With
        End If
    End Sub

    Private Sub JS_ActionBar1_ClickUndo(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickUndo
        ' In add mode the new row is removed. In edit mode RejectChanges reverts every pending
        ' change in the table.
        Select Case iStatus
            Case 2
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges()
                iStatus = IIf(List.ListCount > 0, 1, 0)
            Case 3
                List.ListData.RejectChanges()
                iStatus = 1
        End Select

        ' Returns to the row the action bar remembered before the add or edit.
        If List.ListBind.Position <> JS_ActionBar1.PositionOld Then List.ListBind.Position = JS_ActionBar1.PositionOld
    End Sub

    Private Sub JS_ActionBar1_StatusChanged(Sender As Object, e As EventArgs) Handles JS_ActionBar1.StatusChanged
        btnReID.Enabled = iStatus = 1 AndAlso MenuAllow.IsEdit

        dgcList.Enabled = CanClose
        dgvList.ActiveFilterEnabled = iStatus = 1
        JS_FindBar1.Enabled = CanClose

        ' Blocks key edits during editing, so keys change only through btnReID.
        If iStatus = 3 Then txtReasonID.Enabled = False
    End Sub

    Private Sub JS_ActionBar1_MenuClick(Sender As Object, e As EventArgs) Handles JS_ActionBar1.MenuClick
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
        ' Needs Add to be enabled and at least one row to exist, because iStatus 0 means the list
        ' is empty.
        If JS_ActionBar1.AddEnable = False OrElse iStatus = 0 Then Exit Sub

        iStatus = 2
        List.ListCopy()
        txtReasonID.Focus()
    End Sub

#End Region

End Class
