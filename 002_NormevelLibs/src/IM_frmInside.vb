' Runs a stock-movement voucher form with three parts: a header list, a grid of item lines, and a
' serial-number scanner. All of them read and write through one IM_clsItem object: ListBind feeds
' the header grid and editors, and ItemBind feeds the item grid. Me_Load sets up the grids,
' combos, find bar and bindings. Each search result resets iStatus to 0 or 1, and the action bar
' handlers then move it between 1 (browsing), 2 (adding) and 3 (editing). Saving runs BefSave,
' then ItemSave, ItemBal_Get and ListSave, stopping at the first failure. The menu ID picks the
' variant: "IE" relabels the form and shows the instance picker, and "II" binds store and owner to
' the second pair of fields.
Option Compare Text
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.ButtonPanel
Imports DevExpress.Utils
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors
Public Class IM_frmInside
    Inherits JS_Form
    ''' <summary>
    ''' Single data object used by every method, holding header rows in ListData/ListBind and detail
    ''' lines in ItemData/ItemBind. Its TransID must be set, as Me_Load does first, before FindBar
    ''' builds its filter.
    ''' </summary>
    Private Property List As New IM_clsItem
    ''' <summary>
    ''' Lays out the header grid from the layout stored under the menu ID, then turns on checkbox
    ''' row multi-selection. The find dock panel starts auto-hidden; F7 on the list tab brings it
    ''' out.
    ''' </summary>
    Private Sub GridList()
        dgcList.Dock = DockStyle.Fill
        Dim GLL As New JS_GridLayout
        With GLL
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
    ''' Seeds the find bar with a default condition, PeriodID Like the current period, plus a fixed
    ''' exclusion clause, then runs the first search, which reaches DataFind through FindClick. The
    ''' TransID is spliced into the clause, so TransID "II" gives " (G.TransID='II')".
    ''' </summary>
    Private Sub FindBar()
        Dim _Find As New JS_Find
        With _Find
            .DataField = "PeriodID"
            .DataFunc = "Like"
            .DataValue = JS_Common.JS_PeriodID
        End With
        With JS_FindBar1
            .IsLockNoneFind = True
            .FindDefaultAdd(_Find)
            .Except = " (G.TransID='" + List.TransID + "')"
            ' A role level below 7 on a menu whose iSPC is above 1 narrows the list to vouchers
            ' the login created. A role of 7 or more, or an iSPC of 1 or less, skips this extra
            ' clause.
            If JS_Common.Js_UserRoles < 7 AndAlso MenuAllow.iSPC > 1 Then
                .Except += " AND (G.CreatorID='" + JS_Common.JS_LoginID + "')"
            End If
            .FindLoad(List.TransID)
            .Find()
        End With
    End Sub
    ''' <summary>
    ''' Fills each header combo from its list loader, limited to unlocked records. Objects must be
    ''' departments, employees or vendors, stores exclude kind 2TC, and both user combos are limited
    ''' to the login branch. Me_Load calls this before DataBind.
    ''' </summary>
    Private Sub ComboLoad()
        Dim AD_cmbBranch As New AD_cmbBranchList
        With AD_cmbBranch
            .MenuID = MenuAllow.MenuID
            .Combo = Me.cmbBranchID
            .IsAllow = True
            .Where = " WHERE (IsLocked=0)"
            .DataLoad()
        End With
        Dim CL_cmbObject As New CL_cmbObjectList
        With CL_cmbObject
            .Combo = cmbObjectID
            .Where = " WHERE (((IsDepart=1) OR (IsEmployee=1) OR (IsVendor=1)) AND (IsLocked=0))"
            .DataLoad()
        End With
        Dim CL_cmbStore As New CL_cmbStoreList
        With CL_cmbStore
            .Combo = cmbStoreID
            .Where = " WHERE ((S.IsLocked=0) AND (KindID NOT IN ('2TC')))"
            .DataLoad()
        End With
        Dim AD_cmbOwner As New AD_cmbUserList
        With AD_cmbOwner
            .Combo = cmbOwnerID
            .Where = " WHERE ((BranchID='" & JS_Common.JS_BranchID & "') AND (IsLocked=0))"
            .DataLoad()
        End With
        Dim AD_cmbDebtor As New AD_cmbUserList
        With AD_cmbDebtor
            .Combo = cmbDebtorID
            .Where = " WHERE ((BranchID='" & JS_Common.JS_BranchID & "') AND (IsLocked=0))"
            .DataLoad()
        End With
        Dim AD_cmbDebt As New AD_cmbSysList
        With AD_cmbDebt
            .Combo = cmbDebtCode
            .FilterID = "IUD"
            .DataLoad()
        End With
    End Sub
    ''' <summary>
    ''' Binds the header editors to the current ListBind row with formatting enabled, so moving
    ''' ListBind.Position refreshes every editor. Menu "II" binds store and owner to
    ''' StoreID2/OwnerID2; every other menu, such as "IE", uses StoreID1/OwnerID1.
    ''' </summary>
    Private Sub DataBind()
        txtMRowID.DataBindings.Add(New Binding("Text", List.ListBind, "MRowID", True))
        txtEntryID.DataBindings.Add(New Binding("Text", List.ListBind, "EntryID", True))
        cldEntryDate.DataBindings.Add(New Binding("DateTime", List.ListBind, "EntryDate", True))

        cmbObjectID.DataBindings.Add(New Binding("Text", List.ListBind, "ObjectID", True))
        cmbBranchID.DataBindings.Add(New Binding("Text", List.ListBind, "BranchID", True))
        cmbDebtCode.DataBindings.Add(New Binding("Text", List.ListBind, "DebtCode", True))
        cmbDebtorID.DataBindings.Add(New Binding("Text", List.ListBind, "DebtorID", True))
        txtMemo1.DataBindings.Add(New Binding("Text", List.ListBind, "Memo1", True))
        txtMemo2.DataBindings.Add(New Binding("Text", List.ListBind, "Memo2", True))
        If MenuAllow.MenuID.Equals("II") Then
            cmbStoreID.DataBindings.Add(New Binding("Text", List.ListBind, "StoreID2", True))
            cmbOwnerID.DataBindings.Add(New Binding("Text", List.ListBind, "OwnerID2", True))
        Else
            cmbStoreID.DataBindings.Add(New Binding("Text", List.ListBind, "StoreID1", True))
            cmbOwnerID.DataBindings.Add(New Binding("Text", List.ListBind, "OwnerID1", True))
        End If

    End Sub
    ''' <summary>
    ''' Reloads header rows for the find bar's WHERE text and gives the grid and the action bar the
    ''' same ListBind, so both follow one Position. Replacing the grid's data source raises
    ''' dgvList_DataSourceChanged, which resets iStatus.
    ''' </summary>
    Private Sub DataFind(ByVal _Where As String)
        List.ListLoad(_Where)
        dgcList.DataSource = List.ListBind
        JS_ActionBar1.DataSource = List.ListBind
        dgvList.BestFitColumns()
    End Sub
    ''' <summary>
    ''' Switches to the entry tab and gives the action bar the current status, menu, row key, branch
    ''' and date before ActionBarGet runs. It is called after ListAdd and from the Edit, Delete and
    ''' Save "Bef" handlers.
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
    ''' Checks the entry before a save and returns True only when every check passes; any failure
    ''' shows the ErrorSave status. bStep 1 stops after the required header fields, and the auto-ID
    ''' button, instance picker and Excel import use it that way. bStep 0 goes on to the
    ''' store/branch, detail and duplicate-number checks.
    ''' </summary>
    Private Function BefSave(ByVal bStep As Byte) As Boolean
        Dim _Bool As Boolean = False
        JS_Common.JS_ErrorPro.Clear()

        ' Pushes the editors' values into List and gives it the current status before any check
        ' runs.
        List.ListWrite()
        List.iSave = iStatus
        ' Uses Or rather than OrElse, so every validator runs and each failing combo can get its
        ' own error mark. The Then branch is empty, so any failure falls through to EndOfSub with
        ' _Bool still False.
        If JS_Funs.JS_ErrorValidate(cmbObjectID, "") Or JS_Funs.JS_ErrorValidate(cmbStoreID, "") Or JS_Funs.JS_ErrorValidate(cmbOwnerID, "") _
            Or JS_Funs.JS_ErrorValidate(cmbDebtCode, "") Or JS_Funs.JS_ErrorValidate(cmbBranchID, "") Then
        Else
            ' Debt codes D1 and D2 also need a debtor; any other code skips this check.
            If {"D1", "D2"}.Contains(cmbDebtCode.Text) AndAlso JS_Funs.JS_ErrorValidate(cmbDebtorID, "") Then GoTo EndOfSub
            If bStep = 1 Then Return True
            txtMemo2.Focus()
            ' The chosen store must belong to the chosen branch, compared through the BranchID
            ' column of the store combo's selected row.
            If Not cmbStoreID.GetColumnValue("BranchID").Equals(cmbBranchID.Text) Then
                JS_Common.JS_ErrorPro.SetError(cmbStoreID, "Anh/Chị chọn mã kho không đúng.")
                GoTo EndOfSub
            End If

            If dgvItem.RowCount <= 0 Then
                JS_ActionBar1.MsgSet = "Anh/Chị chưa nhập dữ liệu chi tiết."
                GoTo EndOfSub
            End If
            If Not IsCheckDetail() Then GoTo EndOfSub

            ' An empty voucher number is drawn from the numbering series. A number that already
            ' exists gets one fresh draw, and only a second collision is reported as a duplicate.
            If JS_Funs.JS_ErrorValidate(txtEntryID, "") Then SetAutoID()
            If List.ListExists Then
                SetAutoID()
                If List.ListExists Then
                    JS_Common.JS_ErrorPro.SetIconAlignment(txtEntryID, ErrorIconAlignment.MiddleLeft)
                    JS_Common.JS_ErrorPro.SetError(txtEntryID, "Số chứng từ bị trùng.")
                    GoTo EndOfSub
                End If
            End If
            _Bool = True
        End If
EndOfSub:
        If Not _Bool Then JS_Subs.JS_ShowStatus(Me, "ErrorSave")
        Return _Bool
    End Function
    ''' <summary>
    ''' Asks the numbering series for the next voucher number, keyed by menu, entry date and branch
    ''' with an empty object, and puts it in txtEntryID. It then writes the editors back into List
    ''' so the following ListExists check in BefSave sees the new number.
    ''' </summary>
    Private Sub SetAutoID()
        Dim _clsAutoID As New AD_clsTransAuto
        With _clsAutoID
            .TransID = MenuAllow.MenuID
            .EntryDate = cldEntryDate.DateTime
            .BranchID = cmbBranchID.Text
            .ObjectID = ""
            txtEntryID.Text = .GetNextID()
        End With
        List.ListWrite()
    End Sub
    ''' <summary>
    ''' Sets up the detail grid for in-place editing, with row adding and deleting, cell
    ''' multi-selection and sorting off; StatusChanged later sets sorting from CanClose. It then
    ''' loads the ItemID column's combo with unlocked items whose category kind is not 9DV.
    ''' </summary>
    Private Sub GridItem()
        dgcItem.Dock = DockStyle.Fill
        Dim GLL As New JS_GridLayout
        With GLL
            .GridID = "ITI"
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

        ' TryCast leaves cmbItem as Nothing if the stored layout gives the ItemID column another
        ' editor type.
        Dim cmbItem As JS_ComboX = TryCast(dgvItem.Columns("ItemID").ColumnEdit, JS_ComboX)
        Dim CL_cmbItem As New CL_cmbItemList
        With CL_cmbItem
            .ComboX = cmbItem
            .Where = " WHERE ((I.IsLocked=0) AND (C.KindID<>'9DV'))"
            .DataLoad()
        End With
    End Sub
    ''' <summary>
    ''' Returns early while IsShowed is False, so binding events raised during Me_Load do not load
    ''' lines.
    ''' </summary>
    Private Sub ItemLoad()
        If Not IsShowed Then Return
        List.ItemLoad()
        dgcItem.DataSource = List.ItemBind
    End Sub
    ''' <summary>
    ''' Keeps a blank line at the bottom during add or edit. It commits pending changes, refreshes
    ''' totals, and appends a line only when the grid is empty or focus is on the last row. For
    ''' example, with 3 rows and focus on handle 1, 1 &lt; 2, so no row is added; focus on handle 2
    ''' passes that check.
    ''' </summary>
    Private Sub ItemAddRow()
        If iStatus <= 1 Then Return
        If List.ItemData Is Nothing Then Return
        List.ItemData.AcceptChanges()
        dgvItem.UpdateTotalSummary()
        If dgvItem.RowCount > 0 Then
            If dgvItem.FocusedRowHandle < dgvItem.RowCount - 1 Then Exit Sub
            If JS_Funs.JS_IsNull(dgvItem.GetRowCellValue(dgvItem.FocusedRowHandle, "ItemID").Equals(""), "") Then Exit Sub
        End If
        ItemNew()
    End Sub
    ''' <summary>
    ''' Public wrapper over List.ItemNew; BarcodeScan and SeriSelected call List.ItemNew directly
    ''' instead.
    ''' </summary>
    Public Function ItemNew() As DataRow
        Dim _Row As DataRow
        _Row = List.ItemNew()
        Return _Row
    End Function
    ''' <summary>
    ''' Flags serial-tracked lines that have no SeriNo, marking the cell and the row and unhiding
    ''' the SeriNo column. Lines with an empty ItemID are skipped, so the trailing blank row never
    ''' fails. Returns False when any row of ItemData has errors.
    ''' </summary>
    Private Function IsCheckDetail() As Boolean
        Dim _Bool As Boolean = True

        dgvItem.ErrorReset()
        List.ItemData.AcceptChanges()
        With Me.List.ItemData

            For Each _row As DataRow In List.ItemData.Rows
                With _row

                    .ClearErrors()
                    If Not (.Item("ItemID")).Equals("") Then
                        If CBool(.Item("IsSeri")) Then
                            'Kiem tra Seri (bat buoc nhap)
                            If JS_Funs.JS_IsNull(.Item("SeriNo"), "").Equals("") Then
                                .SetColumnError("SeriNo", "Ô (Cell) này bắt buộc nhập.")
                                dgvItem.Columns("SeriNo").Visible = True
                            End If
                        End If
                        If .HasErrors Then
                            .RowError = "Dòng này có Ô (Cell) bị báo lỗi"
                        End If
                    End If
                End With
            Next
            If .HasErrors Then _Bool = False
        End With
        Return _Bool
    End Function
    ''' <summary>
    ''' Works only in add or edit. Choosing an item copies Model, ItemName, UMName and IsSeri from
    ''' the combo's source row and clears any earlier serial, then tries to append a blank line. An
    ''' ItemID not found in the combo leaves the line as it was.
    ''' </summary>
    Private Sub dgvItem_CellValueChanged(ByVal sender As Object, _
    ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) _
    Handles dgvItem.CellValueChanged
        If iStatus <= 1 Then Return
        Dim _Row As DataRow = dgvItem.GetDataRow(e.RowHandle)
        Select Case e.Column.Name
            Case "ItemID"
                Dim _Combo As JS_ComboX = TryCast(dgvItem.Columns(e.Column.Name).ColumnEdit, JS_ComboX)
                If _Combo Is Nothing Then Return
                Dim _Object As String = dgvItem.GetRowCellValue(e.RowHandle, e.Column.Name)
                Dim _Row1 As Object = _Combo.GetDataSourceRowByKeyValue(_Object)
                If _Row1 Is Nothing Then Return
                Select Case e.Column.Name
                    Case "ItemID"
                        With _Row
                            .Item("Model") = _Row1.Item("Model")
                            .Item("ItemName") = _Row1.Item("ItemName")
                            .Item("UMName") = _Row1.Item("UMName")
                            .Item("IsSeri") = _Row1.Item("IsSeri")
                            If Not .Item("SeriID").Equals("") Then .Item("SeriID") = "" : .Item("SeriNo") = ""
                        End With
                        ItemAddRow()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' The SeriNo cell button opens a serial picker for the line's item. It does so only when the
    ''' item is set and serial-tracked, and only if the user may run menu CLR. On OK, the picked
    ''' item and serial fill the line and focus moves to the quantity column.
    ''' </summary>
    Private Sub dgvItem_ButtonEditClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) _
    Handles dgvItem.ButtonEditClick
        Dim _Row As DataRow = dgvItem.GetDataRow(dgvItem.FocusedRowHandle)
        If _Row Is Nothing Then Exit Sub
        If dgvItem.FocusedColumn.Name.Equals("SeriNo") Then
            Dim _ItemID As String = CStr(_Row.Item("ItemID"))
            Dim _IsSeri As Boolean = CBool(_Row.Item("IsSeri"))
            If _ItemID.Equals("") Then Exit Sub
            If Not _IsSeri Then Exit Sub

            Dim _MenuAllow As New JS_MenuAllow
            With _MenuAllow
                .MenuID = "CLR"
                .UserID = JS_Common.JS_LoginID
                .BranchID = JS_Common.JS_BranchID
                .AllowLoad()
                If Not .IsRun Then Exit Sub
            End With
            Dim _FrmChild As New CL_frmItemSeri
            With _FrmChild
                .MenuAllow = _MenuAllow
                .ItemID = _ItemID

                If .ShowDialog(Me) = DialogResult.OK Then
                    Dim _SelectedRow As DataRow = .SelectedRow
                    _Row.Item("ItemID") = _SelectedRow.Item("ItemID")
                    _Row.Item("ItemName") = _SelectedRow.Item("ItemName")
                    _Row.Item("SeriID") = _SelectedRow.Item("SeriID")
                    _Row.Item("SeriNo") = _SelectedRow.Item("SeriNo")
                    dgvItem.FocusedColumn = dgvItem.Columns("ItemQty")
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' In browse mode (status 1), a double click on a non-empty SeriNo cell opens entry IM19 for
    ''' that serial. Add and edit modes, single clicks and negative row handles are ignored.
    ''' </summary>
    Private Sub dgvItem_RowCellClick(ByVal sender As Object, ByVal e As RowCellClickEventArgs) _
    Handles dgvItem.RowCellClick
        If iStatus <> 1 Then Return
        If e.Clicks <= 1 Then Return
        If e.RowHandle < 0 Then Return

        Select Case e.Column.Name
            Case "SeriNo"
                Dim _Row As DataRow = dgvItem.GetDataRow(e.RowHandle)
                If _Row.Item("SeriNo").Equals("") Then Return
                JS_Subs.JS_ShowEntry("IM19", CStr(_Row.Item("SeriNo")), CStr(_Row.Item("SeriID")))
        End Select
    End Sub
    ''' <summary>
    ''' Clicks on the grid and the grid control's SetAddRow event both route to ItemAddRow, which
    ''' does its own status and focus checks.
    ''' </summary>
    Private Sub dgvItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles dgvItem.Click
        ItemAddRow()
    End Sub
    Private Sub dgcItem_SetAddRow() Handles dgcItem.SetAddRow
        ItemAddRow()
    End Sub
    ''' <summary>
    ''' Lays out the popup grid that lists serial matches when a scan finds more than one.
    ''' </summary>
    Private Sub GridSeri()
        dgcSeri.Dock = DockStyle.Fill
        Dim GLL As New JS_GridLayout
        With GLL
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
    ''' Looks up the scanned text with CL_spItemSeri_Scan and acts on the match count. With no
    ''' match, it adds a line holding only the scanned text and IsSeri 1. With one match, it adds a
    ''' fully filled line, and both of these cases clear and refocus the scan box. With two or more,
    ''' it fills the popup for a double-click choice.
    ''' </summary>
    Private Sub BarcodeScan()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spItemSeri_Scan"
            .SqlParaClear()
            .SqlParaAdd("@SeriNo", txtSeriScan.Text)
            Dim _dtb As New DataTable
            _dtb = .ReturnDataTable()

            If _dtb.Rows.Count <= 0 Then
                Dim _Row As DataRow = List.ItemNew()
                With _Row
                    .Item("ItemID") = ""
                    .Item("ItemName") = ""
                    .Item("UMName") = ""
                    .Item("IsSeri") = 1
                    .Item("SeriID") = ""
                    .Item("SeriNo") = txtSeriScan.Text
                End With
                txtSeriScan.Text = ""
                txtSeriScan.Focus()

            ElseIf _dtb.Rows.Count = 1 Then
                Dim _Row As DataRow = List.ItemNew()
                With _Row
                    .Item("ItemID") = _dtb.Rows(0)("ItemID")
                    .Item("ItemName") = _dtb.Rows(0)("ItemName")
                    .Item("UMName") = _dtb.Rows(0)("UMName")
                    .Item("IsSeri") = _dtb.Rows(0)("IsSeri")
                    .Item("SeriID") = _dtb.Rows(0)("SeriID")
                    .Item("SeriNo") = _dtb.Rows(0)("SeriNo")
                End With
                txtSeriScan.Text = ""
                txtSeriScan.Focus()
            Else
                dgcSeri.DataSource = _dtb
                dgvSeri.BestFitColumns()
                flpSeri.ShowPopup()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Adds a line from the chosen popup row; the With block works on the row that List.ItemNew
    ''' returns.
    ''' </summary>
    Private Sub SeriSelected(ByVal _RowHandle As Integer)
        Dim _Rowseri As DataRow = dgvSeri.GetDataRow(_RowHandle)
        With List.ItemNew()
            .Item("ItemID") = _Rowseri("ItemID")
            .Item("ItemName") = _Rowseri("ItemName")
            .Item("UMName") = _Rowseri("UMName")
            .Item("IsSeri") = _Rowseri("IsSeri")
            .Item("SeriID") = _Rowseri("SeriID")
            .Item("SeriNo") = _Rowseri("SeriNo")
        End With
    End Sub
    ''' <summary>
    ''' Enter starts the scan; Me_Load turns off EnterMoveNextControl so Enter does not move focus
    ''' out of the box.
    ''' </summary>
    Private Sub txtSeriScan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles txtSeriScan.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                BarcodeScan()
        End Select
    End Sub
    ''' <summary>
    ''' A double click on a data row adds that serial, closes the popup, and clears and refocuses
    ''' the scan box for the next scan.
    ''' </summary>
    Private Sub dgvSeri_RowCellClick(ByVal sender As Object, ByVal e As RowCellClickEventArgs) _
    Handles dgvSeri.RowCellClick
        If e.RowHandle < 0 Then Return
        If e.Clicks <= 1 Then Exit Sub
        Call SeriSelected(e.RowHandle)
        flpSeri.HidePopup()
        txtSeriScan.Text = ""
        txtSeriScan.Focus()
    End Sub
    ''' <summary>
    ''' Greys the EntryID cell of vouchers whose iClosed is above zero. Negative row handles have no
    ''' data row and are skipped.
    ''' </summary>
    Private Sub dgvList_CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles dgvList.CustomDrawCell
        If e.Column Is Nothing Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub
        If e.Column.Name = "EntryID" Then
            Dim _Row As DataRow = dgvList.GetDataRow(e.RowHandle)
            If _Row("iClosed") > 0 Then
                e.Appearance.BackColor = Color.Gray
                e.Appearance.BackColor2 = Color.Gray
            End If

        End If
    End Sub
    ''' <summary>
    ''' Opens a voucher requested through MenuAllow.ParaFR.EntryID. While browsing, it replaces the
    ''' default find with an EntryID match and searches. Clearing EntryID afterwards stops the
    ''' search repeating on every activation; during add or edit the request waits for a later
    ''' activation.
    ''' </summary>
    Private Sub Me_Activated(sender As Object, e As EventArgs) Handles Me.Activated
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
            .FindLoad(List.TransID)
            .Find()
        End With
        MenuAllow.ParaFR.EntryID = ""
    End Sub
    ''' <summary>
    ''' Selects every page of the three tab controls from last to first, so each page is displayed
    ''' once and each control ends on page 0.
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
    ''' <summary>
    ''' List.TransID is set first because FindBar splices it into its filter, and ComboLoad runs
    ''' before DataBind. Menu "IE" relabels the title, group and store/owner labels, and only "IE"
    ''' shows the instance button.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) _
    Handles Me.Load
        List.TransID = MenuAllow.MenuID
        If List.TransID.Equals("IE") Then
            Text = "Phiếu xuất kho"
            grbList.Text = "PHIẾU XUẤT KHO"
            lblStore.Text = "Kho xuất:"
            lblOwner.Text = "Người giao:"
        End If
        btnViewInst.Visible = List.TransID.Equals("IE")
        GridList()
        GridItem()
        GridSeri()
        ComboLoad()
        FindBar()
        DataBind()
        ' A width of 0 hides the row key editor but keeps it bound, because its TextChanged drives
        ' line loading.
        txtMRowID.Width = 0
        txtSeriScan.EnterMoveNextControl = False

        ' Adds Copy under Add and Test under Save; MenuClick dispatches on the tags "Copy" and
        ' "Test".
        JS_ActionBar1.MenuItemAdd("btnAdd", "mnuCopy", "Sao chép (Ctrl+N)", "Copy", My.Resources.Notes2)
        JS_ActionBar1.MenuItemAdd("btnSave", "mnutest", "Kiểm tra trước khi lưu", "Test", My.Resources.Apply_16x16)
    End Sub
    ''' <summary>
    ''' F8 jumps into the item grid. F7 opens the find panel and focuses the find bar in one case,
    ''' otherwise it focuses the scan box.
    ''' </summary>
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) _
    Handles Me.KeyDown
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
    ''' Fires when the bound row key changes as the header position moves. In browse mode on the
    ''' entry tab, it enables auto-ID from the branch's IsEdit flag and reloads the lines. During
    ''' add or edit it does nothing, so lines being typed are not reloaded.
    ''' </summary>
    Private Sub txtMRowID_TextChanged(ByVal sender As Object, ByVal e As EventArgs) _
    Handles txtMRowID.TextChanged
        If iStatus > 1 Then Exit Sub
        If tabControl1.SelectedTabPage IsNot pageEntry Then Exit Sub

        ' MRowID's binding is pushed before the branch's, so the branch combo is read in first.
        cmbBranchID.DataBindings("Text").ReadValue()
        btnAutoID.Enabled = iStatus = 1 AndAlso CBool(cmbBranchID.GetColumnValue("IsEdit"))
        ItemLoad()
    End Sub
    ''' <summary>
    ''' Tab or Enter on the debtor combo moves into the item grid, setting IsEnterFocus first.
    ''' </summary>
    Private Sub cmbDebtorID_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cmbDebtorID.KeyDown
        Select Case e.KeyCode
            Case Keys.Tab, Keys.Enter
                dgvItem.IsEnterFocus = True
                dgcItem.SetFocus()
        End Select
    End Sub
    ''' <summary>
    ''' The list tab keeps its active filter only at status 0 or 1. The entry tab turns it off and,
    ''' outside add or edit, reloads lines for the current row.
    ''' </summary>
    Private Sub tabControl1_SelectedPageChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTab.TabPageChangedEventArgs) _
    Handles tabControl1.SelectedPageChanged
        Select Case tabControl1.SelectedTabPage.Name
            Case pageList.Name
                dgvList.ActiveFilterEnabled = iStatus <= 1

            Case pageEntry.Name
                dgvList.ActiveFilterEnabled = False
                If iStatus > 1 Then Return
                ItemLoad()
        End Select
    End Sub
    ''' <summary>
    ''' Each new search result resets status to 1 when rows came back and to 0 otherwise, then shows
    ''' the list tab.
    ''' </summary>
    Private Sub dgvList_DataSourceChanged(sender As Object, e As System.EventArgs) Handles dgvList.DataSourceChanged
        iStatus = IIf(List.ListCount > 0, 1, 0)
        tabControl1.SelectedTabPage = pageList
    End Sub
    Private Sub dgvList_DoubleClick(sender As Object, e As System.EventArgs) Handles dgvList.DoubleClick
        tabControl1.SelectedTabPage = pageEntry
    End Sub
    Private Sub JS_FindBar1_FindClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_FindBar1.FindClick
        Call DataFind(JS_FindBar1.Where)
    End Sub
    ''' <summary>
    ''' Shows the ObjectName of the combo's selected row beside it; cmbDebtCode_TextChanged does the
    ''' same with CodeName.
    ''' </summary>
    Private Sub cmbObjectID_TextChanged(sender As Object, e As EventArgs) Handles cmbObjectID.TextChanged
        txtObjectName.Text = cmbObjectID.GetColumnValue("ObjectName")
    End Sub
    Private Sub cmbDebtCode_TextChanged(sender As Object, e As EventArgs) Handles cmbDebtCode.TextChanged
        txtDebtCode.Text = cmbDebtCode.GetColumnValue("CodeName")
    End Sub
    ''' <summary>
    ''' In browse mode (status 1), it opens a renumbering dialog for the saved voucher, limited to
    ''' the editor's MaxLength. In add or edit, it checks the header with BefSave(1) and then draws
    ''' a new number.
    ''' </summary>
    Private Sub btnAutoID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnAutoID.Click
        If iStatus = 1 Then
            Dim _frmChange As New AD_frmChangeKey
            With _frmChange
                .MenuID = MenuAllow.MenuID
                .MenuName = Me.Text
                .MRowID = txtMRowID.Text
                .EntryID1 = txtEntryID.Text
                .IsCL = False
                .MaxLen = txtEntryID.Properties.MaxLength
                If .ShowDialog = DialogResult.OK Then
                    txtEntryID.Text = .EntryID2
                End If
            End With

        Else
            If Not BefSave(1) Then Exit Sub
            SetAutoID()
        End If
    End Sub
    ''' <summary>
    ''' Works only in browse mode. The Status and Task buttons toggle popups that load the status
    ''' bar or the logs for the current MRowID.
    ''' </summary>
    Private Sub CustomButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles grbList.CustomButtonClick
        If iStatus <> 1 Then Exit Sub
        Select Case e.Button.Properties.Tag
            Case "Status"
                If flpStatus.IsPopupOpen Then
                    flpStatus.HidePopup()
                Else
                    flpStatus.ShowPopup()
                    With JS_EntryBar1
                        .Entry.TransID = Me.List.TransID
                        .Entry.MRowID = txtMRowID.Text
                        .Entry.iSave = iStatus
                        .DataLoad()
                    End With
                End If
            Case "Task"
                If flpLogs.IsPopupOpen Then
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
    ''' The ADV header button opens the default-value editor for this menu, passing MenuAllow.Clone.
    ''' </summary>
    Private Sub CustomHeaderButtonClick2(sender As Object, e As DevExpress.XtraTab.ViewInfo.CustomHeaderButtonEventArgs) Handles tabControl2.CustomHeaderButtonClick
        If e.Button.Tag.Equals("ADV") Then
            Dim _Frm As New AD_frmDefaultValue
            With _Frm
                .MenuAllow = MenuAllow.Clone
                .TransID = MenuAllow.MenuID
                .ShowDialog()
            End With
        End If
    End Sub
    ''' <summary>
    ''' Toggles the utilities popup; its three tools are enabled only during add or edit (status
    ''' above 1).
    ''' </summary>
    Private Sub CustomHeaderButtonClick3(sender As Object, e As DevExpress.XtraTab.ViewInfo.CustomHeaderButtonEventArgs) Handles tabControl3.CustomHeaderButtonClick
        If flpUltilities.IsPopupOpen Then
            flpUltilities.HidePopup()
        Else
            flpUltilities.ShowPopup()
            btnViewInst.Enabled = iStatus > 1
            btnInherit.Enabled = iStatus > 1
            btnExcel.Enabled = iStatus > 1
        End If
    End Sub
    ''' <summary>
    ''' Needs valid header fields, then opens the instance picker for the chosen store and owner
    ''' under a fresh SessionID that List also holds for ItemWM. On OK it passes IsAppend to ItemWM.
    ''' CloseOnOuterClick is off during the dialog and restored afterwards.
    ''' </summary>
    Private Sub btnViewInst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnViewInst.Click
        If Not BefSave(1) Then Exit Sub
        flpUltilities.Options.CloseOnOuterClick = False
        List.SessionID = JS_Funs.JS_NewID()
        Dim _frmInst As New IM_frmViewInst

        With _frmInst
            .IsMultiSelect = True
            .IsTempSelect = True
            .ItemID = ""
            .StoreID = cmbStoreID.Text
            .OwnerID = cmbOwnerID.Text
            .SessionID = List.SessionID
            If .ShowDialog(Me) = DialogResult.OK Then
                List.ItemWM(.IsAppend)
                dgcItem.DataSource = List.ItemBind
            End If
        End With
        flpUltilities.Options.CloseOnOuterClick = True
    End Sub
    ''' <summary>
    ''' Picks a single voucher from listing MO with the given Except clause. On OK, it builds lines
    ''' through ItemIHR from the picked EntryID and rebinds the item grid.
    ''' </summary>
    Private Sub btnInherit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInherit.Click
        Dim _frm As New AD_frmPrintListed
        With _frm
            .Listed.FilterID = "MO"
            .Listed.ListID = "MO"
            .Listed.Except = "(TransID IN ('II','IE','IT'))"
            .IsMultiSelect = False
            .GridID = "CZMO"
            If .ShowDialog() = DialogResult.OK Then
                List.ItemIHR(.MenuAllow.ParaFR.EntryID)
                dgcItem.DataSource = List.ItemBind
            End If
        End With
    End Sub
    ''' <summary>
    ''' Checks the header fields, runs the Excel import dialog for the named template, and on OK
    ''' builds lines through ItemExcel. The utilities popup stays open during the dialog.
    ''' </summary>
    Private Sub btnExcel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExcel.Click
        If Not BefSave(1) Then Exit Sub
        flpUltilities.Options.CloseOnOuterClick = False
        Dim _frmExcel As New JS_ImportExcel()
        With _frmExcel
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
    ''' Starts a new voucher: the filter goes off, status becomes 2, ListAdd adds the header row,
    ''' its lines are loaded, and the action bar gets the new row's info.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickAdd(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickAdd
        dgvList.ActiveFilterEnabled = False
        iStatus = 2
        List.ListAdd()
        ItemLoad()
        SetActionBar()
    End Sub
    ''' <summary>
    ''' Vetoes a delete by setting the sender's Tag to "Deny" when ItemBal_Del fails; ClickDel
    ''' checks that tag.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickDelBef(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickDelBef
        SetActionBar()
        If Sender.Tag.Equals("Deny") Then Exit Sub
        If Not List.ItemBal_Del() Then Sender.Tag = "Deny" : Exit Sub
    End Sub
    ''' <summary>
    ''' Once ListDel succeeds, removes the current row from the binding and accepts the change, then
    ''' recomputes status. When the last row is gone, status 0 triggers a line reload.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickDel(ByVal sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickDel
        If sender.Tag.Equals("Deny") Then Exit Sub
        If Not List.ListDel Then Exit Sub
        List.ListBind.RemoveAt(List.ListBind.Position)
        List.ListData.AcceptChanges()
        iStatus = IIf(List.ListCount > 0, 1, 0)
        If iStatus = 0 Then ItemLoad()
    End Sub
    Private Sub JS_ActionBar1_ClickEditBef(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEditBef
        SetActionBar()
    End Sub
    ''' <summary>
    ''' Unless denied, ListEdit opens the row for editing and ItemLoad reloads its lines before
    ''' status becomes 3.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickEdit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEdit
        If sender.Tag.Equals("Deny") Then Exit Sub
        List.ListEdit()
        ItemLoad()
        iStatus = 3
    End Sub
    Private Sub JS_ActionBar1_ClickPrint(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickPrint
        List.ListPrint()
    End Sub
    Private Sub JS_ActionBar1_ClickSaveBef(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSaveBef
        SetActionBar()
    End Sub
    ''' <summary>
    ''' Saves in a fixed order under a fresh SessionID: lines, then ItemBal_Get, then the header.
    ''' Any False stops the save and leaves status unchanged for a retry. Only a successful ListSave
    ''' returns to browse mode and reloads the lines.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickSave(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSave
        If Not BefSave(0) Then Exit Sub
        With List
            .SessionID = JS_Funs.JS_NewID()
            If Not .ItemSave() Then Exit Sub
            If Not .ItemBal_Get() Then Exit Sub
            If .ListSave() Then
                iStatus = 1
                ItemLoad()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Undo from add removes the unsaved row; undo from edit uses RejectChanges to restore the
    ''' original values. If the position already equals PositionOld, no TextChanged fires, so lines
    ''' are reloaded here. Otherwise, moving Position reloads them through txtMRowID.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickUndo(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickUndo
        Select Case iStatus
            Case 2
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges()
                iStatus = IIf(List.ListCount > 0, 1, 0)
            Case 3
                List.ListData.RejectChanges()
                iStatus = 1
        End Select
        If List.ListBind.Position = JS_ActionBar1.PositionOld Then
            ItemLoad()
        Else
            List.ListBind.Position = JS_ActionBar1.PositionOld
        End If
    End Sub
    ''' <summary>
    ''' Re-applies the UI for the new iStatus. The list, find bar, auto-filter row and sorting
    ''' follow CanClose, and item lines are editable only above status 1. Filter and sort are
    ''' cleared every time. Add and edit switch to the entry tab, lock the number and focus the
    ''' date; browse enables auto-ID per the branch's IsEdit flag.
    ''' </summary>
    Private Sub JS_ActionBar1_StatusChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.StatusChanged
        JS_Common.JS_ErrorPro.Clear()
        btnAutoID.Enabled = False
        dgcList.Enabled = CanClose
        dgvList.ActiveFilterEnabled = iStatus = 1
        JS_FindBar1.Enabled = CanClose

        With dgvItem
            .OptionsBehavior.ReadOnly = IIf(iStatus > 1, False, True)
            .OptionsView.ShowAutoFilterRow = CanClose
            .OptionsCustomization.AllowSort = CanClose
            .ActiveFilter.Clear()
            .ClearSorting()
        End With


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
    ''' Test runs the full save checks with BefSave(0) without saving anything.
    ''' </summary>
    Private Sub JS_ActionBar1_MenuClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.MenuClick
        Select Case Sender.Tag
            Case "Copy"
                Copy()
            Case "Test"
                If Not BefSave(0) Then Exit Sub
                IsCheckDetail()
        End Select
    End Sub
    ''' <summary>
    ''' N arrives here from the action bar's shortcut and runs Copy, matching the Ctrl+N caption.
    ''' </summary>
    Private Sub JS_ActionBar1_ControlShortcut(ByVal sender As Object, ByVal e As KeyEventArgs) Handles JS_ActionBar1.ControlShortcut
        If e.KeyCode = Keys.N Then Copy()
    End Sub
    ''' <summary>
    ''' Duplicates the current voucher as a new one. It needs Add to be allowed and status above 0,
    ''' switches to status 2, and blanks each line's RowID.
    ''' </summary>
    Private Sub Copy()
        If Not JS_ActionBar1.AddEnable Then Exit Sub
        If iStatus <= 0 Then Exit Sub
        tabControl1.SelectedTabPage = pageEntry
        iStatus = 2
        List.ListCopy()
        For Each _Row0 As DataRow In List.ItemData.Rows
            _Row0.Item("RowID") = ""
        Next
    End Sub
End Class
