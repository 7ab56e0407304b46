' Receipt entry form: on load it lays out a list grid, a detail grid and a serial lookup grid,
' fills the combos, runs a default find for today's entries and binds the header controls to
' List.ListBind. Moving to another record fires txtMRowID_TextChanged, which reloads that record's
' detail rows. Action bar events drive add, copy, edit, save, delete and undo through iStatus, and
' most handlers read iStatus to decide whether editing is allowed. Saving checks the header in
' BefSave and the detail rows in IsCheckDetail, then saves items before the master, and after a
' new record is saved it offers a Zalo message per detail row. Barcode scans add detail rows
' directly, or through a popup when several serials match. Option Compare Text makes = and Like
' string comparisons and Select Case on strings case-insensitive, but calls to .Equals are not
' affected.
Option Compare Text
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraBars.Docking2010, DevExpress.XtraGrid.Views.Base, DevExpress.XtraGrid.Views.Grid, DevExpress.XtraTab.ViewInfo

''' <summary>
''' iStatus is read here as 0 when the list is empty, 1 when records exist and none is being
''' changed, 2 after Add or Copy and 3 after Edit, and handlers use it to gate editing.
''' </summary>
Public Class WM_frmReceipt
    Inherits JS_Form
    ''' <summary>
    ''' One WM_clsReceipt per form holds both the master list (ListData/ListBind) and the current
    ''' record's detail rows (ItemData/ItemBind), and all loading and saving goes through it.
    ''' </summary>
    Private Property List As New WM_clsReceipt
#Region "Load"
    ''' <summary>
    ''' The saved layout is keyed by the menu ID, and checkbox row selection is then set on top of
    ''' that layout.
    ''' </summary>
    Private Sub GridList()
        dgcList.Dock = DockStyle.Fill

        With New JS_GridLayout
            .GridID = MenuAllow.MenuID
            .GridView = dgvList
            .GridLayout()
        End With

        With dgvList
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.ShowCheckBoxSelectorInColumnHeader = DefaultBoolean.True
            .OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect
        End With

        DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
    End Sub
    ''' <summary>
    ''' The default filter is EntryDate = current date; Except is a fixed clause always added to the
    ''' find, limiting rows to this transaction type.
    ''' </summary>
    Private Sub FindBarLoad()
        Dim ParaFind As New JS_Find

        With ParaFind
            .DataField = "EntryDate"
            .DataFunc = "="
            .DataValue = JS_CurrentDate
        End With

        With JS_FindBar1
            .IsLockNoneFind = True
            .FindDefaultAdd(ParaFind)
            ' List.TransID is set in ComboLoad, so ComboLoad must run before this method, as
            ' Me_Load does.
            .Except = " (G.TransID='" & List.TransID & "')"
            ' Users below role 7 whose menu has iSPC above 1 only see records they created
            ' themselves.
            If (JS_Common.Js_UserRoles < 7 AndAlso MenuAllow.iSPC > 1) Then .Except += " AND (G.CreatorID='" & JS_LoginID & "')"
            .FindLoad(MenuAllow.MenuID)
            .Find()
        End With
    End Sub
    ''' <summary>
    ''' TransID is set first because FindBarLoad and later handlers read List.TransID.
    ''' </summary>
    Private Sub ComboLoad()
        List.TransID = MenuAllow.MenuID
        With New AD_cmbBranchList
            .MenuID = MenuAllow.MenuID
            .Combo = cmbBranchID
            .IsAllow = True
            .Where = " WHERE (IsLocked=0)"
            .DataLoad()
        End With
        With New CL_cmbObjectList
            .Combo = cmbObjectID
            .Where = " WHERE ((IsCustomer=1) AND (IsLocked=0))"
            .DataLoad()
        End With
        With New AD_cmbSysList
            .Combo = cmbKindID
            .FilterID = "WR"
            .DataLoad()
        End With
        With New CL_cmbStoreList
            .IsAllow = True
            .Combo = cmbStoreID
            ' Only unlocked stores whose kind is '4TN' are offered, and BefSave later also
            ' requires the store's branch to match the chosen branch.
            .Where = " WHERE ((S.IsLocked=0) AND (S.KindID='4TN'))"
            .DataLoad()
        End With
        With New AD_cmbUserList
            .Combo = cmbOwnerID
            ' Owners are limited to unlocked users of the logged-in user's branch.
            .Where = " WHERE ((BranchID='" & JS_Common.JS_BranchID & "') AND (IsLocked=0))"
            .DataLoad()
        End With
    End Sub
    ''' <summary>
    ''' Each binding follows the current row of List.ListBind with formatting on, so moving the list
    ''' position refreshes every header field, including the zero-width txtMRowID.
    ''' </summary>
    Private Sub DataBind()
        txtMRowID.DataBindings.Add(New Binding("Text", List.ListBind, "MRowID", True))
        txtEntryID.DataBindings.Add(New Binding("Text", List.ListBind, "EntryID", True))
        cldEntryDate.DataBindings.Add(New Binding("DateTime", List.ListBind, "EntryDate", True))
        cldDueDate.DataBindings.Add(New Binding("DateTime", List.ListBind, "DueDate", True))
        cmbObjectID.DataBindings.Add(New Binding("Text", List.ListBind, "ObjectID", True))
        cmbBranchID.DataBindings.Add(New Binding("Text", List.ListBind, "BranchID", True))
        cmbKindID.DataBindings.Add(New Binding("Text", List.ListBind, "KindID", True))
        cmbStoreID.DataBindings.Add(New Binding("Text", List.ListBind, "StoreID", True))
        cmbOwnerID.DataBindings.Add(New Binding("Text", List.ListBind, "OwnerID", True))
        txtContact.DataBindings.Add(New Binding("Text", List.ListBind, "Contact", True))
        txtMobile.DataBindings.Add(New Binding("Text", List.ListBind, "Mobile", True))
        txtAddr.DataBindings.Add(New Binding("Text", List.ListBind, "Addr", True))
        txtMemo1.DataBindings.Add(New Binding("Text", List.ListBind, "Memo1", True))
        txtMemo2.DataBindings.Add(New Binding("Text", List.ListBind, "Memo2", True))
    End Sub
    ''' <summary>
    ''' Assigning the grid's data source fires dgvList_DataSourceChanged, which resets iStatus from
    ''' the record count and switches to the list page.
    ''' </summary>
    Private Sub DataFind(ByVal _Where As String)
        List.ListLoad(_Where)
        dgcList.DataSource = List.ListBind
        JS_ActionBar1.DataSource = List.ListBind
        dgvList.BestFitColumns()
    End Sub
    ''' <summary>
    ''' Called from the Before handlers so the action bar sees the current key, branch, date and
    ''' status before the real Edit, Delete or Save handler runs; those handlers skip their work
    ''' when the sender's Tag is "Deny".
    ''' </summary>
    Private Sub SetActionBar()
        tabControl1.SelectedTabPage = pageEntry
        With JS_ActionBar1
            .IsAllow = True
            .Info.iSave = iStatus
            .Info.TransID = MenuAllow.MenuID
            .Info.MRowID = txtMRowID.Text
            .Info.BranchID = cmbBranchID.Text
            .Info.EntryDate = cldEntryDate.DateTime
            .ActionBarGet()
        End With
    End Sub
    ''' <summary>
    ''' bStep 1 only checks the required header fields, for btnAutoID before it generates a number;
    ''' bStep 0 runs every check. Returns True only when all pass, and any failure shows the
    ''' "ErrorSave" status.
    ''' </summary>
    Private Function BefSave(ByVal bStep As Byte) As Boolean
        JS_Common.JS_ErrorPro.Clear()

        Dim bSave As Boolean = False
        ' ListWrite comes first so List's current row holds what is on screen before the checks
        ' and ListExists read it.
        List.ListWrite()
        List.iSave = iStatus

        ' Or rather than OrElse makes every validator run, so each failing control gets its own
        ' error mark at once; a True result means that control failed.
        If (JS_Funs.JS_ErrorValidate(cmbObjectID) Or JS_Funs.JS_ErrorValidate(cmbKindID) Or
            JS_Funs.JS_ErrorValidate(cmbStoreID) Or JS_Funs.JS_ErrorValidate(cmbOwnerID) Or JS_Funs.JS_ErrorValidate(cmbBranchID) Or
            JS_Funs.JS_ErrorValidate(txtContact) Or JS_Funs.JS_ErrorValidate(txtMobile)) Then GoTo SysExit

        If (bStep = 1) Then Return True

        txtMemo2.Focus()
        If (Not cmbStoreID.GetColumnValue("BranchID").Equals(cmbBranchID.Text)) Then
            JS_Common.JS_ErrorPro.SetError(cmbStoreID, "Anh/Chị chọn mã kho không đúng.")
            GoTo SysExit
        End If
        ' A due date earlier than the entry date is rejected, e.g. entry on the 10th and due on
        ' the 9th gives a DateDiff of -1.
        If (DateDiff(DateInterval.Day, cldEntryDate.DateTime, cldDueDate.DateTime) < 0) Then
            JS_Common.JS_ErrorPro.SetError(cldDueDate, "Anh/Chị nhập ngày hẹn trả không đúng.")
            GoTo SysExit
        End If
        If (dgvItem.RowCount <= 0) Then
            JS_ActionBar1.MsgSet = "Anh/Chị chưa nhập dữ liệu chi tiết."
            GoTo SysExit
        End If
        If (Not IsCheckDetail()) Then GoTo SysExit

        ' An empty entry number gets an automatic one. If the number already exists, one new
        ' number is drawn and checked again, and only a second clash stops the save.
        If (JS_Funs.JS_ErrorValidate(txtEntryID)) Then SetAutoID()
        If (List.ListExists()) Then
            SetAutoID()
            If (List.ListExists()) Then
                JS_Common.JS_ErrorPro.SetIconAlignment(txtEntryID, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
                JS_Common.JS_ErrorPro.SetError(txtEntryID, "Số chứng từ bị trùng.")
                GoTo SysExit
            End If
        End If

        bSave = True

SysExit:
        If (Not bSave) Then JS_Subs.JS_ShowStatus(Me, "ErrorSave")
        Return bSave
    End Function
    ''' <summary>
    ''' Draws the next number for this menu, entry date and branch, then calls ListWrite so List's
    ''' row holds the new number before ListExists checks it.
    ''' </summary>
    Private Sub SetAutoID()
        With New AD_clsTransAuto
            .TransID = MenuAllow.MenuID
            .EntryDate = cldEntryDate.DateTime
            .BranchID = cmbBranchID.Text
            .ObjectID = ""
            txtEntryID.Text = .GetNextID()
        End With
        List.ListWrite()
    End Sub
    ''' <summary>
    ''' The dialog is preset with the record's Mobile and Contact; only a Yes answer sends, and then
    ''' one message goes out per detail row, each carrying the master's ObjectID and EntryID plus
    ''' that row's SeriNo and WRowID. Each successful send shows its own alert, so three rows can
    ''' give three alerts.
    ''' </summary>
    Private Sub ZaloSend()
        Dim _zalo As New AD_clsZaloLormenix
        Dim _Form As New AD_frmZaloLormenix
        Dim rowMaster As DataRow = List.ListPosition()
        With _zalo.Para
            .TransID = "WR"
            .EntryText = rowMaster("Mobile")
            .ObjectID = rowMaster("Contact")
        End With
        _Form.ZaloLormenix = _zalo
        If (_Form.ShowDialog(Me) <> Windows.Forms.DialogResult.Yes) Then Exit Sub
        For Each rowDetail As DataRow In List.ItemData.Rows
            With _zalo.Para
                .ObjCateID = rowMaster("ObjectID")
                .EntryID = rowMaster("EntryID")
                .SeriNo = rowDetail("SeriNo")
                .MRowID = rowDetail("WRowID")
            End With
            If (_zalo.ZaloSend()) Then JS_Subs.JS_ShowAlert(Me, "Đã gửi tin Zalo.", "Thông báo . . .")
        Next
    End Sub
#End Region
#Region "Item"
    ''' <summary>
    ''' The detail layout is keyed by the menu ID plus "I", so it is stored apart from the list
    ''' layout.
    ''' </summary>
    Private Sub GridItem()
        dgcItem.Dock = DockStyle.Fill

        With New JS_GridLayout
            .GridID = MenuAllow.MenuID & "I"
            .GridView = dgvItem
            .GridLayout()
        End With

        With dgvItem
            .OptionsBehavior.AllowAddRows = DefaultBoolean.True
            .OptionsBehavior.AllowDeleteRows = DefaultBoolean.True
            .OptionsBehavior.EditingMode = GridEditingMode.Inplace
            .OptionsBehavior.EditorShowMode = EditorShowMode.Default
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.MultiSelectMode = GridMultiSelectMode.CellSelect
            .OptionsCustomization.AllowSort = False
        End With

        ' The ItemID column editor is filled with unlocked items whose kind is '1HH'; the same
        ' combo is read back in dgvItem_CellValueChanged to copy item fields.
        Dim _cbo As JS_ComboX = TryCast(dgvItem.Columns("ItemID").ColumnEdit, JS_ComboX)
        With New CL_cmbItemList
            .ComboX = _cbo
            .Where = " WHERE ((I.IsLocked=0) AND (C.KindID='1HH'))"
            .DataLoad()
        End With
    End Sub
    ''' <summary>
    ''' Does nothing while IsShowed is false, so binding and page events raised during load don't
    ''' fetch detail rows.
    ''' </summary>
    Private Sub ItemLoad()
        If (Not IsShowed) Then Exit Sub
        List.ItemLoad()
        dgcItem.DataSource = List.ItemBind
        dgvItem.BestFitColumns()
    End Sub
    ''' <summary>
    ''' Appends a blank detail row only while adding or editing. With no rows one is always added;
    ''' otherwise only when the last row is focused and its ItemID is not an empty string, so an
    ''' empty trailing row doesn't get another after it.
    ''' </summary>
    Private Sub ItemAddRow()
        If (iStatus <= 1) Then Exit Sub
        If (List.ItemData Is Nothing) Then Exit Sub
        List.ItemData.AcceptChanges()

        dgvItem.UpdateTotalSummary()

        If (dgvItem.RowCount <= 0) Then
        Else
            If (dgvItem.FocusedRowHandle < dgvItem.RowCount - 1) Then Exit Sub
            If (JS_Funs.JS_IsNull(dgvItem.GetRowCellValue(dgvItem.FocusedRowHandle, "ItemID").Equals(""), "")) Then Exit Sub
        End If

        ItemNew()
    End Sub
    Public Function ItemNew() As DataRow
        Dim rowNew As DataRow = List.ItemNew()
        Return rowNew
    End Function
    ''' <summary>
    ''' Clears old marks, then checks each row whose ItemID isn't empty: RebateAmt must not be above
    ''' 0 unless the kind is "1BH", a serial item needs a SeriNo, and ItemQty must be exactly 1.
    ''' E.g. a serial row with no SeriNo and quantity 2 gets two cell errors plus a row error.
    ''' </summary>
    Private Function IsCheckDetail() As Boolean
        Dim bSave As Boolean = True
        dgvItem.ErrorReset()
        List.ItemData.AcceptChanges()
        With List.ItemData
            For Each _row As DataRow In List.ItemData.Rows
                With _row
                    .ClearErrors()

                    If (.Item("ItemID").Equals("")) Then Continue For
                    If (Not cmbKindID.Text.Equals("1BH")) Then
                        If (.Item("RebateAmt") > 0) Then
                            .SetColumnError("RebateAmt", "Hàng SC/HT không có tiền chương trình.")
                            ' Hidden columns with an error are made visible so the user can see
                            ' the mark.
                            dgvItem.Columns("RebateAmt").Visible = True
                        End If
                    End If

                    If (CBool(.Item("IsSeri"))) Then
                        If (JS_Funs.JS_IsNull(.Item("SeriNo"), "").Equals("")) Then
                            .SetColumnError("SeriNo", "Ô (Cell) này bắt buộc nhập.")
                            dgvItem.Columns("SeriNo").Visible = True
                        End If
                    End If

                    If (.Item("ItemQty") <> 1) Then
                        .SetColumnError("ItemQty", "Số lượng phải = 1.")
                        dgvItem.Columns("ItemQty").Visible = True
                    End If

                    If (.HasErrors) Then .RowError = "Dòng này có Ô (Cell) bị báo lỗi"
                End With
            Next

            ' The table reports HasErrors when any row has an error, so one bad row blocks the
            ' save.
            If (.HasErrors) Then bSave = False
        End With

        Return bSave
    End Function
    ''' <summary>
    ''' Only acts while adding or editing. Choosing an item copies its name, unit and serial flag
    ''' from the combo's source row and blanks any serial already set, since that serial belonged to
    ''' the previous item; ItemAddRow then appends the next blank row.
    ''' </summary>
    Private Sub dgvItem_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles dgvItem.CellValueChanged
        If (iStatus <= 1) Then Exit Sub
        With dgvItem
            Dim rowData As DataRow = .GetDataRow(e.RowHandle)
            Select Case e.Column.Name
                Case "ItemID"
                    Dim _cbo As JS_ComboX = TryCast(dgvItem.Columns(e.Column.Name).ColumnEdit, JS_ComboX)
                    If (_cbo Is Nothing) Then Exit Sub
                    Dim _val As String = .GetRowCellValue(e.RowHandle, e.Column.Name)
                    Dim rowCombo As Object = _cbo.GetDataSourceRowByKeyValue(_val)
                    If (rowCombo Is Nothing) Then Exit Sub
                    Select Case e.Column.Name
                        Case "ItemID"
                            With rowData
                                .Item("ItemName") = rowCombo.Item("ItemName")
                                .Item("UMName") = rowCombo.Item("UMName")
                                .Item("IsSeri") = rowCombo.Item("IsSeri")
                                If (Not .Item("SeriID").Equals("")) Then
                                    .Item("SeriID") = ""
                                    .Item("SeriNo") = ""
                                End If
                            End With
                            ItemAddRow()
                    End Select
                Case "SoldDate"
                    ' The tag date follows the sold date each time the sold date is edited.
                    rowData("TagsDate") = rowData("SoldDate")
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Rows whose iLocked isn't 0 can't be edited; a position without a data row is left editable.
    ''' </summary>
    Private Sub dgvItem_ShowingEditor(sender As Object, e As CancelEventArgs) Handles dgvItem.ShowingEditor
        With dgvItem
            Dim rowData As DataRow = .GetDataRow(.FocusedRowHandle)
            If (rowData Is Nothing) Then Exit Sub
            If (rowData("iLocked") = 0) Then Exit Sub
        End With
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' Only while browsing: a double click on a real row's SeriNo cell opens entry "IM19" with that
    ''' serial number and its SeriID.
    ''' </summary>
    Private Sub dgvItem_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles dgvItem.RowCellClick
        If (iStatus <> 1) Then Exit Sub
        If (e.Clicks <= 1) Then Exit Sub
        If (e.RowHandle < 0) Then Exit Sub
        Select Case e.Column.Name
            Case "SeriNo"
                With dgvItem
                    Dim row As DataRow = .GetDataRow(e.RowHandle)
                    If (row.Item("SeriNo").Equals("")) Then Exit Sub
                    JS_Subs.JS_ShowEntry("IM19", CType(row.Item("SeriNo"), String), CType(row.Item("SeriID"), String))
                End With
        End Select
    End Sub
    Private Sub dgvItem_Click(sender As Object, e As EventArgs) Handles dgvItem.Click
        ItemAddRow()
    End Sub
    ''' <summary>
    ''' Both a grid click and the control's add-row request go through ItemAddRow, whose own checks
    ''' decide whether a row is added.
    ''' </summary>
    Private Sub dgcItem_SetAddRow() Handles dgcItem.SetAddRow
        ItemAddRow()
    End Sub
#End Region
#Region "Seri"
    Private Sub GridSeri()
        dgcSeri.Dock = DockStyle.Fill

        With New JS_GridLayout
            .GridID = "CLIS"
            .GridView = dgvSeri
            .GridLayout()
        End With

        With dgvSeri
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.MultiSelectMode = GridMultiSelectMode.CellSelect
        End With
    End Sub
    ''' <summary>
    ''' The stored procedure returns every serial matching the scanned text. No match adds a row
    ''' with only the scanned SeriNo and an empty ItemID, which IsCheckDetail then skips; one match
    ''' adds a filled row; several matches open the popup, where a double click picks one through
    ''' SeriSelected.
    ''' </summary>
    Private Sub BarcodeScan()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spItemSeri_Scan"

            .SqlParaClear()
            .SqlParaAdd("@SeriNo", txtSeriScan.Text)
        End With

        Dim dt As New DataTable
        dt = JS_Common.Js_Svr.ReturnDataTable()

        If (dt.Rows.Count <= 0) Then
            With List.ItemNew()
                .Item("ItemID") = ""
                .Item("ItemName") = ""
                .Item("UMName") = ""
                .Item("IsSeri") = 1
                .Item("SeriID") = ""
                .Item("SeriNo") = txtSeriScan.Text
            End With
            txtSeriScan.Text = ""
            txtSeriScan.Focus()
        ElseIf (dt.Rows.Count = 1) Then
            With List.ItemNew()
                .Item("ItemID") = dt.Rows(0).Item("ItemID")
                .Item("ItemName") = dt.Rows(0).Item("ItemName")
                .Item("UMName") = dt.Rows(0).Item("UMName")
                .Item("IsSeri") = dt.Rows(0).Item("IsSeri")
                .Item("SeriID") = dt.Rows(0).Item("SeriID")
                .Item("SeriNo") = dt.Rows(0).Item("SeriNo")
                .Item("SoldDate") = dt.Rows(0).Item("SoldDate")
                .Item("TagsDate") = dt.Rows(0).Item("TagsDate")
            End With
            txtSeriScan.Text = ""
            txtSeriScan.Focus()
        Else
            ' In the popup case the scan box keeps its text until a row is picked in
            ' dgvSeri_RowCellClick.
            dgcSeri.DataSource = dt
            dgvSeri.BestFitColumns()
            flpSeri.ShowPopup()
        End If

        dgvItem.BestFitColumns()
    End Sub
    ''' <summary>
    ''' Copies the same columns as the single-match case of BarcodeScan into a new detail row.
    ''' </summary>
    Private Sub SeriSelected(ByVal _RowHandle As Integer)
        Dim rowSeri As DataRow = dgvSeri.GetDataRow(_RowHandle)
        Dim rowNew As DataRow = List.ItemNew()
        With rowNew
            .Item("ItemID") = rowSeri.Item("ItemID")
            .Item("ItemName") = rowSeri.Item("ItemName")
            .Item("UMName") = rowSeri.Item("UMName")
            .Item("IsSeri") = rowSeri.Item("IsSeri")
            .Item("SeriID") = rowSeri.Item("SeriID")
            .Item("SeriNo") = rowSeri.Item("SeriNo")
            .Item("SoldDate") = rowSeri.Item("SoldDate")
            .Item("TagsDate") = rowSeri.Item("TagsDate")
        End With
    End Sub
    Private Sub txtSeriScan_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSeriScan.KeyDown
        ' Me_Load turns off EnterMoveNextControl so Enter stays in the scan box and each Enter
        ' scans once.
        If (e.KeyCode = Keys.Enter) Then BarcodeScan()
    End Sub
    Private Sub dgvSeri_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles dgvSeri.RowCellClick
        If (e.RowHandle < 0) Then Exit Sub
        If (e.Clicks <= 1) Then Exit Sub
        SeriSelected(e.RowHandle)
        flpSeri.HidePopup()
        txtSeriScan.Text = ""
        txtSeriScan.Focus()
    End Sub
#End Region
#Region "Event"
    ''' <summary>
    ''' Another screen can ask for a lookup by putting a value in MenuAllow.ParaFR.EntryID. When
    ''' activated while not adding or editing, the default find is replaced by a Like search on
    ''' Mobile (iFilter 1) or EntryID (any other value), run, and the request is then cleared so
    ''' later activations don't repeat it. While adding or editing the request stays pending.
    ''' </summary>
    Private Sub Me_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If (MenuAllow.ParaFR.EntryID.Equals("")) Then Exit Sub
        If (iStatus > 1) Then Exit Sub

        Dim ParaFind As New JS_Find
        Select Case MenuAllow.ParaFR.iFilter
            Case 1
                With ParaFind
                    .DataField = "Mobile"
                    .DataFunc = "Like"
                    .DataValue = MenuAllow.ParaFR.EntryID
                End With
            Case Else
                With ParaFind
                    .DataField = "EntryID"
                    .DataFunc = "Like"
                    .DataValue = MenuAllow.ParaFR.EntryID
                End With
        End Select

        With JS_FindBar1
            .FindDefaultClear()
            .FindDefaultAdd(ParaFind)
            .FindLoad(List.TransID)
            .Find()
        End With

        MenuAllow.ParaFR.iFilter = 0
        MenuAllow.ParaFR.EntryID = ""
    End Sub
    ''' <summary>
    ''' Selects every page of the three tab controls once, last to first, leaving the first page
    ''' selected in each.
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
    ''' <summary>
    ''' Order matters: grids first, then combos (which set List.TransID), then the find bar (which
    ''' reads it), then bindings.
    ''' </summary>
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GridList()
        GridItem()
        GridSeri()

        ComboLoad()
        FindBarLoad()

        DataBind()

        ' The key field stays bound but takes no width, so its TextChanged still reports every
        ' record move.
        txtMRowID.Width = 0

        txtSeriScan.EnterMoveNextControl = False

        ' The Copy item is handled in JS_ActionBar1_MenuClick, and Ctrl+N reaches the same Copy
        ' through ControlShortcut.
        JS_ActionBar1.MenuItemAdd("btnAdd", "mnuCopy", "Sao chép (Ctrl+N)", "Copy", My.Resources.Notes2)

        DirectCast(tabItem.CustomHeaderButtons.Item(0), DevExpress.XtraEditors.Controls.EditorButton).Visible = Js_UserRoles >= 7
    End Sub
    Private Sub Me_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F8
                dgcItem.SetFocus()
            Case Keys.F7
                txtSeriScan.Focus()
        End Select
    End Sub
    ''' <summary>
    ''' Reloads detail rows when the bound record changes, but only while browsing and on the entry
    ''' page; tabControl1_SelectedPageChanged loads them when the entry page is opened later.
    ''' </summary>
    Private Sub txtMRowID_TextChanged(sender As Object, e As EventArgs) Handles txtMRowID.TextChanged
        If (iStatus > 1) Then Exit Sub
        If (tabControl1.SelectedTabPage IsNot pageEntry) Then Exit Sub
        ' MRowID's binding is pushed before the branch's, so the branch combo is read in first.
        cmbBranchID.DataBindings("Text").ReadValue()
        ' The number-change button is enabled only while browsing and when the record's branch
        ' allows edits.
        btnAutoID.Enabled = (iStatus = 1) AndAlso CBool(cmbBranchID.GetColumnValue("IsEdit"))
        ItemLoad()
    End Sub
    ''' <summary>
    ''' While adding, Enter in the mobile box asks List to fill contact details from the typed
    ''' number.
    ''' </summary>
    Private Sub txtMobile_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMobile.KeyDown
        If (Not e.KeyCode = Keys.Enter) Then Exit Sub
        If (Not iStatus = 2) Then Exit Sub
        List.ContactFill(txtMobile.Text)
    End Sub
    Private Sub txtMemo2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMemo2.KeyDown
        Select Case e.KeyCode
            Case Keys.Tab, Keys.Enter
                ' IsEnterFocus is set before moving focus into the detail grid.
                dgvItem.IsEnterFocus = True
                dgcItem.SetFocus()
        End Select
    End Sub
    ''' <summary>
    ''' On the list page the filter is active only when nothing is being added or edited; the entry
    ''' page turns it off and, while browsing, loads the current record's details.
    ''' </summary>
    Private Sub tabControl1_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tabControl1.SelectedPageChanged
        Select Case tabControl1.SelectedTabPage.Name
            Case pageList.Name
                dgvList.ActiveFilterEnabled = (iStatus <= 1)
            Case pageEntry.Name
                dgvList.ActiveFilterEnabled = False
                If (iStatus > 1) Then Exit Sub
                ItemLoad()
        End Select
    End Sub
    Private Sub dgvList_DataSourceChanged(sender As Object, e As EventArgs) Handles dgvList.DataSourceChanged
        ' An empty result gives status 0 and any rows give 1, so a new search always ends any add
        ' or edit state.
        iStatus = IIf(List.ListCount() > 0, 1, 0)
        tabControl1.SelectedTabPage = pageList
    End Sub
    Private Sub dgvList_DoubleClick(sender As Object, e As EventArgs) Handles dgvList.DoubleClick
        tabControl1.SelectedTabPage = pageEntry
    End Sub
    Private Sub dgvItem_MenuClick(ByVal sender As Object, e As EventArgs) Handles dgvItem.MenuClick
        Select Case sender.Tag
            Case "WWP"
                If (sender.RowIndex < 0) Then Exit Sub
                Dim _menu As JS_MenuAllow = MenuAllow.Clone
                Dim rowData As DataRow = dgvItem.GetDataRow(sender.RowIndex)
                _menu.ParaFR.EntryID = rowData.Item("WRowID")
                JS_Subs.WM_ShowPicture(_menu)
        End Select
    End Sub
    ''' <summary>
    ''' Every find goes through DataFind with the find bar's Where clause.
    ''' </summary>
    Private Sub JS_FindBar1_FindClick(ByVal Sender As Object, e As EventArgs) Handles JS_FindBar1.FindClick
        DataFind(JS_FindBar1.Where)
    End Sub
    ''' <summary>
    ''' The customer name always follows the combo, but contact, mobile and address are overwritten
    ''' from the customer only while adding or editing, so browsing never changes stored contacts.
    ''' </summary>
    Private Sub cmbObjectID_TextChanged(sender As Object, e As EventArgs) Handles cmbObjectID.TextChanged
        txtObjectName.Text = cmbObjectID.GetColumnValue("ObjectName")
        If (iStatus <= 1) Then Exit Sub
        txtContact.Text = cmbObjectID.GetColumnValue("Contact")
        txtMobile.Text = cmbObjectID.GetColumnValue("Mobile")
        txtAddr.Text = cmbObjectID.GetColumnValue("Addr")
    End Sub
    Private Sub cldReceiptDate_TextChanged(sender As Object, e As EventArgs) Handles cldEntryDate.TextChanged
        If (iStatus <= 1) Then Exit Sub
        ' While adding or editing, the due date is recomputed from the entry date with
        ' ADS.ReturnDay and ADS.WeekOff through JS_DateAdd.
        cldDueDate.DateTime = JS_DateAdd(cldEntryDate.DateTime, JS_Common.ADS.ReturnDay, JS_Common.ADS.WeekOff)
    End Sub
    ''' <summary>
    ''' While browsing the button opens the number-change dialog and applies EntryID2 on OK;
    ''' otherwise it checks only the required header fields and then draws a new automatic number.
    ''' </summary>
    Private Sub btnAutoID_Click(sender As Object, e As EventArgs) Handles btnAutoID.Click
        If (iStatus = 1) Then
            Dim From As New AD_frmChangeKey
            With From
                .MenuID = MenuAllow.MenuID
                .MenuName = Me.Text
                .MRowID = txtMRowID.Text
                .EntryID1 = txtEntryID.Text
                .IsCL = False
                .MaxLen = txtEntryID.Properties.MaxLength
                If (From.ShowDialog() = Windows.Forms.DialogResult.OK) Then txtEntryID.Text = .EntryID2
            End With
        Else
            If (Not BefSave(1)) Then Exit Sub
            SetAutoID()
        End If
    End Sub
    ''' <summary>
    ''' Only while browsing. Each button toggles its popup, and the status or log data is reloaded
    ''' every time a popup opens.
    ''' </summary>
    Private Sub CustomButtonClick(ByVal sender As Object, e As BaseButtonEventArgs) Handles grbList.CustomButtonClick
        If (iStatus <> 1) Then Exit Sub

        Select Case e.Button.Properties.Tag
            Case "Status"
                If (flpStatus.IsPopupOpen) Then
                    flpStatus.HidePopup()
                Else
                    flpStatus.ShowPopup()
                    With JS_EntryBar1
                        .Entry.TransID = List.TransID
                        .Entry.MRowID = txtMRowID.Text
                        .Entry.iSave = iStatus
                        .DataLoad()
                    End With
                End If
            Case "Task"
                If (flpLogs.IsPopupOpen) Then
                    flpLogs.HidePopup()
                Else
                    flpLogs.ShowPopup()
                    With JS_EntryLogs1
                        .MenuID = List.TransID
                        .MRowID = txtMRowID.Text
                        .IsLogs = True
                        .IsInherit = True
                        .DataLoad()
                    End With
                End If
        End Select
    End Sub
    Private Sub CustomHeaderButtonClick(sender As Object, e As CustomHeaderButtonEventArgs) Handles tabControl2.CustomHeaderButtonClick
        If (CType(e.Button, DevExpress.XtraEditors.Controls.EditorButton).Tag.Equals("ADV")) Then
            With New AD_frmDefaultValue
                .MenuAllow = MenuAllow.Clone
                .TransID = MenuAllow.MenuID
                .ShowDialog()
            End With
        End If
    End Sub
#End Region
#Region "ActionBar"
    ''' <summary>
    ''' iStatus is set to 2 before ListAdd so handlers raised by the new row, such as
    ''' txtMRowID_TextChanged, treat it as an add and skip browse-only work; ItemLoad is then called
    ''' directly.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickAdd(ByVal Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickAdd
        dgvList.ActiveFilterEnabled = False
        iStatus = 2
        List.ListAdd()
        ItemLoad()
        SetActionBar()
    End Sub
    Private Sub JS_ActionBar1_ClickDelBef(ByVal Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickDelBef
        SetActionBar()
        If (Sender.Tag.Equals("Deny")) Then Exit Sub
        ' When List refuses the delete the sender is tagged "Deny", which makes
        ' JS_ActionBar1_ClickDel do nothing.
        If (Not List.ItemBal_Del()) Then Sender.Tag = "Deny"
    End Sub
    Private Sub JS_ActionBar1_ClickDel(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickDel
        If (sender.Tag.Equals("Deny")) Then Exit Sub
        ' On success the row leaves the binding source and AcceptChanges commits the removal in
        ' the table; with no rows left ItemLoad runs directly to refresh the detail grid.
        If (List.ListDel()) Then
            List.ListBind.RemoveAt(List.ListBind.Position)
            List.ListData.AcceptChanges()
            iStatus = IIf(List.ListCount() > 0, 1, 0)
            If (iStatus = 0) Then ItemLoad()
        End If
    End Sub
    Private Sub JS_ActionBar1_ClickEditBef(ByVal Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickEditBef
        SetActionBar()
    End Sub
    Private Sub JS_ActionBar1_ClickEdit(ByVal sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickEdit
        If (sender.Tag.Equals("Deny")) Then Exit Sub
        List.ListEdit()
        ItemLoad()
        iStatus = 3
    End Sub
    Private Sub JS_ActionBar1_ClickPrint(ByVal Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickPrint
        List.ListPrint()
    End Sub
    Private Sub JS_ActionBar1_ClickSaveBef(ByVal sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSaveBef
        SetActionBar()
    End Sub
    ''' <summary>
    ''' OldStatus records whether the record was new. Each save gets a new SessionID; items are
    ''' saved first and the master only if that works, then the record is reread, status returns to
    ''' 1, details reload, and only a new record triggers ZaloSend.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickSave(ByVal Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSave
        If (Not BefSave(0)) Then Exit Sub
        Dim OldStatus As Byte = iStatus
        With List
            .SessionID = JS_NewID() : If (.ItemSave()) Then
                If (.ListSave()) Then
                    .ListEdit()
                    iStatus = 1
                    ItemLoad()
                    If (OldStatus = 2) Then ZaloSend()
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Undo of an add removes the new row; undo of an edit rejects all changes in ListData. If the
    ''' position is already back at PositionOld, no record move will fire, so details are reloaded
    ''' directly; otherwise moving the position triggers the reload.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickUndo(ByVal Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickUndo
        Select Case iStatus
            Case 2
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges()
                iStatus = IIf(List.ListCount() > 0, 1, 0)
            Case 3
                List.ListData.RejectChanges()
                iStatus = 1
        End Select
        If (List.ListBind.Position = JS_ActionBar1.PositionOld) Then
            ItemLoad()
        Else
            List.ListBind.Position = JS_ActionBar1.PositionOld
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the screen state for the new iStatus: errors cleared, list and find bar enabled per
    ''' CanClose, the detail grid editable only when iStatus is above 1, and filters and sorting on
    ''' the detail grid reset.
    ''' </summary>
    Private Sub JS_ActionBar1_StatusChanged(ByVal Sender As Object, e As EventArgs) Handles JS_ActionBar1.StatusChanged
        JS_Common.JS_ErrorPro.Clear()
        btnAutoID.Enabled = False

        dgcList.Enabled = CanClose
        dgvList.ActiveFilterEnabled = (iStatus = 1)
        JS_FindBar1.Enabled = CanClose
        cldEntryDate.Enabled = False
        DirectCast(tabItem.CustomHeaderButtons.Item(0), DevExpress.XtraEditors.Controls.EditorButton).Enabled = (iStatus = 1)
        DirectCast(tabItem.CustomHeaderButtons.Item(1), DevExpress.XtraEditors.Controls.EditorButton).Enabled = (iStatus = 1)
        With dgvItem
            .OptionsBehavior.ReadOnly = IIf(iStatus > 1, False, True)
            .OptionsView.ShowAutoFilterRow = (CanClose)
            .OptionsCustomization.AllowSort = (CanClose)
            .ActiveFilter.Clear()
            .ClearSorting()
        End With

        Select Case iStatus
            Case 1
                ' While browsing, the number-change button follows the branch's IsEdit value.
                btnAutoID.Enabled = cmbBranchID.GetColumnValue("IsEdit")
            Case 2
                tabControl1.SelectedTabPage = pageEntry
                btnAutoID.Enabled = True
                ' While adding or editing the entry number can't be typed; it changes only through
                ' btnAutoID or SetAutoID.
                txtEntryID.Enabled = False
                cldDueDate.Focus()
            Case 3
                tabControl1.SelectedTabPage = pageEntry
                txtEntryID.Enabled = False
                ' The entry date can be changed only while editing, and only by role 7 or above.
                cldEntryDate.Enabled = (Js_UserRoles >= 7)
                cldDueDate.Focus()
        End Select
    End Sub
    Private Sub JS_ActionBar1_MenuClick(Sender As Object, e As EventArgs) Handles JS_ActionBar1.MenuClick
        Select Case Sender.Tag
            Case "Copy"
                Copy()
        End Select
    End Sub
    Private Sub JS_ActionBar1_ControlShortcut(sender As Object, e As KeyEventArgs) Handles JS_ActionBar1.ControlShortcut
        If (e.KeyCode = Keys.N) Then Copy()
    End Sub
    ''' <summary>
    ''' Needs Add to be enabled and a current record. ListCopy turns the current record into a new
    ''' one, and every copied detail row has its WRowID blanked.
    ''' </summary>
    Private Sub Copy()
        If (Not JS_ActionBar1.AddEnable) Then Exit Sub
        If (iStatus <= 0) Then Exit Sub
        tabControl1.SelectedTabPage = pageEntry
        iStatus = 2
        List.ListCopy()
        For Each _row As DataRow In List.ItemData.Rows
            _row("WRowID") = ""
        Next
    End Sub
    ''' <summary>
    ''' EntryID cells of open records (iClosed 0) turn tomato once the due date is before today,
    ''' e.g. due yesterday gives DateDiff -1; closed records turn gray.
    ''' </summary>
    Private Sub dgvList_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles dgvList.CustomDrawCell
        If (e.Column Is Nothing) Then Exit Sub
        If (e.RowHandle < 0) Then Exit Sub
        Select Case e.Column.Name
            Case "EntryID"
                Dim rowList As DataRow = dgvList.GetDataRow(e.RowHandle)
                If (rowList("iClosed") = 0) Then
                    If (DateDiff(DateInterval.Day, Today(), CType(rowList("DueDate"), Date)) < 0) Then
                        e.Appearance.BackColor = Color.Tomato
                        e.Appearance.BackColor2 = Color.Tomato
                    End If
                Else
                    e.Appearance.BackColor = Color.Gray
                    e.Appearance.BackColor2 = Color.Gray
                End If
        End Select
    End Sub
#End Region
    ''' <summary>
    ''' "CLR" deletes the focused detail row only while browsing, for role 7 or above, and only
    ''' after a Yes to a prompt naming the item and serial, then reloads the details; "Zalo" resends
    ''' messages for the current record while browsing.
    ''' </summary>
    Private Sub tabItem_CustomHeaderButtonClick(sender As Object, e As CustomHeaderButtonEventArgs) Handles tabItem.CustomHeaderButtonClick
        Select Case CType(e.Button, DevExpress.XtraEditors.Controls.EditorButton).Tag
            Case "CLR"
                If (Not CType(e.Button, DevExpress.XtraEditors.Controls.EditorButton).Tag.Equals("CLR")) Then Exit Sub
                If (iStatus <> 1) Then Exit Sub
                If (Js_UserRoles < 7) Then Exit Sub
                If (dgvItem.FocusedRowHandle < 0) Then Exit Sub
                Dim row As DataRow = dgvItem.GetDataRow(dgvItem.FocusedRowHandle)
                Dim _msg As String = "Anh/Chị vui lòng xác nhận hành động XÓA dòng dữ liệu:"
                _msg += vbCrLf & "- Mã hàng: " & row("ItemID")
                _msg += vbCrLf & "- Số Seri: " & row("SeriNo")
                _msg += vbCrLf & "(Lưu ý: Dữ liệu đã xóa là không thể phục hồi)"
                If (JS_MsgBox(_msg, MsgBoxStyle.YesNo, JS_MsgImage.Warning, JS_MsgButton.Both) = DialogResult.Yes) Then
                    If (List.ItemCLR(row("WRowID"))) Then
                        ItemLoad()
                    End If
                End If
            Case "Zalo"
                If (iStatus <> 1) Then Exit Sub
                ZaloSend()
        End Select
    End Sub
End Class
