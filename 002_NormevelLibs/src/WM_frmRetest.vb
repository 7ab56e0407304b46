' Lists retest records in a grid and edits the current one through editors bound to the same
' WM_clsRetest binding source. A search from the find bar passes its WHERE text to DataFind, which
' reloads the list. Moving to another row changes the hidden txtWRowID, which reloads that
' record's item grid. The action bar's edit, save and undo handlers move iStatus between 0 (no
' rows), 1 (browsing), 2 (new row) and 3 (editing), and most handlers check it first. Option
' Compare Text makes string = and Select Case comparisons ignore case, including tab names and
' button tags.
Option Compare Text
Public Class WM_frmRetest
    Inherits JS_Form
    ''' <summary>
    ''' Holds the list and item data. Its ListBind is shared by the list grid, the action bar and
    ''' every bound editor, so a position change on it moves all of them together.
    ''' </summary>
    Private Property List As New WM_clsRetest

    ''' <summary>
    ''' Applies the saved column layout "WW" to the list grid and allows multi-cell selection. It
    ''' also sets the find dock panel to auto-hide, so it only slides out on demand, as with F7.
    ''' </summary>
    Private Sub GridList()
        dgcList.Dock = DockStyle.Fill
        With New JS_GridLayout
            .GridID = "WW"
            .GridView = dgvList
            .GridLayout()
        End With

        With dgvList
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.ShowCheckBoxSelectorInColumnHeader = DevExpress.Utils.DefaultBoolean.Default
            .OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        End With
        DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
    End Sub

    ''' <summary>
    ''' Loads the "WW" search definition and runs a first search. It is called after ComboLoad in
    ''' Me_Load, so the store combo already has its items if that search reaches DataFind.
    ''' </summary>
    Private Sub FindBarLoad()
        With JS_FindBar1
            .IsLockNoneFind = False
            .FindLoad("WW")
            .Find()
        End With
    End Sub

    Private Sub ComboLoad()
        ' TransID is set here as well as in DataFind, because the serial scan and the logs popup
        ' read it before any search has run.
        List.TransID = MenuAllow.MenuID
        With New AD_cmbBranchList
            .MenuID = MenuAllow.MenuID
            .Combo = cmbBranchID
            .IsAllow = True
            ' Only unlocked branches are offered. The IsAllow and MenuID settings go with this
            ' menu's permissions.
            .Where = " WHERE (IsLocked=0)"
            .DataLoad()
        End With

        With New AD_cmbSysList
            .Combo = cmbKindID
            .FilterID = "WR"
            .DataLoad()
        End With

        With New AD_cmbSysList
            .Combo = cmbRepairID
            .FilterID = "WWR"
            .DataLoad()
        End With

        With New AD_cmbSysList
            .Combo = cmbTestID
            .FilterID = "WWT"
            .DataLoad()
        End With

        With New CL_cmbErrorList
            .Combo = cmbErrorID
            .Where = " WHERE (IsLocked=0)"
            .DataLoad()
        End With

        With New CL_cmbStoreList
            .IsAllow = True
            .Combo = cmbWStoreID
            ' The store combo lists only unlocked stores of kind "6KT". Its text becomes
            ' List.StoreID on every search.
            .Where = " WHERE ((S.IsLocked=0) AND (S.KindID='6KT'))"
            .DataLoad()
        End With
        ' When exactly one store qualifies, it is preselected. Otherwise the combo stays empty
        ' until the user picks one.
        If cmbWStoreID.ItemCount = 1 Then cmbWStoreID.ItemIndex = 0
    End Sub

    Private Sub DataBind()
        ' Each binding is created with formatting enabled, so values convert between column types
        ' and editor text. txtWRowID has width 0 but still tracks the current row's key, and its
        ' TextChanged drives item reloads.
        txtWRowID.DataBindings.Add(New Binding("Text", List.ListBind, "WRowID", True))
        txtEntryID.DataBindings.Add(New Binding("Text", List.ListBind, "WRID", True))
        cldEntryDate.DataBindings.Add(New Binding("DateTime", List.ListBind, "WRDate", True))
        cldDueDate.DataBindings.Add(New Binding("DateTime", List.ListBind, "DueDate", True))

        txtObjectID.DataBindings.Add(New Binding("Text", List.ListBind, "ObjectID", True))
        txtContact.DataBindings.Add(New Binding("Text", List.ListBind, "Contact", True))
        txtMobile.DataBindings.Add(New Binding("Text", List.ListBind, "Mobile", True))
        txtMemo1.DataBindings.Add(New Binding("Text", List.ListBind, "Memo1", True))
        txtMemo2.DataBindings.Add(New Binding("Text", List.ListBind, "Memo2", True))
        cmbBranchID.DataBindings.Add(New Binding("Text", List.ListBind, "BranchID", True))
        cmbKindID.DataBindings.Add(New Binding("Text", List.ListBind, "KindID", True))

        txtItemID.DataBindings.Add(New Binding("Text", List.ListBind, "ItemID", True))
        txtSeriNo.DataBindings.Add(New Binding("Text", List.ListBind, "SeriNo", True))
        cmbErrorID.DataBindings.Add(New Binding("Text", List.ListBind, "ErrorID", True))
        cmbRepairID.DataBindings.Add(New Binding("Text", List.ListBind, "RepairID", True))
        cmbTestID.DataBindings.Add(New Binding("Text", List.ListBind, "TestID", True))
        txtTesterID.DataBindings.Add(New Binding("Text", List.ListBind, "TesterID", True))
        txtTestedNote.DataBindings.Add(New Binding("Text", List.ListBind, "TestedNote", True))
        cldTestedDate.DataBindings.Add(New Binding("DateTime", List.ListBind, "TestedDate", True))
    End Sub

    ''' <summary>
    ''' The store filter is read from the combo at every search, not kept from load time. Rebinding
    ''' the grid raises dgvList_DataSourceChanged, which resets iStatus to 0 or 1 from the new row
    ''' count.
    ''' </summary>
    Private Sub DataFind(ByVal _Where As String)
        List.TransID = MenuAllow.MenuID
        List.StoreID = cmbWStoreID.Text
        List.ListLoad(_Where)
        dgcList.DataSource = List.ListBind
        JS_ActionBar1.DataSource = List.ListBind
        dgvList.BestFitColumns()
    End Sub

    ''' <summary>
    ''' Switches to the entry tab and passes iStatus plus the current row's key, branch and date to
    ''' the action bar. ActionBarGet then works on the record about to be edited or saved.
    ''' </summary>
    Private Sub SetActionBar()
        tabControl1.SelectedTabPage = pageEntry
        With JS_ActionBar1
            .IsAllow = True
            .Info.iSave = iStatus
            .Info.TransID = MenuAllow.MenuID
            .Info.MRowID = txtWRowID.Text
            .Info.BranchID = cmbBranchID.Text
            .Info.EntryDate = cldEntryDate.DateTime
            .ActionBarGet()
        End With
    End Sub

    Private Function BefSave(ByVal bStep As Byte) As Boolean
        JS_ErrorPro.Clear()
        Dim bOK As Boolean = False
        ' Editor values are written back to the list before validation, so they are stored even
        ' when validation then fails.
        List.ListWrite()
        ' Or, not OrElse, evaluates all three checks, so every empty combo among error, test and
        ' repair gets marked at once. For example, an empty cmbTestID jumps to ExitError and shows
        ' "ErrorSave".
        If JS_ErrorValidate(cmbErrorID, "") Or JS_ErrorValidate(cmbTestID, "") Or JS_ErrorValidate(cmbRepairID, "") Then GoTo ExitError
        ' Step 1 is a check only: after validation passes it returns without moving focus.
        If bStep = 1 Then Return True

        txtMemo2.Focus()
        bOK = True

ExitError:
        If Not bOK Then JS_ShowStatus(Me, "ErrorSave")

        Return bOK
    End Function

    Private Sub ZaloSend()
        Dim ZaloLormenixList As AD_clsZaloLormenix
        Dim Frm As AD_frmZaloLormenix
        Dim dRow As DataRow
        Dim paraFR As JS_ParaFR
        Dim IsShowForm As Boolean
        Dim paraOutFR As JS_ParaFR
        Dim IsShowOutForm As Boolean
    End Sub

#Region "Item"
    ''' <summary>
    ''' Uses a layout ID made from the menu ID plus "I". Rows can be added, deleted and edited in
    ''' place, and sorting is off. StatusChanged later resets the grid to read-only with sorting on.
    ''' </summary>
    Private Sub GridItem()
        dgcItem.Dock = DockStyle.Fill
        With New JS_GridLayout
            .GridID = MenuAllow.MenuID & "I"
            .GridView = dgvItem
            .GridLayout()
        End With
        With dgvItem
            .OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.True
            .OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.True
            .OptionsBehavior.EditingMode = DevExpress.XtraGrid.Views.Grid.GridEditingMode.Inplace
            .OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.Default
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
            .OptionsCustomization.AllowSort = False
        End With
    End Sub

    Private Sub ItemLoad()
        ' Skipped until the form has been shown, since filling the bindings during load already
        ' fires txtWRowID's TextChanged.
        If Not IsShowed Then Exit Sub
        List.ItemLoad()
        dgcItem.DataSource = List.ItemBind
        dgvItem.BestFitColumns()
    End Sub
#End Region
    ''' <summary>
    ''' Selecting each page from last to first visits every page once and leaves the first page of
    ''' each tab control selected.
    ''' </summary>
    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        For i As Integer = tabControl1.TabPages.Count - 1 To 0 Step -1
            tabControl1.SelectedTabPageIndex = i
        Next
        For i As Integer = tabControl2.TabPages.Count - 1 To 0 Step -1
            tabControl2.SelectedTabPageIndex = i
        Next
        For i As Integer = tabItem.TabPages.Count - 1 To 0 Step -1
            tabItem.SelectedTabPageIndex = i
        Next
    End Sub

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Checked by default, so BefFindClick leaves IsLockNoneFind off for the first searches.
        chkIsStore.Checked = True
        GridList()
        GridItem()
        ComboLoad()
        FindBarLoad()
        DataBind()

        txtWRowID.Width = 0
        JS_EntryLogs1.IsTabInherit = False
    End Sub

    Private Sub Me_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F8
                dgcItem.SetFocus()
            Case Keys.F7
                ' F7 opens the search panel only while the list page is selected. F8 moves focus
                ' to the item grid from anywhere.
                If tabControl1.SelectedTabPageIndex = pageList.TabIndex Then
                    DockPanel1.Show()
                    JS_FindBar1.Focus()
                End If
        End Select
    End Sub

    Private Sub txtSeriScan_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSeriScan.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim oFind As New JS_Find
            With oFind
                .DataField = "SeriNo"
                .DataFunc = "Like"
                ' The leading "*" with Like matches serials that end in the scanned text, so
                ' "1234" also finds "AB1234". The find bar's default conditions are replaced, not
                ' added to.
                .DataValue = "*" & txtSeriScan.Text
            End With
            With JS_FindBar1
                .FindDefaultClear()
                .FindDefaultAdd(oFind)
                .FindLoad(List.TransID)
                .Find()
            End With
        End If
    End Sub

    Private Sub txtWRowID_TextChanged(sender As Object, e As EventArgs) Handles txtWRowID.TextChanged
        ' Items reload on a row change only while browsing and on the entry page. During add or
        ' edit, the items being edited are left in place.
        If iStatus > 1 Then Exit Sub
        If tabControl1.SelectedTabPage IsNot pageEntry Then Exit Sub

        ItemLoad()
    End Sub
    Private Sub tabControl1_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tabControl1.SelectedPageChanged
        Select Case tabControl1.SelectedTabPage.Name
            Case pageList.Name
                ' The list's filter stays active only while browsing. It is switched off on the
                ' entry page, so an edited row cannot be filtered out of the list.
                dgvList.ActiveFilterEnabled = iStatus <= 1

            Case pageEntry.Name
                dgvList.ActiveFilterEnabled = False
                If iStatus > 1 Then Exit Sub
                ItemLoad()
        End Select
    End Sub

#Region "List"
    Private Sub dgvList_DataSourceChanged(sender As Object, e As EventArgs) Handles dgvList.DataSourceChanged
        ' 0 means no rows and 1 means browsing. Any pending add or edit state is dropped when new
        ' data is bound.
        iStatus = IIf(List.ListCount() > 0, 1, 0)
    End Sub

    Private Sub dgvList_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgvList.RowCellClick
        ' Acts only on double-clicks on data rows. Negative handles are group or filter rows,
        ' which have no DataRow.
        If e.Clicks <= 1 Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub

        Dim dRow As DataRow
        dRow = dgvList.GetDataRow(e.RowHandle)

        Select Case e.Column.Name
            ' WRID opens the "WR" entry and SeriNo opens the "IM19" entry with its SeriID. Empty
            ' values are ignored, and any other column just switches to the entry tab.
            Case "WRID"
                If dRow("WRID").Equals("") Then Exit Sub
                JS_ShowEntry("WR", dRow("WRID"), "")

            Case "SeriNo"
                If dRow("SeriNo").Equals("") Then Exit Sub
                JS_ShowEntry("IM19", dRow("SeriNo"), dRow("SeriID"))

            Case Else
                tabControl1.SelectedTabPage = pageEntry
        End Select
    End Sub

    Private Sub dgvList_MenuClick(sender As Object, e As EventArgs) Handles dgvList.MenuClick
        Dim Param As JS_MenuAllow
        Dim DRow As DataRow
        ' sender is used late-bound for Tag and RowIndex. "WWP" sends a copy of MenuAllow with the
        ' row's WRowID as EntryID to WM_ShowPicture.
        Select Case sender.Tag
            Case "WWP"
                If sender.RowIndex < 0 Then Exit Sub

                Param = MenuAllow.Clone
                DRow = dgvList.GetDataRow(sender.RowIndex)
                Param.ParaFR.EntryID = DRow("WRowID")
                WM_ShowPicture(Param)
        End Select
    End Sub
    Private Sub JS_FindBar1_BefFindClick(sender As Object, e As EventArgs) Handles JS_FindBar1.BefFindClick
        ' Unchecking chkIsStore turns IsLockNoneFind on before the search runs.
        JS_FindBar1.IsLockNoneFind = Not chkIsStore.Checked
    End Sub

    'Sub Find
    Private Sub JS_FindBar1_FindClick(ByVal Sender As Object, ByVal e As EventArgs) Handles JS_FindBar1.FindClick
        DataFind(JS_FindBar1.Where)
    End Sub

    Private Sub cmbErrorID_TextChanged(sender As Object, e As EventArgs) Handles cmbErrorID.TextChanged
        ' Shows the descriptive column of the chosen item next to its code. The two SysList combos
        ' below read CodeName instead.
        txtErrorName.Text = cmbErrorID.GetColumnValue("ErrorName")
    End Sub

    Private Sub cmbRepairID_TextChanged(sender As Object, e As EventArgs) Handles cmbRepairID.TextChanged
        txtRepairName.Text = cmbRepairID.GetColumnValue("CodeName")
    End Sub

    Private Sub cmbTestID_TextChanged(sender As Object, e As EventArgs) Handles cmbTestID.TextChanged
        txtTestName.Text = cmbTestID.GetColumnValue("CodeName")
    End Sub

    Private Sub CustomButtonClick(sender As Object, e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles grbList.CustomButtonClick
        ' The logs popup works only while browsing. Opening it loads the logs of the current
        ' WRowID, and a second click closes it.
        If iStatus <> 1 Then Exit Sub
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
#End Region

    Private Sub tabItem_CustomHeaderButtonClick(sender As Object, e As DevExpress.XtraTab.ViewInfo.CustomHeaderButtonEventArgs) Handles tabItem.CustomHeaderButtonClick
        Select Case e.Button.Tag
            Case "Zalo"
                ' Only while browsing, so a record that has not been saved is never sent.
                If iStatus <> 1 Then Exit Sub
                ZaloSend()
        End Select
    End Sub

#Region "JS_ActionBar1 event"
    Private Sub JS_ActionBar1_ClickEditBef(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEditBef
        SetActionBar()
    End Sub

    Private Sub JS_ActionBar1_ClickEdit(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickEdit
        ' A "Deny" tag on the sender stops the edit before any data changes.
        If sender.Tag.Equals("Deny") Then Exit Sub

        List.ListEdit()
        List.ListAdd()

        ItemLoad()
        ' 3 marks editing, which ClickUndo reverts with RejectChanges.
        iStatus = 3
    End Sub

    Private Sub JS_ActionBar1_ClickPrint(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickPrint
        List.ListPrint()
    End Sub

    Private Sub JS_ActionBar1_ClickSaveBef(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSaveBef
        SetActionBar()
    End Sub

    Private Sub JS_ActionBar1_ClickSave(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSave
        If Not BefSave(0) Then Exit Sub
        With List
            ' Each save gets a fresh session ID. On success the record returns to browsing and
            ' ZaloSend runs. On failure iStatus stays where it was.
            .SessionID = JS_NewID()
            If .ListSave() Then
                .ListEdit()
                iStatus = 1

                ZaloSend()
            End If
        End With
    End Sub

    Private Sub JS_ActionBar1_ClickUndo(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickUndo
        Select Case iStatus
            'Them moi
            Case 2
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges()
                iStatus = IIf(List.ListCount() > 0, 1, 0)
                'Sua
            Case 3
                ' Restores every changed value in the list data to what it was before the edit.
                List.ListData.RejectChanges()
                iStatus = 1
        End Select
        ' Moving back to a different position lets the binding change txtWRowID, which reloads the
        ' items. If the position is unchanged, nothing fires, so items reload directly. For
        ' example, a new row at 5 with old position 2 is removed and the position goes back to 2.
        If List.ListBind.Position = JS_ActionBar1.PositionOld Then
            ItemLoad()
        Else
            List.ListBind.Position = JS_ActionBar1.PositionOld
        End If
    End Sub

    Private Sub JS_ActionBar1_StatusChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.StatusChanged
        JS_ErrorPro.Clear()
        ' CanClose decides whether the list grid, find bar, serial scan and store combo can be
        ' used, so they are locked while a record is open for change.
        dgcList.Enabled = CanClose
        dgvList.ActiveFilterEnabled = iStatus = 1
        JS_FindBar1.Enabled = CanClose
        txtSeriScan.Enabled = CanClose
        cmbWStoreID.Enabled = CanClose

        With dgvItem
            ' After any status change the item grid becomes read-only, with its filter row shown
            ' and any filter and sort cleared.
            .OptionsBehavior.ReadOnly = True
            .OptionsView.ShowAutoFilterRow = True
            .OptionsCustomization.AllowSort = True
            .ActiveFilter.Clear()
            .ClearSorting()
        End With
        Select Case iStatus
            ' Entering edit moves to the entry tab and puts focus on the error code first.
            Case 3 'Edit List
                tabControl1.SelectedTabPage = pageEntry
                cmbErrorID.Focus()
        End Select
    End Sub
#End Region
    Private Sub dgvList_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles dgvList.CustomDrawCell
        If e.Column Is Nothing Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub

        Select Case e.Column.Name
            ' Colors the ItemID cell. An open record (iClosed = 0) whose DueDate is before today
            ' turns Tomato: a due date one day ago gives DateDiff -1. A closed record turns
            ' LightGray, and an open record not yet due keeps its default color.
            Case "ItemID"
                Dim drv As DataRow = dgvList.GetDataRow(e.RowHandle)
                If drv("iClosed") = 0 Then
                    If DateDiff(DateInterval.Day, Today, CDate(drv("DueDate"))) < 0 Then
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
