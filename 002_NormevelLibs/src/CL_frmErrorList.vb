' Maintains a list of error entries (ErrorID, ErrorName, ErrorFix, IsLocked) held in
' CL_clsErrorList, shown in a grid with bound editors that follow the grid's current row. The find
' bar's Where clause reloads the data through DataFind, and the action bar handlers move iStatus
' between 0 (empty list), 1 (browsing), 2 (adding or copying) and 3 (editing). A save must pass
' BefSave's input and duplicate checks before ListSave runs, and only a successful save commits
' the pending row changes. Undo removes a new row or rejects edits, then returns to the action
' bar's previous position.
Option Compare Text
Imports DevExpress.XtraBars.Docking2010
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraEditors.Repository
Imports Newtonsoft.Json.Linq

Public Class CL_frmErrorList
    ''' <summary>
    ''' Shared by every handler; its ListBind is the one binding source used by the grid, the action
    ''' bar and the editors.
    ''' </summary>
    Private Property List As New CL_clsErrorList

#Region "Function Tools"
    Private Sub Grid()
        dgcList.Dock = DockStyle.Fill

        With New JS_GridLayout
            .GridID = MenuAllow.MenuID
            .GridView = dgvList
            .GridLayout()
        End With
        With JS_FindBar1
            .Excel = "qEDD_A_zxp-AWmq4IrI04A"
            ' Form.Modal is true only when the form was opened with ShowDialog, so the select
            ' button appears only when a caller is waiting for a chosen ID.
            .SelectedVisible = Modal
            .FindLoad(MenuAllow.MenuID)
            .Find()
        End With

        ' Starts hidden; F7 shows it again.
        DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
    End Sub
    Private Sub DataFind(ByVal _Where As String)
        ' Grid and action bar are pointed at ListBind after each load; the grid's
        ' DataSourceChanged handler then resets iStatus from the new row count.
        List.ListLoad(_Where)
        dgcList.DataSource = List.ListBind
        JS_ActionBar1.DataSource = List.ListBind
        dgvList.BestFitColumns()
    End Sub
    Private Sub DataBind()
        ' Bindings are made once at load with formatting enabled, so each editor shows the field
        ' of ListBind's current row as the grid position moves.
        txtErrorID.DataBindings.Add(New Binding("Text", List.ListBind, "ErrorID", True))
        txtErrorName.DataBindings.Add(New Binding("Text", List.ListBind, "ErrorName", True))
        txtErrorFix.DataBindings.Add(New Binding("Text", List.ListBind, "ErrorFix", True))
        chkIsLocked.DataBindings.Add(New Binding("Checked", List.ListBind, "IsLocked", True))
    End Sub
    Private Function BefSave() As Boolean
        JS_ErrorPro.Clear()
        List.ListWrite() ' Gán giá trị Control----> Data
        ' Passes the current mode (2 for add, 3 for edit) to the list before the checks and the
        ' save.
        List.iSave = iStatus

        Dim IsErr As Boolean
        ' Or, unlike OrElse, evaluates every call, so each empty field gets its own error mark
        ' instead of stopping at the first.
        IsErr = JS_ErrorValidate(txtErrorID, "") Or JS_ErrorValidate(txtErrorName, "") Or JS_ErrorValidate(txtErrorFix, "")
        If IsErr Then Return False '1. Kiểm tra Nhập liệu
        '======================================================
        If List.ListExists = True Then
            JS_ErrorPro.SetIconAlignment(txtErrorID, ErrorIconAlignment.MiddleLeft)
            JS_ErrorPro.SetError(txtErrorID, "Mã danh mục này bị trùng.")
            Return False
        End If
        '=====================================================
        Return True
    End Function

#End Region

#Region "Load Form"
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        List.MenuID = MenuAllow.MenuID
        Grid() '1. Load Grid Dùng controls data
        DataBind()
        JS_ActionBar1.MenuItemAdd("btnAdd", "mnuCopy", "Sao chép (Ctrl+N)", "Copy", My.Resources.Notes2)
    End Sub

    Private Sub Me_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F7
                DockPanel1.Show()
                JS_FindBar1.Focus()
        End Select
    End Sub
    Private Sub dgvList_DataSourceChanged(sender As Object, e As EventArgs) Handles dgvList.DataSourceChanged
        ' For example, a find that returns no rows gives 0, which blocks ReID, the logs popup and
        ' Copy.
        iStatus = IIf(List.ListCount > 0, 1, 0)
    End Sub
#End Region

#Region "Button click on Act"

    Private Sub JS_FindBar1_FindClick(ByVal Sender As Object, ByVal e As EventArgs) Handles JS_FindBar1.FindClick
        DataFind(JS_FindBar1.Where)
    End Sub
    Private Sub JS_FindBar1_SelectedClick(ByVal Sender As Object, ByVal e As EventArgs) Handles JS_FindBar1.SelectedClick
        ' Hands the current row's ErrorID back to the caller and closes the modal form with OK.
        MenuAllow.ParaFR.EntryID = txtErrorID.Text
        DialogResult = DialogResult.OK
    End Sub
    Private Sub JS_FindBar1_MenuItemClick(sender As Object, e As EventArgs) Handles JS_FindBar1.MenuItemClick
        Select Case sender.Tag
            Case "Excel"
                List.ListImp()
                dgcList.DataSource = List.ListBind
                JS_ActionBar1.DataSource = List.ListBind
        End Select
    End Sub

    Private Sub btnReID_Click(sender As Object, e As EventArgs) Handles btnReID.Click
        ' Key renaming is only allowed while browsing; MaxLen keeps the new key within the text
        ' box's length limit.
        If iStatus <> 1 Then Exit Sub
        With New AD_frmChangeKey
            .MenuID = MenuAllow.MenuID
            .MenuName = Me.Text
            .MRowID = txtErrorID.Text
            .EntryID1 = txtErrorID.Text
            .IsCL = True
            .MaxLen = txtErrorID.Properties.MaxLength
            If .ShowDialog() = DialogResult.OK Then
                txtErrorID.Text = .EntryID2
            End If
        End With
    End Sub
    '=========================
    Private Sub CustomButtonClick(sender As Object, e As BaseButtonEventArgs) Handles grbList.CustomButtonClick
        ' Toggles the logs popup, loading the logs for the current ErrorID each time it opens.
        If iStatus <> 1 Then Exit Sub
        Select Case e.Button.Properties.Tag
            Case "Task"
                If flpLogs.IsPopupOpen Then
                    flpLogs.HidePopup()
                Else
                    flpLogs.ShowPopup()
                    With JS_EntryLogs1
                        .MenuID = MenuAllow.MenuID
                        .MRowID = txtErrorID.Text
                        .IsLogs = True
                        .IsInherit = False
                        .DataLoad()
                    End With

                End If
        End Select
    End Sub
#End Region

#Region "Bar Data Header"

    Private Sub JS_ActionBar1_ClickAdd(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickAdd
        ' Turns the grid filter off so the new row cannot be hidden by the active filter.
        dgvList.ActiveFilterEnabled = False
        List.ListAdd()
        iStatus = 2
        txtErrorID.Focus()
    End Sub
    Private Sub JS_ActionBar1_ClickDel(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickDel

        ' After a successful delete, AcceptChanges clears the removed row from ListData instead of
        ' leaving it pending; removing the last row sets iStatus to 0.
        If List.ListDel = True Then
            List.ListBind.RemoveAt(List.ListBind.Position)
            List.ListData.AcceptChanges()
            iStatus = IIf(List.ListCount > 0, 1, 0)

        End If
    End Sub
    Private Sub JS_ActionBar1_ClickEdit(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickEdit
        ' ErrorID stays fixed while editing, because StatusChanged disables txtErrorID in state 3.
        iStatus = 3
        txtErrorName.Focus()
    End Sub

    Private Sub JS_ActionBar1_ClickPrint(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickPrint
        List.ListPrint()
    End Sub
    Private Sub JS_ActionBar1_ClickSave(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSave
        If BefSave() = False Then Exit Sub
        With List
            ' Changes are accepted only when the save succeeds, so after a failed save the edits
            ' stay pending and Undo can still reject them.
            If .ListSave() Then
                iStatus = 1
                .ListData.AcceptChanges()
            End If
        End With
    End Sub
    Private Sub JS_ActionBar1_ClickUndo(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickUndo
        ' In state 2 the unsaved row at the current position is dropped; in state 3 RejectChanges
        ' reverts every pending edit in ListData.
        Select Case iStatus
            Case 2
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges()
                iStatus = IIf(List.ListCount > 0, 1, 0)
            Case 3
                List.ListData.RejectChanges()
                iStatus = 1
        End Select

        If List.ListBind.Position <> JS_ActionBar1.PositionOld Then
            List.ListBind.Position = JS_ActionBar1.PositionOld
        End If
    End Sub

    Private Sub JS_ActionBar1_StatusChanged(Sender As Object, e As EventArgs) Handles JS_ActionBar1.StatusChanged
        ' The grid and find bar stay enabled only while CanClose allows, and filtering is active
        ' only in state 1.
        btnReID.Enabled = (iStatus = 1) AndAlso MenuAllow.IsEdit
        dgcList.Enabled = CanClose
        dgvList.ActiveFilterEnabled = iStatus = 1
        JS_FindBar1.Enabled = CanClose
        If iStatus = 3 Then txtErrorID.Enabled = False
    End Sub

    Private Sub JS_ActionBar1_MenuClick(Sender As Object, e As EventArgs) Handles JS_ActionBar1.MenuClick
        Select Case Sender.Tag
            Case "Copy"
                Copy()
        End Select
    End Sub
    Private Sub JS_ActionBar1_ControlShortcut(sender As Object, e As KeyEventArgs) Handles JS_ActionBar1.ControlShortcut
        ' Ctrl+N reaches this handler as a control shortcut and runs the same copy as the menu
        ' item.
        If e.KeyCode = Keys.N Then
            Copy()
        End If
    End Sub

    Private Sub Copy()
        ' Copying needs the add right and an existing row, so it is ignored when the list is empty
        ' (iStatus 0).
        If Not JS_ActionBar1.AddEnable OrElse iStatus = 0 Then Exit Sub
        iStatus = 2 ' Chuyển sang trạng thái
        List.ListCopy()
        txtErrorID.Focus()
    End Sub
#End Region
End Class
