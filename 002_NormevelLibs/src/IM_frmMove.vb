' Runs a document entry form for moving stock between two stores, in one of three modes taken from
' the menu ID that Me_Load copies into List.TransID: "IT", "MO" or "MI". The list tab shows
' headers found through the find bar. The entry tab binds the header controls to List.ListBind and
' shows the detail rows of List.ItemBind in dgvItem. iStatus holds the form state (0 with no rows,
' 1 while browsing, 2 after Add or Copy, 3 after Edit), and most handlers check it before acting.
' Saving runs BefSave, then the List object writes items, checks balances and saves the header.
Option Compare Text
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Grid
''' <summary>
''' Detail rows can come from typing in the grid, serial scans, the balance viewer, an Excel import
''' or an inherited entry; in MI mode they come only from a scanned or picked MO document.
''' </summary>
Public Class IM_frmMove
    ''' <summary>
    ''' Holds both the header table (ListData/ListBind) and the detail table (ItemData/ItemBind),
    ''' and every binding and grid on the form reads from it. Its TransID must be set before any
    ''' other setup, because the grid, combo and find-bar setup all branch on it.
    ''' </summary>
    Private Property List As New IM_clsItem

#Region "Functions"
    ''' <summary>
    ''' Applies the saved layout keyed by the menu ID and turns on checkbox row selection. The dock
    ''' panel holding the find bar is set to auto-hide; F7 on the list tab shows it again.
    ''' </summary>
    Private Sub GridList()
        dgcList.Dock = DockStyle.Fill
        Dim _Layout As New JS_GridLayout
        With _Layout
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
    Private Sub FindBarLoad()
        Dim _Find As New JS_Find
        ' MO lists entries whose iClosed is 0 by default; every other mode filters PeriodID with
        ' Like against the current JS_PeriodID.
        If List.TransID.Equals("MO") Then
            With _Find
                .DataField = "iClosed"
                .DataFunc = "="
                .DataValue = 0
            End With
        Else
            With _Find
                .DataField = "PeriodID"
                .DataFunc = "Like"
                .DataValue = JS_PeriodID
            End With
        End If
        With JS_FindBar1
            .IsLockNoneFind = True
            .FindDefaultAdd(_Find)
            ' Always limits the search to this form's TransID, with single quotes doubled so the
            ' value stays inside the SQL literal.
            .Except = " (G.TransID='" & Replace(List.TransID, "'", "''") & "')"
            ' Users with a role below 7 get only their own entries when the menu's iSPC is above
            ' 1; for example, role 5 with iSPC 2 adds the CreatorID condition.
            If Js_UserRoles < 7 AndAlso MenuAllow.iSPC > 1 Then
                .Except += " AND (G.CreatorID='" & Replace(JS_LoginID, "'", "''") & "')"
            End If
            ' Loads the saved find settings for this menu, then runs the search at once, so the
            ' list is filled as soon as the form loads.
            .FindLoad(MenuAllow.MenuID)
            .Find()
        End With
    End Sub
    ''' <summary>
    ''' Fills the header lookups. Branches and objects leave out locked rows, objects are limited to
    ''' departments or employees, and the three user combos list only unlocked users of the login
    ''' branch.
    ''' </summary>
    Private Sub ComboLoad()
        Dim _Branch As New AD_cmbBranchList
        With _Branch
            .MenuID = MenuAllow.MenuID
            .Combo = cmbBranchID
            .IsAllow = True
            .Where = " WHERE (IsLocked=0)"
            .DataLoad()
        End With
        Dim _Object As New CL_cmbObjectList
        With _Object
            .Combo = cmbObjectID
            .Where = " WHERE (((IsDepart=1) OR (IsEmployee=1)) AND (IsLocked=0))"
            .DataLoad()
        End With
        Dim _OwnerID1 As New AD_cmbUserList
        With _OwnerID1
            .Combo = cmbOwnerID1
            .Where = " WHERE ((BranchID='" & Replace(JS_BranchID, "'", "''") & "') AND (IsLocked=0))"
            .DataLoad()
        End With
        Dim _OwnerID2 As New AD_cmbUserList
        With _OwnerID2
            .Combo = cmbOwnerID2
            .Where = " WHERE ((BranchID='" & Replace(JS_BranchID, "'", "''") & "') AND (IsLocked=0))"
            .DataLoad()
        End With
        Dim _DebtorID As New AD_cmbUserList
        With _DebtorID
            .Combo = cmbDebtorID
            .Where = " WHERE ((BranchID='" & Replace(JS_BranchID, "'", "''") & "') AND (IsLocked=0))"
            .DataLoad()
        End With

        Dim _DebtCode As New AD_cmbSysList
        With _DebtCode
            .Combo = cmbDebtCode
            .FilterID = "IUD"
            .DataLoad()
        End With

        ' KindID '2TC' decides which stores each side offers. IT keeps them out of both combos, MO
        ' allows only them as the destination, and MI allows only them as the source. For example,
        ' in MO a 2TC store shows in cmbStoreID2 but not in cmbStoreID1. Any other TransID leaves
        ' both store combos unfilled.
        Select Case List.TransID
            Case "IT"
                Dim _Store1 As New CL_cmbStoreList
                With _Store1
                    .Combo = cmbStoreID1
                    .Where = " WHERE ((S.IsLocked=0) AND (KindID NOT IN ('2TC')))"
                    .DataLoad()
                End With
                Dim _Store2 As New CL_cmbStoreList
                With _Store2
                    .Combo = cmbStoreID2
                    .Where = " WHERE ((S.IsLocked=0) AND (KindID NOT IN ('2TC')))"
                    .DataLoad()
                End With
            Case "MO"
                Dim _Store1 As New CL_cmbStoreList
                With _Store1
                    .Combo = cmbStoreID1
                    .Where = " WHERE ((S.IsLocked=0) AND (KindID NOT IN ('2TC')))"
                    .DataLoad()
                End With
                Dim _Store2 As New CL_cmbStoreList
                With _Store2
                    .Combo = cmbStoreID2
                    .Where = " WHERE ((S.IsLocked=0) AND (KindID='2TC'))"
                    .DataLoad()
                End With
            Case "MI"
                Dim _Store1 As New CL_cmbStoreList
                With _Store1
                    .Combo = cmbStoreID1
                    .Where = " WHERE ((S.IsLocked=0) AND (KindID='2TC'))"
                    .DataLoad()
                End With
                Dim _Store2 As New CL_cmbStoreList
                With _Store2
                    .Combo = cmbStoreID2
                    .Where = " WHERE ((S.IsLocked=0) AND (KindID NOT IN ('2TC')))"
                    .DataLoad()
                End With
        End Select
    End Sub
    ''' <summary>
    ''' Binds every header control to the same List.ListBind with formatting on. Moving
    ''' ListBind.Position therefore refreshes all of them together, and the change in txtMRowID is
    ''' what reloads the detail grid.
    ''' </summary>
    Private Sub DataBind()
        txtMRowID.DataBindings.Add(New Binding("Text", List.ListBind, "MRowID", True))
        txtEntryID.DataBindings.Add(New Binding("Text", List.ListBind, "EntryID", True))
        cldEntryDate.DataBindings.Add(New Binding("DateTime", List.ListBind, "EntryDate", True))
        cmbBranchID.DataBindings.Add(New Binding("Text", List.ListBind, "BranchID", True))
        cmbObjectID.DataBindings.Add(New Binding("Text", List.ListBind, "ObjectID", True))
        cmbStoreID1.DataBindings.Add(New Binding("Text", List.ListBind, "StoreID1", True))
        cmbStoreID2.DataBindings.Add(New Binding("Text", List.ListBind, "StoreID2", True))
        cmbOwnerID1.DataBindings.Add(New Binding("Text", List.ListBind, "OwnerID1", True))
        cmbOwnerID2.DataBindings.Add(New Binding("Text", List.ListBind, "OwnerID2", True))
        cmbDebtCode.DataBindings.Add(New Binding("Text", List.ListBind, "DebtCode", True))
        cmbDebtorID.DataBindings.Add(New Binding("Text", List.ListBind, "DebtorID", True))
        txtMemo1.DataBindings.Add(New Binding("Text", List.ListBind, "Memo1", True))
        txtMemo2.DataBindings.Add(New Binding("Text", List.ListBind, "Memo2", True))
    End Sub
    ''' <summary>
    ''' Loads headers with the find bar's where clause and gives the binding source to both the list
    ''' grid and the action bar. The list grid's DataSourceChanged handler then resets iStatus and
    ''' returns to the list tab.
    ''' </summary>
    Private Sub DataFind(ByVal _Where As String)
        List.ListLoad(_Where)
        dgcList.DataSource = List.ListBind
        JS_ActionBar1.DataSource = List.ListBind
        dgvList.BestFitColumns()
    End Sub
    ''' <summary>
    ''' Runs before each Add, Edit, Delete and Save action. It switches to the entry tab and gives
    ''' the action bar the current state, entry key, branch and date before ActionBarGet, so the bar
    ''' works on the record being shown.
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
    ''' bStep 1 runs only the combo checks and returns True if they pass; callers use this before
    ''' auto numbering, the balance viewer and the Excel import. bStep 0 runs every check. The
    ''' Do…Loop While False body runs once, so each Exit Do jumps to the single failure exit, which
    ''' shows the ErrorSave status.
    ''' </summary>
    Private Function BefSave(ByVal bStep As Byte) As Boolean
        JS_Common.JS_ErrorPro.Clear()
        Dim _bRtn As Boolean = False
        ' ListWrite runs first, as it does in SetAutoID, so List calls such as ListExists work on
        ' what the controls currently hold.
        List.ListWrite()
        List.iSave = iStatus
        Do
            'Kiểm tra dữ liệu trong chứng từ
            Dim _IsError As Boolean = JS_ErrorValidate(cmbObjectID) Or JS_ErrorValidate(cmbStoreID1) Or JS_ErrorValidate(cmbStoreID2)
            _IsError = _IsError Or JS_ErrorValidate(cmbOwnerID1) Or JS_ErrorValidate(cmbOwnerID2) Or JS_ErrorValidate(cmbDebtCode)
            _IsError = _IsError Or JS_ErrorValidate(cmbBranchID)
            If _IsError Then Exit Do
            ' Debt codes D1 and D2 also need a debtor; other codes leave cmbDebtorID unchecked.
            If {"D1", "D2"}.Contains(cmbDebtCode.Text) Then _IsError = JS_ErrorValidate(cmbDebtorID)
            If _IsError Then Exit Do
            If bStep = 1 Then Return True
            txtMemo2.Focus()
            _IsError = JS_ErrorValidate(txtMemo1)
            If _IsError Then Return _bRtn
            'Kiểm tra trên chứng từ
            If cmbStoreID1.Text.Equals(cmbStoreID2.Text) AndAlso cmbOwnerID1.Text.Equals(cmbOwnerID2.Text) Then
                JS_Common.JS_ErrorPro.SetError(CType(cmbStoreID1, Control), "Kho xuất phải <> Kho nhập")
                JS_Common.JS_ErrorPro.SetError(CType(cmbStoreID2, Control), "Kho xuất phải <> Kho nhập")
                Exit Do
            End If
            ' Each chosen store's own BranchID column must match the header branch, so a store
            ' from another branch cannot be used.
            If Not cmbStoreID1.GetColumnValue("BranchID").Equals(cmbBranchID.Text) Then
                JS_Common.JS_ErrorPro.SetError(CType(cmbStoreID1, Control), "Anh/Chị chọn mã kho không đúng.")
                Exit Do
            End If
            If Not cmbStoreID2.GetColumnValue("BranchID").Equals(cmbBranchID.Text) Then
                JS_Common.JS_ErrorPro.SetError(CType(cmbStoreID2, Control), "Anh/Chị chọn mã kho không đúng.")
                Exit Do
            End If
            ' At least one detail row is required before the grid rows are checked.
            If Not dgvItem.RowCount > 0 Then
                JS_ActionBar1.MsgSet = "Anh/Chị chưa nhập dữ liệu chi tiết."
                Exit Do
            End If
            'Kiểm tra dữ liệu trong lưới
            If Not IsCheckDetail() Then Exit Do
            'Kiểm tra phiếu 
            _IsError = JS_ErrorValidate(txtEntryID)
            ' An empty or invalid entry number is replaced with the next generated one. If the
            ' number already exists, one new number is generated; only a second clash is reported
            ' as a duplicate.
            If _IsError Then SetAutoID()
            If List.ListExists() Then
                SetAutoID()
                If List.ListExists() Then
                    JS_Common.JS_ErrorPro.SetIconAlignment(txtEntryID, ErrorIconAlignment.MiddleLeft)
                    JS_Common.JS_ErrorPro.SetError(txtEntryID, "Số chứng từ bị trùng.")
                    Exit Do
                End If
            End If
            'Kết thúc kiểm tra
            _bRtn = True
        Loop While False
        If Not _bRtn Then JS_Subs.JS_ShowStatus(Me, "ErrorSave")
        Return _bRtn
    End Function
    ''' <summary>
    ''' Asks AD_clsTransAuto for the next number for this menu, date and branch, with an empty
    ''' ObjectID, and puts it in txtEntryID. ListWrite then copies it into the header row so the
    ''' following ListExists check sees the new value.
    ''' </summary>
    Private Sub SetAutoID()
        Dim _ID As New AD_clsTransAuto
        With _ID
            .TransID = MenuAllow.MenuID
            .EntryDate = cldEntryDate.DateTime
            .BranchID = cmbBranchID.Text
            .ObjectID = ""
            txtEntryID.Text = .GetNextID()
        End With
        List.ListWrite()
    End Sub
#End Region
#Region "Item"
    ''' <summary>
    ''' Layout is keyed by the menu ID plus "I" so it stays apart from the list grid's layout.
    ''' Sorting is off, which keeps rows in table order; ItemAddRow relies on that when it treats
    ''' the last row as the input row.
    ''' </summary>
    Private Sub GridItem()
        dgcItem.Dock = DockStyle.Fill
        Dim _Layout As New JS_GridLayout
        With _Layout
            .GridID = MenuAllow.MenuID & "I"
            .GridView = dgvItem
            .GridLayout()
        End With
        With dgvItem
            .OptionsBehavior.EditingMode = GridEditingMode.Inplace
            .OptionsBehavior.EditorShowMode = EditorShowMode.Default
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.MultiSelectMode = GridMultiSelectMode.CellSelect
            .OptionsCustomization.AllowSort = False
            ' MI blocks adding and deleting rows, and dgvItem_ShowingEditor blocks editing, so MI
            ' detail rows come only from the scanned MO entry.
            If List.TransID.Equals("MI") Then
                .OptionsBehavior.AllowAddRows = DefaultBoolean.False
                .OptionsBehavior.AllowDeleteRows = DefaultBoolean.False
            Else
                .OptionsBehavior.AllowAddRows = DefaultBoolean.True
                .OptionsBehavior.AllowDeleteRows = DefaultBoolean.True
                ' The ItemID column editor is filled only with unlocked items whose category
                ' KindID is not '9DV'.
                Dim _ComboX As JS_ComboX = TryCast(dgvItem.Columns("ItemID").ColumnEdit, JS_ComboX)
                Dim _Item As New CL_cmbItemList
                With _Item
                    .ComboX = _ComboX
                    .Where = " WHERE ((I.IsLocked=0) AND (C.KindID<>'9DV'))"
                    .DataLoad()
                End With
            End If
        End With
    End Sub
    ''' <summary>
    ''' Does nothing until the form has been shown. After that it reloads the detail rows for the
    ''' current header and rebinds the grid.
    ''' </summary>
    Private Sub ItemLoad()
        If Not IsShowed Then Return
        List.ItemLoad()
        dgcItem.DataSource = List.ItemBind
    End Sub
    ''' <summary>
    ''' Keeps one blank input row at the end of the grid. It acts only in Add or Edit state (iStatus
    ''' 2 or 3), outside MI, and once the detail table exists; AcceptChanges commits pending edits
    ''' before rows are counted.
    ''' </summary>
    Private Sub ItemAddRow()
        If List.TransID.Equals("MI") Then Return
        If iStatus <= 1 Then Return
        If List.ItemData Is Nothing Then Return
        List.ItemData.AcceptChanges()
        dgvItem.UpdateTotalSummary()
        If dgvItem.RowCount > 0 Then
            ' Leaves when the focus is not on the last row: with 3 rows and the focus on handle 1,
            ' 1 < 2 returns. It also leaves when the focused last row still has an empty ItemID,
            ' so no second blank row is added.
            If dgvItem.FocusedRowHandle < dgvItem.RowCount - 1 Then Return
            If JS_IsNull(dgvItem.GetRowCellValue(dgvItem.FocusedRowHandle, "ItemID").Equals(""), "") Then Return
        End If
        ItemNew()
    End Sub
    ''' <summary>
    ''' Public wrapper over List.ItemNew that returns the new detail row; ItemAddRow ignores the
    ''' returned row.
    ''' </summary>
    Public Function ItemNew() As DataRow
        Dim _RtnRow As DataRow = List.ItemNew()
        Return _RtnRow
    End Function
    ''' <summary>
    ''' Clears earlier errors and checks each row: rows with an empty ItemID, such as the trailing
    ''' blank row, are skipped, and rows whose item uses serials must have a SeriNo. If a serial is
    ''' missing, the SeriNo column is made visible so the error mark can be seen. Returns False when
    ''' the table has any row error.
    ''' </summary>
    Private Function IsCheckDetail() As Boolean
        Dim _bRtn As Boolean = True
        dgvItem.ErrorReset()
        List.ItemData.AcceptChanges()
        With List.ItemData
            For Each _Row As DataRow In List.ItemData.Rows
                With _Row
                    .ClearErrors()
                    If .Item("ItemID").Equals("") Then Continue For
                    If CBool(.Item("IsSeri")) Then
                        If JS_IsNull(.Item("SeriNo"), "").Equals("") Then
                            .SetColumnError("SeriNo", "Ô (Cell) này bắt buộc nhập.")
                            dgvItem.Columns("SeriNo").Visible = True
                        End If
                    End If
                    If .HasErrors Then .RowError = "Dòng này có Ô (Cell) bị báo lỗi"
                End With
            Next
            If .HasErrors Then _bRtn = False
        End With
        Return _bRtn
    End Function
    ''' <summary>
    ''' Reacts only in Add or Edit state. Picking an item copies its Model, name, unit and serial
    ''' flag from the lookup's source row. An unknown key leaves the row unchanged.
    ''' </summary>
    Private Sub dgvItem_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles dgvItem.CellValueChanged
        If iStatus <= 1 Then Return
        Dim _Row As DataRow = dgvItem.GetDataRow(e.RowHandle)
        Select Case e.Column.Name
            Case "ItemID"
                Dim _ComboX As JS_ComboX = TryCast(dgvItem.Columns(e.Column.Name).ColumnEdit, JS_ComboX)
                If _ComboX Is Nothing Then Return
                Dim _KeyValue As String = CType(dgvItem.GetRowCellValue(e.RowHandle, e.Column.Name), String)
                Dim _Data As Object = _ComboX.GetDataSourceRowByKeyValue(_KeyValue)
                If _Data Is Nothing Then Return
                Select Case e.Column.Name
                    Case "ItemID"
                        With _Row
                            .Item("Model") = _Data.Item("Model")
                            .Item("ItemName") = _Data.Item("ItemName")
                            .Item("UMName") = _Data.Item("UMName")
                            .Item("IsSeri") = _Data.Item("IsSeri")
                            ' A serial chosen earlier belongs to the old item, so it is cleared
                            ' whenever the item changes.
                            If Not .Item("SeriID").Equals("") Then
                                .Item("SeriID") = ""
                                .Item("SeriNo") = ""
                            End If
                        End With
                        ' After a valid item is picked, a fresh blank row is appended if this was
                        ' the last row.
                        ItemAddRow()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' The SeriNo button opens the serial picker outside MI, only for a row whose item is set and
    ''' uses serials, and only if the user may run menu "CLR". After a pick, the focus moves on to
    ''' the quantity column.
    ''' </summary>
    Private Sub dgvItem_ButtonEditClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles dgvItem.ButtonEditClick
        If List.TransID.Equals("MI") Then Return
        Dim _Row As DataRow = dgvItem.GetDataRow(dgvItem.FocusedRowHandle)
        If _Row Is Nothing Then Return
        If dgvItem.FocusedColumn.Name.Equals("SeriNo") Then
            Dim _ItemID As String = CType(_Row.Item("ItemID"), String)
            Dim _IsSeri As Boolean = CBool(_Row.Item("IsSeri"))
            If _ItemID.Equals("") Then Return
            If Not _IsSeri Then Return
            Dim _MenuAllow As New JS_MenuAllow
            With _MenuAllow
                .MenuID = "CLR"
                .UserID = JS_LoginID
                .BranchID = JS_BranchID
                .AllowLoad()
                If Not .IsRun Then Return
            End With
            Dim _frm As New CL_frmItemSeri
            With _frm
                .MenuAllow = _MenuAllow
                .ItemID = _ItemID
                If .ShowDialog(Me) = DialogResult.OK Then
                    Dim _Select As DataRow = .SelectedRow
                    _Row.Item("SeriID") = _Select.Item("SeriID")
                    _Row.Item("SeriNo") = _Select.Item("SeriNo")
                    dgvItem.FocusedColumn = dgvItem.Columns("ItemQty")
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' While browsing (iStatus 1), a double click on a filled SeriNo cell opens entry "IM19" for
    ''' that serial. Single clicks and header or special rows (negative handles) are ignored.
    ''' </summary>
    Private Sub dgvItem_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgvItem.RowCellClick
        If iStatus <> 1 Then Return
        If CType(e, DXMouseEventArgs).Clicks <= 1 Then Return
        If e.RowHandle < 0 Then Return
        Select Case e.Column.Name
            Case "SeriNo"
                Dim _Row As DataRow = dgvItem.GetDataRow(e.RowHandle)
                If _Row.Item("SeriNo").Equals("") Then Return
                JS_Subs.JS_ShowEntry("IM19", CType(_Row.Item("SeriNo"), String), CType(_Row.Item("SeriID"), String))
        End Select
    End Sub
    ''' <summary>
    ''' Cancels every cell editor in MI mode, which makes the item grid view-only there.
    ''' </summary>
    Private Sub dgvItem_ShowingEditor(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles dgvItem.ShowingEditor
        If List.TransID.Equals("MI") Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' A click on the grid and the grid's add-row request both go through ItemAddRow and its
    ''' guards.
    ''' </summary>
    Private Sub dgvItem_Click(sender As Object, e As System.EventArgs) Handles dgvItem.Click
        ItemAddRow()
    End Sub
    Private Sub dgcItem_SetAddRow() Handles dgcItem.SetAddRow
        ItemAddRow()
    End Sub
#End Region
#Region "Seri"
    ''' <summary>
    ''' Sets up the popup grid that lists serial matches when one scan matches several rows; it uses
    ''' the fixed layout key "CLIS".
    ''' </summary>
    Private Sub GridSeri()
        dgcSeri.Dock = DockStyle.Fill
        Dim _Layout As New JS_GridLayout
        With _Layout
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
    ''' Looks up the scanned text with CL_spItemSeri_Scan. No match adds a row with only SeriNo
    ''' filled and IsSeri set, and its empty ItemID makes IsCheckDetail skip it. One match adds a
    ''' fully filled row. Several matches open the popup so the user picks one.
    ''' </summary>
    Private Sub BarcodeScan()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spItemSeri_Scan"
            .SqlParaClear()
            .SqlParaAdd("@SeriNo", txtSeriScan.Text)
            Dim _Data As New DataTable
            _Data = .ReturnDataTable()
            If _Data.Rows.Count <= 0 Then
                Dim _RowNew As DataRow = List.ItemNew()
                With _RowNew
                    .Item("ItemID") = ""
                    .Item("ItemName") = ""
                    .Item("UMName") = ""
                    .Item("IsSeri") = 1
                    .Item("SeriID") = ""
                    .Item("SeriNo") = txtSeriScan.Text
                End With
                ' After adding a row, clears and refocuses the scan box so the next scan can
                ' follow at once.
                txtSeriScan.Text = ""
                txtSeriScan.Focus()
            ElseIf _Data.Rows.Count = 1 Then
                Dim _RowNew As DataRow = List.ItemNew()
                With _RowNew
                    .Item("ItemID") = _Data.Rows(0).Item("ItemID")
                    .Item("ItemName") = _Data.Rows(0).Item("ItemName")
                    .Item("UMName") = _Data.Rows(0).Item("UMName")
                    .Item("IsSeri") = _Data.Rows(0).Item("IsSeri")
                    .Item("SeriID") = _Data.Rows(0).Item("SeriID")
                    .Item("SeriNo") = _Data.Rows(0).Item("SeriNo")
                End With
                txtSeriScan.Text = ""
                txtSeriScan.Focus()
            Else
                dgcSeri.DataSource = _Data
                dgvSeri.BestFitColumns()
                flpSeri.ShowPopup()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Turns the chosen popup row into a new detail row, copying the same six fields as a
    ''' single-match scan.
    ''' </summary>
    Private Sub SeriSelected(ByVal _RowHandle As Integer)
        Dim _SeriRow As DataRow = dgvSeri.GetDataRow(_RowHandle)
        Dim _RowNew As DataRow = List.ItemNew()
        With _RowNew
            .Item("ItemID") = _SeriRow.Item("ItemID")
            .Item("ItemName") = _SeriRow.Item("ItemName")
            .Item("UMName") = _SeriRow.Item("UMName")
            .Item("IsSeri") = _SeriRow.Item("IsSeri")
            .Item("SeriID") = _SeriRow.Item("SeriID")
            .Item("SeriNo") = _SeriRow.Item("SeriNo")
        End With
    End Sub
    ''' <summary>
    ''' MI only: loads the header with ListGMO from the document number in the scan box, then its
    ''' detail rows with ItemGMO, and rebinds the item grid.
    ''' </summary>
    Private Sub EntryScan()
        List.ListGMO(CType(txtSeriScan.Text, String))
        List.ItemGMO()
        dgcItem.DataSource = List.ItemBind
    End Sub
#End Region
#Region "Events"
    Private Sub txtSeriScan_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSeriScan.KeyDown
        ' Enter reaches this handler because Me_Load turns off EnterMoveNextControl for the scan
        ' box.
        If e.KeyCode = Keys.Enter Then
            If List.TransID.Equals("MI") Then
                'Nhận/nhập phiếu XC Kho
                EntryScan()
            Else
                'Đọc Serial để thêm dữ liệu
                BarcodeScan()
            End If
        End If
    End Sub
    ''' <summary>
    ''' A double click on a match row picks it, closes the popup and readies the scan box; single
    ''' clicks and non-data rows do nothing.
    ''' </summary>
    Private Sub dgvSeri_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgvSeri.RowCellClick
        If e.RowHandle < 0 Then Return
        If CType(e, DXMouseEventArgs).Clicks <= 1 Then Return
        SeriSelected(e.RowHandle)
        flpSeri.HidePopup()
        txtSeriScan.Text = ""
        txtSeriScan.Focus()
    End Sub
    ''' <summary>
    ''' Another form can ask for an entry by placing its number in MenuAllow.ParaFR.EntryID. When
    ''' the form is not in Add or Edit state, the default filter is replaced with EntryID Like that
    ''' value and the search runs. The value is then cleared so the next activation does not search
    ''' again.
    ''' </summary>
    Private Sub Me_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        If MenuAllow.ParaFR.EntryID.Equals("") Then Return
        If iStatus > 1 Then Return
        Dim _Find As New JS_Find
        With _Find
            .DataField = "EntryID"
            .DataFunc = "Like"
            .DataValue = MenuAllow.ParaFR.EntryID
        End With
        With JS_FindBar1
            .FindDefaultClear()
            .FindDefaultAdd(_Find)
            .FindLoad(MenuAllow.MenuID)
            .Find()
        End With
        MenuAllow.ParaFR.EntryID = ""
    End Sub
    ''' <summary>
    ''' Selects every page of the three tab controls from last to first, so each page has been
    ''' selected once and the first page ends up selected.
    ''' </summary>
    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        For i As Integer = tabControl1.TabPages.Count - 1 To 0 Step -1
            tabControl1.SelectedTabPageIndex = i
        Next
        For i As Integer = tabControl2.TabPages.Count - 1 To 0 Step -1
            tabControl2.SelectedTabPageIndex = i
        Next
        For i As Integer = tabControl3.TabPages.Count - 1 To 0 Step -1
            tabControl3.SelectedTabPageIndex = i
        Next
    End Sub
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' TransID must be set first, because GridItem, ComboLoad and FindBarLoad all branch on it.
        List.TransID = MenuAllow.MenuID
        GridList()
        GridItem()
        GridSeri()
        ComboLoad()
        FindBarLoad()
        DataBind()
        ' Zero width hides the row key while its binding and TextChanged handler keep working.
        txtMRowID.Width = 0
        txtSeriScan.EnterMoveNextControl = False
        ' Adds the "Test" menu item, which runs the full validation without saving.
        JS_ActionBar1.MenuItemAdd("btnSave", "mnutest", "Kiểm tra trước khi lưu", "Test", My.Resources.Apply_16x16)
        Select Case List.TransID
            Case "IT"
                JS_ActionBar1.MenuItemAdd("btnAdd", "mnuCopy", "Sao chép (Ctrl+N)", "Copy", My.Resources.Notes2)
            Case "MO"
                Text = "Xuất chuyển kho"
                grbList.Text = "XUẤT CHUYỂN KHO"
                JS_ActionBar1.MenuItemAdd("btnAdd", "mnuCopy", "Sao chép (Ctrl+N)", "Copy", My.Resources.Notes2)
            ' In MI, the debt fields and the source store and owner are locked, since those values
            ' come from the scanned MO document.
            Case "MI"
                Text = "Nhập chuyển kho"
                grbList.Text = "NHẬP CHUYỂN KHO"
                txtSeriScan.ToolTip = "Đọc/Nhập số phiếu Xuất chuyển kho" & ControlChars.Cr & ControlChars.Lf & "(Nhấn F7 để con trỏ chuột nhảy vào ô này)"
                cmbDebtCode.IsCanEdit = False : cmbDebtCode.Enabled = False
                cmbDebtorID.IsCanEdit = False : cmbDebtorID.Enabled = False
                cmbStoreID1.IsCanEdit = False : cmbStoreID1.Enabled = False
                cmbOwnerID1.IsCanEdit = False : cmbOwnerID1.Enabled = False
        End Select
    End Sub
    ''' <summary>
    ''' F8 jumps to the item grid. F7 opens the find panel on the list tab and otherwise moves to
    ''' the scan box, as the MI tooltip says.
    ''' </summary>
    Private Sub Me_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F8
                dgcItem.SetFocus()
            Case Keys.F7
                If tabControl1.SelectedTabPageIndex = pageList.TabIndex Then
                    DockPanel1.Show()
                    JS_FindBar1.Focus()
                Else
                    txtSeriScan.Focus()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Fires when the binding moves to another header. It acts only while browsing on the entry
    ''' tab; in Add or Edit state, the details are loaded by those actions.
    ''' </summary>
    Private Sub txtMRowID_TextChanged(sender As Object, e As System.EventArgs) Handles txtMRowID.TextChanged
        If iStatus > 1 Then Return
        If tabControl1.SelectedTabPage IsNot pageEntry Then Return
        ' MRowID's binding is pushed before the branch's, so the branch combo is read in first.
        cmbBranchID.DataBindings("Text").ReadValue()
        ' Renumbering is offered while browsing only when the branch row's IsEdit column allows
        ' it.
        btnAutoID.Enabled = (iStatus = 1) AndAlso CBool(cmbBranchID.GetColumnValue("IsEdit"))
        ItemLoad()
    End Sub
    ''' <summary>
    ''' Tab or Enter in the debtor combo, the last header field, moves input into the item grid.
    ''' </summary>
    Private Sub cmbDebtorID_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cmbDebtorID.KeyDown
        Select Case e.KeyCode
            Case Keys.Tab, Keys.Enter
                dgvItem.IsEnterFocus = True
                dgcItem.SetFocus()
        End Select
    End Sub
    ''' <summary>
    ''' The list's active filter stays on only outside Add or Edit state. Opening the entry tab
    ''' while browsing reloads the details for the current header.
    ''' </summary>
    Private Sub tabControl1_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tabControl1.SelectedPageChanged
        Select Case tabControl1.SelectedTabPage.Name
            Case pageList.Name
                dgvList.ActiveFilterEnabled = (iStatus <= 1)
            Case pageEntry.Name
                dgvList.ActiveFilterEnabled = False
                If iStatus > 1 Then Return
                ItemLoad()
        End Select
    End Sub
    ''' <summary>
    ''' Any list reload resets the state to 1 when rows exist or 0 when none do, and returns to the
    ''' list tab.
    ''' </summary>
    Private Sub dgvList_DataSourceChanged(sender As Object, e As System.EventArgs) Handles dgvList.DataSourceChanged
        iStatus = CByte(IIf(List.ListCount() > 0, 1, 0))
        tabControl1.SelectedTabPage = pageList
    End Sub
    Private Sub dgvList_DoubleClick(sender As Object, e As System.EventArgs) Handles dgvList.DoubleClick
        tabControl1.SelectedTabPage = pageEntry
    End Sub

    Private Sub JS_FindBar1_FindClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_FindBar1.FindClick
        DataFind(JS_FindBar1.Where)
    End Sub
    ''' <summary>
    ''' Shows the name column of the chosen object next to its code.
    ''' </summary>
    Private Sub cmbObjectID_TextChanged(sender As Object, e As System.EventArgs) Handles cmbObjectID.TextChanged
        txtObjectName.Text = cmbObjectID.GetColumnValue("ObjectName")
    End Sub
    Private Sub cmbDebtCode_TextChanged(sender As Object, e As System.EventArgs) Handles cmbDebtCode.TextChanged
        txtDebtCode.Text = cmbDebtCode.GetColumnValue("CodeName")
    End Sub

    ''' <summary>
    ''' While browsing, the change-key dialog renames an existing entry number, limited to the
    ''' field's maximum length. In Add state, the button runs the basic combo checks and then
    ''' generates the next number.
    ''' </summary>
    Private Sub btnAutoID_Click(sender As Object, e As System.EventArgs) Handles btnAutoID.Click
        If iStatus = 1 Then
            Dim _frm As New AD_frmChangeKey
            With _frm
                .MenuID = List.TransID
                .MenuName = Text
                .MRowID = txtMRowID.Text
                .EntryID1 = txtEntryID.Text
                .IsCL = False
                .MaxLen = txtEntryID.Properties.MaxLength
                If .ShowDialog() = DialogResult.OK Then
                    txtEntryID.Text = .EntryID2
                End If
            End With
        Else
            If Not BefSave(1) Then Return
            SetAutoID()
        End If
    End Sub
    ''' <summary>
    ''' The status and log popups work only while browsing. Each button toggles its popup and loads
    ''' the data for the current entry after showing it.
    ''' </summary>
    Private Sub CustomButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles grbList.CustomButtonClick
        If iStatus <> 1 Then Return
        Select Case e.Button.Properties.Tag
            Case "Status"
                If flpStatus.IsPopupOpen = True Then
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
                If flpLogs.IsPopupOpen = True Then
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
    ''' <summary>
    ''' The "ADV" header button opens the default values dialog for this TransID with
    ''' MenuAllow.Clone.
    ''' </summary>
    Private Sub CustomHeaderButtonClick2(ByVal sender As Object, ByVal e As DevExpress.XtraTab.ViewInfo.CustomHeaderButtonEventArgs) Handles tabControl2.CustomHeaderButtonClick
        If e.Button.Tag.Equals("ADV") Then
            Dim _frm As New AD_frmDefaultValue
            With _frm
                .MenuAllow = MenuAllow.Clone
                .TransID = List.TransID
                .ShowDialog()
            End With
        End If
    End Sub
    ''' <summary>
    ''' The utility buttons are enabled only in Add or Edit state. The balance viewer, inherit and
    ''' Excel import are for non-MI modes; the MO picker is for MI only.
    ''' </summary>
    Private Sub CustomHeaderButtonClick3(ByVal sender As Object, ByVal e As DevExpress.XtraTab.ViewInfo.CustomHeaderButtonEventArgs) Handles tabControl3.CustomHeaderButtonClick
        If flpUltilities.IsPopupOpen = True Then
            flpUltilities.HidePopup()
        Else
            flpUltilities.ShowPopup()
            btnViewBal.Enabled = (iStatus > 1) AndAlso Not List.TransID.Equals("MI")
            btnMO.Enabled = (iStatus > 1) AndAlso List.TransID.Equals("MI")
            btnInherit.Enabled = (iStatus > 1) AndAlso Not List.TransID.Equals("MI")
            btnExcel.Enabled = btnViewBal.Enabled
        End If
    End Sub

    ''' <summary>
    ''' Basic checks run first so that the source store and owner are set. A new SessionID links
    ''' what is picked in the viewer to List.ItemWM, which receives the dialog's IsAppend.
    ''' Outer-click closing is turned off while the dialog is open, then turned back on.
    ''' </summary>
    Private Sub btnViewBal_Click(sender As Object, e As System.EventArgs) Handles btnViewBal.Click
        If Not BefSave(1) Then Return
        flpUltilities.Options.CloseOnOuterClick = False
        List.SessionID = JS_NewID()
        Dim _frm As New IM_frmViewInst
        With _frm
            .IsMultiSelect = True
            .IsTempSelect = True
            .ItemID = ""
            .StoreID = cmbStoreID1.Text
            .OwnerID = cmbOwnerID1.Text
            .SessionID = List.SessionID
            If .ShowDialog(Me) = DialogResult.OK Then
                List.ItemWM(.IsAppend)
                dgcItem.DataSource = List.ItemBind
            End If
        End With
        flpUltilities.Options.CloseOnOuterClick = True
    End Sub
    ''' <summary>
    ''' Lists open MO entries (iClosed 0) of the current branch. The picked number goes into the
    ''' scan box and is loaded through EntryScan, the same as typing it and pressing Enter.
    ''' </summary>
    Private Sub btnMO_Click(sender As Object, e As System.EventArgs) Handles btnMO.Click
        Dim _frm As New AD_frmPrintListed
        With _frm
            .Listed.FilterID = "MO"
            .Listed.ListID = "MO"
            .Listed.Except = "((G.BranchID='" & Replace(cmbBranchID.Text, "'", "''") & "') AND (G.TransID='MO') AND (G.iClosed=0))"
            .IsMultiSelect = False
            .GridID = "CZMO"
            If .ShowDialog() = DialogResult.OK Then
                txtSeriScan.Text = .MenuAllow.ParaFR.EntryID
                EntryScan()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Lists entries whose TransID is II, IE or IT, and List.ItemIHR copies the detail rows of the
    ''' picked entry into this one.
    ''' </summary>
    Private Sub btnInherit_Click(sender As Object, e As System.EventArgs) Handles btnInherit.Click
        Dim _frm As New AD_frmPrintListed
        With _frm
            .Listed.FilterID = "MO"
            .Listed.ListID = "MO"
            .Listed.Except = "((TransID IN ('II','IE','IT')))"
            .IsMultiSelect = False
            .GridID = "CZMO"
            If .ShowDialog() = DialogResult.OK Then
                List.ItemIHR(.MenuAllow.ParaFR.EntryID)
                dgcItem.DataSource = List.ItemBind
            End If
        End With
    End Sub
    ''' <summary>
    ''' Runs the basic checks, then imports from the fixed Excel template. List.ItemExcel loads the
    ''' result into the detail rows, and the grid is rebound.
    ''' </summary>
    Private Sub btnExcel_Click(sender As Object, e As System.EventArgs) Handles btnExcel.Click
        If Not BefSave(1) Then Return
        flpUltilities.Options.CloseOnOuterClick = False
        Dim _frm As New JS_ImportExcel
        With _frm
            .ExcelFile = "r_2vnRUm85_Ib4-RL7BwRw"
            .UpdateVisible = False
            If .ShowDialog() = DialogResult.OK Then
                List.ItemExcel()
                dgcItem.DataSource = List.ItemBind
            End If
        End With
        flpUltilities.Options.CloseOnOuterClick = True
    End Sub

    ''' <summary>
    ''' The list filter is turned off so the new header row cannot be hidden by it. ItemLoad then
    ''' shows the details of the new header.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickAdd(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickAdd
        dgvList.ActiveFilterEnabled = False
        iStatus = 2
        List.ListAdd()
        ItemLoad()
        SetActionBar()
    End Sub
    ''' <summary>
    ''' The action bar passes refusal through the sender's Tag. When List.ItemBal_Del fails, Tag
    ''' becomes "Deny" and ClickDel skips the delete.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickDelBef(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickDelBef
        SetActionBar()
        If Sender.Tag.Equals("Deny") Then Return
        If Not List.ItemBal_Del() Then Sender.Tag = "Deny" : Return
    End Sub
    Private Sub JS_ActionBar1_ClickDel(ByVal sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickDel
        If sender.Tag.Equals("Deny") Then
            Return
        End If
        ' After a successful delete, the row is removed from the binding and AcceptChanges keeps
        ' the removal from staying pending. The state then drops to 0 if no rows remain, and
        ' ItemLoad empties the detail grid.
        If List.ListDel() Then
            List.ListBind.RemoveAt(List.ListBind.Position)
            List.ListData.AcceptChanges()
            iStatus = CByte(IIf(List.ListCount > 0, 1, 0))
            If iStatus = 0 Then ItemLoad()
        End If
    End Sub
    Private Sub JS_ActionBar1_ClickEditBef(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEditBef
        SetActionBar()
    End Sub
    ''' <summary>
    ''' Enters Edit state (3) only when the action bar has not set Tag to "Deny".
    ''' </summary>
    Private Sub JS_ActionBar1_ClickEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEdit
        If sender.Tag.Equals("Deny") Then Return
        List.ListEdit()
        ItemLoad()
        iStatus = 3
    End Sub
    Private Sub JS_ActionBar1_ClickPrint(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickPrint
        List.ListPrint()
    End Sub
    Private Sub JS_ActionBar1_ClickSaveBef(ByVal sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSaveBef
        SetActionBar()
    End Sub
    ''' <summary>
    ''' Runs in order: full validation, a new SessionID, saving the items, the balance check, then
    ''' saving the header. The first step that fails stops the save and keeps the form in Add or
    ''' Edit state. On success the form returns to browsing and the details are reloaded.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickSave(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSave
        If Sender.Tag.Equals("Deny") Then Return
        If Not BefSave(0) Then Return
        With List
            .SessionID = JS_NewID()
            If Not .ItemSave() Then Return

            '2018.09.25
            'Check tồn
            If Not .ItemBal_Get() Then Return
            If .ListSave() Then
                iStatus = 1
                ItemLoad()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Undoing an Add removes the unsaved header row; undoing an Edit rejects the header changes.
    ''' The binding then moves back to the position held before the action. If the position is
    ''' already there, no binding change reloads the details, so ItemLoad is called directly.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickUndo(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickUndo
        Select Case iStatus
            Case 2
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges()
                iStatus = CByte(IIf(List.ListCount > 0, 1, 0))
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
    ''' Runs whenever the state changes. It clears error marks and enables the list and find bar
    ''' according to CanClose. The item grid is read-only unless iStatus is above 1, and its filter
    ''' and sorting are cleared so rows keep table order for ItemAddRow.
    ''' </summary>
    Private Sub JS_ActionBar1_StatusChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.StatusChanged
        JS_Common.JS_ErrorPro.Clear()
        btnAutoID.Enabled = False
        dgcList.Enabled = CanClose
        dgvList.ActiveFilterEnabled = (iStatus = 1)
        JS_FindBar1.Enabled = CanClose
        With dgvItem
            .OptionsBehavior.ReadOnly = CType(IIf(iStatus > 1, False, True), Boolean)
            .OptionsView.ShowAutoFilterRow = CanClose
            .OptionsCustomization.AllowSort = CanClose
            .ActiveFilter.Clear()
            .ClearSorting()

        End With
        ' In Add state a new number can be generated; in both Add and Edit, the entry number box
        ' is disabled and the cursor starts at the date.
        Select Case iStatus
            Case 1
                btnAutoID.Enabled = CBool(cmbBranchID.GetColumnValue("IsEdit"))
            Case 2
                tabControl1.SelectedTabPage = pageEntry
                btnAutoID.Enabled = True
                txtEntryID.Enabled = False
                cldEntryDate.Focus()
            Case 3
                tabControl1.SelectedTabPage = pageEntry
                txtEntryID.Enabled = False
                cldEntryDate.Focus()
        End Select
    End Sub
    ''' <summary>
    ''' "Copy" and "Test" are the menu items added in Me_Load. "Test" runs the full BefSave and then
    ''' rechecks the detail rows, without saving.
    ''' </summary>
    Private Sub JS_ActionBar1_MenuClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.MenuClick
        Select Case Sender.[Tag]
            Case "Copy"
                Copy()
            Case "Test"
                If Not BefSave(0) Then Return
                IsCheckDetail()
        End Select
    End Sub
    Private Sub JS_ActionBar1_ControlShortcut(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles JS_ActionBar1.ControlShortcut
        If e.KeyCode = Keys.N Then Copy()
    End Sub
    ''' <summary>
    ''' Works only when Add is allowed and a current entry exists (iStatus at least 1). ListCopy
    ''' duplicates the current entry in Add state, and every detail row's RowID is blanked so the
    ''' copied rows no longer carry the source rows' IDs.
    ''' </summary>
    Private Sub Copy()
        If Not JS_ActionBar1.AddEnable Then
            Return
        End If
        If iStatus <= 0 Then
            Return
        End If
        tabControl1.SelectedTabPage = pageEntry
        iStatus = 2
        List.ListCopy()
        For Each _Row As DataRow In List.ItemData.Rows
            _Row.Item("RowID") = ""
        Next
    End Sub
#End Region
    ''' <summary>
    ''' Paints the EntryID cell of closed entries (iClosed above 0) gray in the list grid.
    ''' </summary>
    Private Sub dgvList_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles dgvList.CustomDrawCell
        If e.Column Is Nothing Then Return
        If e.RowHandle < 0 Then Return
        Select Case e.Column.Name
            Case "EntryID"
                Dim _Row As DataRow = dgvList.GetDataRow(e.RowHandle)
                If _Row.Item("iClosed") > 0 Then
                    e.Appearance.BackColor = Color.Gray
                    e.Appearance.BackColor2 = Color.Gray
                End If
        End Select
    End Sub
End Class
