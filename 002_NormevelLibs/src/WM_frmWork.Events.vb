' Drives a repair-work form, with a list page of work records and an entry page of the items used
' on the current record. Key presses, tab switches, grid clicks and action-bar events all pass
' through the shared iStatus field: 0 means the list is empty, 1 means browsing, 2 means adding
' and 3 means editing. Most actions are allowed only in some of these states. Action-bar Before
' handlers can mark the sender "Deny" so that the action handler that follows does nothing. Option
' Compare Text makes the Select Case string matches below ignore case, but it does not affect the
' .Equals calls.
Option Compare Text

Imports DevExpress.Data.Filtering
Imports DevExpress.XtraBars.Docking
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Commands.Runtime
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class WM_frmWork
    Inherits JS_Form

    ''' <summary>
    ''' F7 opens the docked find bar only when the selected page index matches pageList's TabIndex,
    ''' and F8 moves focus to the item grid.
    ''' </summary>
    Private Sub Me_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F7
                If tabList.SelectedTabPageIndex = pageList.TabIndex Then
                    DockPanel1.Show()
                    JS_FindBar1.Focus()
                End If
            Case Keys.F8
                dgcItem.SetFocus()
        End Select
    End Sub
    Private Sub txtSeriScan_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSeriScan.KeyDown
        If e.KeyCode <> Keys.Enter Then Return
        ' The pattern is "*" followed by the scanned text, so it matches serial numbers that end
        ' with the scan; an empty scan gives "*".
        Dim mFind As New JS_Find With {.DataField = "SeriNo", .DataFunc = "Like", .DataValue = "*" & txtSeriScan.Text}
        ' The default criteria are cleared before the scan criterion is added, so each Enter
        ' searches on the latest scan alone.
        With JS_FindBar1
            .FindDefaultClear()
            .FindDefaultAdd(mFind)
            .FindLoad(List.TransID)
            .Find()
        End With
    End Sub

    Private Sub txtWRowID_TextChanged(sender As Object, e As EventArgs) Handles txtWRowID.TextChanged
        ' Skipping the reload while adding or editing keeps the item rows being entered from being
        ' replaced when the bound record id changes.
        If iStatus > 1 Then Return
        If tabList.SelectedTabPage IsNot pageEntry Then Return
        ItemLoad()
    End Sub

    Private Sub tabList_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tabList.SelectedPageChanged
        Select Case tabList.SelectedTabPage.Name
            Case pageList.Name
                ' The list filter is active only while browsing or empty, and it is switched off
                ' whenever the entry page is shown.
                dgvList.ActiveFilterEnabled = iStatus <= 1
            Case pageEntry.Name
                dgvList.ActiveFilterEnabled = False
                If iStatus > 1 Then Return
                ItemLoad()
        End Select
    End Sub

    Private Sub tabList_CustomHeaderButtonClick(sender As Object, e As DevExpress.XtraTab.ViewInfo.CustomHeaderButtonEventArgs) Handles tabList.CustomHeaderButtonClick
        Select Case e.Button.Tag
            ' Only in browse state. The current record's RepairID picks the message kind: "0NEW",
            ' "4RPR4" and "4RPR5" send "WW", and any other code sends "WF".
            Case "Zalo" : If iStatus <> 1 Then Return
                Dim nList As DataRow = List.ListStatus()
                If nList Is Nothing Then Return
                Select Case nList("RepairID")
                    Case "0NEW", "4RPR4", "4RPR5"
                        ZaloSend("WW")
                    Case Else
                        ZaloSend("WF")
                End Select
        End Select
    End Sub


    Private Sub dgvList_DataSourceChanged(sender As Object, e As EventArgs) Handles dgvList.DataSourceChanged
        ' A new data source resets the state to 1 when rows exist, otherwise 0. It then returns to
        ' the list page, which raises tabList_SelectedPageChanged.
        iStatus = IIf(List.ListCount() > 0, 1, 0)
        tabList.SelectedTabPage = pageList
    End Sub
    Private Sub dgvList_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles dgvList.RowCellClick
        ' Acts only on double-clicks over data rows, because negative handles are group or filter
        ' rows.
        If e.Clicks <= 1 Then Return
        If e.RowHandle < 0 Then Return
        Dim nList As DataRow = dgvList.GetDataRow(e.RowHandle)
        Select Case e.Column.Name
            Case "WRID"
                If nList("WRID").Equals("") Then Return
                JS_ShowEntry("WR", nList("WRID"), "")
            Case "SeriNo"
                If nList("SeriNo").Equals("") Then Return
                ' Opens the serial entry by its number and SeriID.
                JS_ShowEntry("IM19", nList("SeriNo"), nList("SeriID"))
            Case Else
                ' Switching to the entry page loads the row's items through
                ' tabList_SelectedPageChanged.
                tabList.SelectedTabPage = pageEntry
        End Select
    End Sub

    Private Sub dgvList_MenuClick(sender As Object, e As EventArgs) Handles dgvList.MenuClick
        Select Case sender.Tag
            Case "WWP"
                If sender.RowIndex < 0 Then Return
                ' The picture viewer gets the result of Clone with the clicked row's WRowID as
                ' EntryID, rather than the form's own MenuAllow.
                Dim MenuAllow As JS_MenuAllow = Me.MenuAllow.Clone
                Dim nRow As DataRow = dgvList.GetDataRow(sender.RowIndex)
                MenuAllow.ParaFR.EntryID = nRow("WRowID")
                WM_ShowPicture(MenuAllow)
        End Select
    End Sub

    Private Sub JS_FindBar1_BefFindClick(sender As Object, e As EventArgs) Handles JS_FindBar1.BefFindClick
        ' Runs before each find: with chkIsStore unchecked, IsLockNoneFind is set to True.
        JS_FindBar1.IsLockNoneFind = Not chkIsStore.Checked
    End Sub
    Private Sub JS_FindBar1_FindClick(Sender As Object, e As EventArgs) Handles JS_FindBar1.FindClick
        DataFind(JS_FindBar1.Where)
    End Sub

    Private Sub cmbErrorID_TextChanged(sender As Object, e As EventArgs) Handles cmbErrorID.TextChanged
        ' Each lookup change copies the matching description column into its read-only name box.
        txtErrorName.Text = cmbErrorID.GetColumnValue("ErrorName")
    End Sub

    Private Sub cmbReasonID_TextChanged(sender As Object, e As EventArgs) Handles cmbReasonID.TextChanged
        txtReasonName.Text = cmbReasonID.GetColumnValue("ReasonName")
    End Sub

    Private Sub cmbRepairID_TextChanged(sender As Object, e As EventArgs) Handles cmbRepairID.TextChanged
        txtRepairName.Text = cmbRepairID.GetColumnValue("CodeName")
    End Sub

    Private Sub cmbTestID_TextChanged(sender As Object, e As EventArgs) Handles cmbTestID.TextChanged
        txtTestName.Text = cmbTestID.GetColumnValue("CodeName")
    End Sub
    Private Sub CustomButtonClick(sender As Object, e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles grbList.CustomButtonClick
        ' Toggles the task-log popup, only in browse state. Each opening reloads the logs for the
        ' current WRowID.
        If iStatus <> 1 Then Return
        Select Case e.Button.Properties.Tag
            Case "Task"
                If flpLogs.IsPopupOpen Then
                    flpLogs.HidePopup()
                Else
                    flpLogs.ShowPopup()
                    With JS_EntryLogs1
                        .MenuID = List.TransID
                        .MRowID = txtWRowID.Text
                        .IsLogs = True
                        .IsInherit = False
                        .DataLoad()
                    End With
                End If
        End Select
    End Sub

    Private Sub CustomHeaderButtonClick(sender As Object, e As DevExpress.XtraTab.ViewInfo.CustomHeaderButtonEventArgs) Handles tabControl2.CustomHeaderButtonClick
        Select Case e.Button.Tag
            Case "Img" 'Open Picture
                Dim MenuAllow As JS_MenuAllow = Me.MenuAllow.Clone
                MenuAllow.ParaFR.EntryID = txtWRowID.Text
                WM_ShowPicture(MenuAllow)
            Case "ADV"
                Dim frm As New AD_frmDefaultValue With {.MenuAllow = Me.MenuAllow.Clone, .TransID = Me.MenuAllow.MenuID}
                frm.ShowDialog()
        End Select
    End Sub

    Private Sub LK_ButtonClick(sender As Object, e As DevExpress.XtraTab.ViewInfo.CustomHeaderButtonEventArgs) Handles tabItem.CustomHeaderButtonClick
        Select Case e.Button.Tag
            Case "Del"
                If iStatus <> 1 Then Return
                ' Deleting an item row needs role level 7 or higher, and the grid is reloaded only
                ' when ItemDel reports success.
                If JS_Common.Js_UserRoles < 7 Then Return
                Dim nRow As DataRow = dgvItem.GetDataRow(dgvItem.FocusedRowHandle)
                If nRow Is Nothing Then Return
                If List.ItemDel(nRow) Then ItemLoad()
            Case "LK"
                ' Choosing items is allowed only while adding or editing, and only after
                ' BefSave(1) passes.
                If iStatus <= 1 Then Return
                If BefSave(1) = False Then Return
                'Chon Mat Hang
                Dim mFrm As New IM_frmViewInst With {.IsMultiSelect = True, _
                                                    .IsTempSelect = False, _
                                                    .StoreID = cmbStoreID.Text, _
                                                    .OwnerID = cmbOwnerID.Text, _
                                                    .ItemID = "", _
                                                    .Except = "(C.KindID='2LK')"}
                ' If the picker is cancelled, or returns no SelectedRows, ItemData is left as it
                ' was.
                If mFrm.ShowDialog(Me) = DialogResult.OK Then
                    If mFrm.SelectedRows Is Nothing Then Return
                    'Lam sach List
                    JS_DelRow(List.ItemData, "ItemID", "", 0)
                    'Add vao List
                    For Each nRow As DataRow In mFrm.SelectedRows
                        ' ItemNew supplies the row, and only ItemID, ItemName and UMName are
                        ' copied from each selected instance.
                        With ItemNew()
                            .Item("ItemID") = nRow("ItemID")
                            .Item("ItemName") = nRow("ItemName")
                            .Item("UMName") = nRow("UMName")
                        End With
                    Next
                End If
            Case "Zalo"
                If iStatus <> 1 Then Return
                Dim nList As DataRow = List.ListStatus()
                If nList Is Nothing Then Return
                Select Case nList("RepairID")
                    Case "0NEW", "4RPR4", "4RPR5"
                        ZaloSend("WW")
                    Case Else
                        ZaloSend("WF")
                End Select
            Case "Logs"
                ' Toggles the Zalo log popup. Each opening reloads the logs for the current
                ' record's WRowID, with a null id passed as "".
                If flpZalo.IsPopupOpen Then
                    flpZalo.HidePopup()
                Else
                    flpZalo.ShowPopup()
                    Dim nList As DataRow = List.ListPosition()
                    Dim mZalo As New AD_clsZaloLormenix
                    mZalo.Para.MRowID = JS_IsNull(nList("WRowID"), "")
                    dgcLogs.DataSource = mZalo.ZaloLogs_Get()
                End If
        End Select
    End Sub

#Region "Action Bar"
    Private Sub JS_ActionBar1_ClickDelBef(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickDelBef
        ' SetActionBar runs before each delete, edit and save.
        SetActionBar()
    End Sub

    Private Sub JS_ActionBar1_ClickDel(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickDel
        ' A "Deny" tag on the sender cancels the delete. The item grid is reloaded only when
        ' ListDel succeeds.
        If sender.Tag.Equals("Deny") Then Return
        If List.ListDel() Then ItemLoad()
    End Sub
    Private Sub JS_ActionBar1_ClickEditBef(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickEditBef
        SetActionBar()
        ' Users below role 7 return here, so the checks after this line apply only to role 7 and
        ' above, and iSPC 10 skips them too.
        If JS_Common.Js_UserRoles < 7 Then Return
        If MenuAllow.iSPC = 10 Then Return
        Dim nList As DataRow = List.ListPosition()
        ' The record must have STKindID "5SC", or the edit is denied with a status message. When
        ' iSPC is 0, this is the only check.
        If Not nList("STKindID").Equals("5SC") Then
            Sender.Tag = "Deny"
            JS_Funs.JS_SetStatus("Mặt hàng này hiện tại không còn ở Bộ phận Kỹ thuật.")
        End If
        If MenuAllow.iSPC = 0 Then Return
        ' For any other iSPC, the WOwnerID must be the login. For example, with iSPC 5, STKindID
        ' "5SC" and another user's WOwnerID, the edit is denied.
        If Not nList("WOwnerID").Equals(JS_Common.JS_LoginID) Then
            Sender.Tag = "Deny"
            JS_Funs.JS_SetStatus("Mặt hàng này User: " & nList("WOwnerID") & " đang giữ." & "Anh/Chị phải nhận về, mới sửa được.")
        End If
    End Sub

    Private Sub JS_ActionBar1_ClickEdit(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickEdit
        If sender.Tag.Equals("Deny") Then Return
        ' Enters edit state and loads the items. If the record has no items, one empty row is
        ' added so entry can start.
        List.ListEdit()
        List.ListAdd()
        ItemLoad()
        iStatus = 3
        If List.ItemData.Rows.Count > 0 Then Return
        ItemAddRow()
    End Sub

    Private Sub JS_ActionBar1_ClickPrint(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickPrint
        List.ListPrint()
    End Sub

    Private Sub JS_ActionBar1_ClickSaveBef(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSaveBef
        SetActionBar()
    End Sub

    Private Sub JS_ActionBar1_ClickSave(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSave
        ' The save steps run in order after validation: new SessionID, ItemSave, ItemBal,
        ' ListSave, then ListEdit. The first failure returns, leaving iStatus unchanged so the
        ' user stays in edit.
        If BefSave(0) = False Then Return
        With List
            .SessionID = JS_NewID()
            If .ItemSave() = False Then Return
            If .ItemBal() = False Then Return
            If .ListSave() = False Then Return
            .ListEdit()
        End With
        iStatus = 1
        ItemLoad()
    End Sub

    Private Sub JS_ActionBar1_ClickUndo(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickUndo
        ' Undoing an add removes the new row and calls AcceptChanges, so the removal is not kept
        ' as a pending delete. Undoing an edit calls RejectChanges to restore the stored values.
        Select Case iStatus
            Case 2
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges()
                iStatus = IIf(List.ListCount() > 0, 1, 0)
            Case 3
                List.ListData.RejectChanges()
                iStatus = 1
        End Select
        ' Restores the position saved in PositionOld. When the position is already there, ItemLoad
        ' is called directly so the item grid still shows the restored record.
        If List.ListBind.Position <> JS_ActionBar1.PositionOld Then
            List.ListBind.Position = JS_ActionBar1.PositionOld
        Else
            ItemLoad()
        End If
    End Sub


    Private Sub JS_ActionBar1_StatusChanged(Sender As Object, e As EventArgs) Handles JS_ActionBar1.StatusChanged
        ' Clears error marks and enables the list and search controls as CanClose allows. The item
        ' grid is editable only when iStatus is above 1. Its filter and sorting are cleared on
        ' each change, and entering edit moves to the entry page with the repaired note focused.
        JS_Common.JS_ErrorPro.Clear()
        dgcList.Enabled = CanClose
        dgvList.ActiveFilterEnabled = iStatus = 1
        JS_FindBar1.Enabled = CanClose
        txtSeriScan.Enabled = CanClose
        chkIsStore.Enabled = CanClose
        cmbWStoreID.Enabled = CanClose
        txtSeriNo.Enabled = iStatus > 1
        With dgvItem
            .OptionsBehavior.ReadOnly = IIf(iStatus > 1, False, True)
            .OptionsView.ShowAutoFilterRow = CanClose
            .OptionsCustomization.AllowSort = CanClose
            .ActiveFilter.Clear()
            .ClearSorting()
        End With
        Select Case iStatus
            Case 3
                tabList.SelectedTabPage = pageEntry
                txtRepairedNote.Focus()
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Only the ItemID cell of data rows is coloured, and a null iClosed keeps the default look.
    ''' </summary>
    Private Sub dgvList_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles dgvList.CustomDrawCell
        If e.Column Is Nothing Then Return
        If e.RowHandle < 0 Then Return
        Select Case e.Column.Name
            Case "ItemID"
                Dim dr As DataRow = dgvList.GetDataRow(e.RowHandle)
                If dr("iClosed") Is DBNull.Value Then Return
                ' An open record (iClosed 0) turns Tomato once DueDate is before today. For
                ' example, with today as day 10 and due day 8, DateDiff gives -2, while a record
                ' due today gives 0 and stays uncoloured. Any non-zero iClosed is drawn light
                ' gray.
                If dr("iClosed").Equals(0) Then
                    If DateDiff(DateInterval.Day, Today, dr("DueDate")) < 0 Then
                        e.Appearance.BackColor = Color.Tomato
                        e.Appearance.BackColor2 = Color.Tomato
                    End If
                Else
                    e.Appearance.BackColor = Color.LightGray
                    e.Appearance.BackColor2 = Color.LightGray
                End If
        End Select
    End Sub
End Class
