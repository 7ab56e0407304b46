' Provides the entry form for debt documents of one transaction type, driven by the menu ID. The
' list tab searches and shows document headers. The entry tab edits the current header and its
' item grid, where rows come from typing item codes, scanning serials, debt lookup, inheriting
' another document or Excel import. List owns all header and item data. iStatus is shared by every
' handler: 0 means no rows, 1 means browsing, 2 means adding and 3 means editing. Saving runs
' BefSave, then ItemSave, ItemDebt and ListSave in that order, and the first failure stops the
' rest.
Option Compare Text
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Public Class IM_frmDebt
    ''' <summary>
    ''' Owns the header list (ListBind/ListData) and the item rows (ItemData/ItemBind) for this
    ''' transaction type. Every grid, binding and save step on the form goes through it.
    ''' </summary>
    Private Property List As New IM_clsItem
    ''' <summary>
    ''' Applies the saved layout stored under the menu ID and turns on checkbox selection of several
    ''' rows. It also auto-hides the dock panel that holds the find bar; F7 shows it again.
    ''' </summary>
    Private Sub GridList()
        dgcList.Dock = DockStyle.Fill
        Dim Gd As New JS_GridLayout
        With Gd
            .GridID = MenuAllow.MenuID
            .GridView = dgvList
            .GridLayout()
        End With
        Gd = Nothing
        With dgvList
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.ShowCheckBoxSelectorInColumnHeader = DefaultBoolean.True
            .OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect
        End With
        DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
    End Sub
    ''' <summary>
    ''' The default filter is today's EntryDate, and the Except clause always limits rows to this
    ''' TransID. List.TransID must be set before this runs, so Me_Load assigns it first.
    ''' </summary>
    Private Sub FindBar()
        Dim Fi As New JS_Find()
        With Fi
            .DataField = "EntryDate"
            .DataFunc = "="
            .DataValue = JS_CurrentDate
        End With
        With JS_FindBar1
            .IsLockNoneFind = True
            .FindDefaultAdd(Fi)
            .Except = " (G.TransID='" & List.TransID & "')"
            ' Users with a role below 7 on a menu whose iSPC is above 1 see only the documents
            ' they created. For example, role 5 with iSPC 2 gets the CreatorID clause, while role
            ' 7 never does.
            If Js_UserRoles < 7 Then
                If MenuAllow.iSPC > 1 Then
                    .Except = .Except & " AND (G.CreatorID='" & Replace(JS_LoginID, "'", "''") & "')"
                End If
            End If
            .FindLoad(List.TransID)
            .Find()
        End With
    End Sub

    ''' <summary>
    ''' Fills four lookups: unlocked branches allowed for this menu, unlocked departments, employees
    ''' or vendors, unlocked users of the login branch, and system codes under filter "IUD" with row
    ''' "D0" removed.
    ''' </summary>
    Private Sub ComboLoad()
#Region "All Combo"
        Dim BCB As New AD_cmbBranchList()
        With BCB
            .MenuID = MenuAllow.MenuID
            .Combo = cmbBranchID
            .IsAllow = True 'Neu_Add +Tu_Former thi True
            .Where = " WHERE (IsLocked=0)"
            .DataLoad()
        End With
        BCB = Nothing
        Dim BCO = New CL_cmbObjectList()
        With BCO
            .Combo = cmbObjectID
            .Where = " WHERE (((IsDepart=1) OR (IsEmployee=1) OR (IsVendor=1)) AND (IsLocked=0))"
            .DataLoad()
        End With
        BCO = Nothing
        Dim BLU = New AD_cmbUserList
        With BLU
            .Combo = cmbDebtorID
            .Where = " WHERE ((BranchID='" & Replace(JS_BranchID, "'", "''") & "') AND (IsLocked=0))"
            .DataLoad()
        End With
        BLU = Nothing
        Dim Cmb As New AD_cmbSysList
        With Cmb
            .Combo = cmbDebtCode
            .FilterID = "IUD"
            .DataLoad()
            .RowRemove("D0")
        End With
        Cmb = Nothing
#End Region
    End Sub
    Private Sub DataBind()
        ' All bindings target the current row of List.ListBind, so moving its position refreshes
        ' every header control. Keep txtMRowID bound first, because txtMRowID_TextChanged depends
        ' on that order.
        txtMRowID.DataBindings.Add(New Binding("Text", List.ListBind, "MRowID", True))
        txtEntryID.DataBindings.Add(New Binding("Text", List.ListBind, "EntryID", True))
        cldEntryDate.DataBindings.Add(New Binding("DateTime", List.ListBind, "EntryDate", True))
        cmbObjectID.DataBindings.Add(New Binding("Text", List.ListBind, "ObjectID", True))
        cmbBranchID.DataBindings.Add(New Binding("Text", List.ListBind, "BranchID", True))
        cmbDebtCode.DataBindings.Add(New Binding("Text", List.ListBind, "DebtCode", True))
        txtMemo1.DataBindings.Add(New Binding("Text", List.ListBind, "Memo1", True))
        txtMemo2.DataBindings.Add(New Binding("Text", List.ListBind, "Memo2", True))
        cmbDebtorID.DataBindings.Add(New Binding("Text", List.ListBind, "DebtorID", True))
    End Sub
    ''' <summary>
    ''' Reloads headers with the find bar's WHERE text and rebinds the grid and action bar.
    ''' Resetting the grid source raises dgvList_DataSourceChanged, which sets iStatus back to 1 or
    ''' 0.
    ''' </summary>
    Private Sub DataFind(_Where As String)
        List.ListLoad(_Where)
        dgcList.DataSource = List.ListBind
        JS_ActionBar1.DataSource = List.ListBind
        dgvList.BestFitColumns()
    End Sub
    ''' <summary>
    ''' Passes the current status, menu, record key, branch and date to the action bar before
    ''' ActionBarGet. The *Bef handlers call it before delete, edit and save, and ClickAdd calls it
    ''' after adding.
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
    ''' With bStep 1, only the four header combos are checked; auto-numbering, debt view and Excel
    ''' import use this step. With bStep 0, it also needs at least one item row, valid items, a
    ''' non-empty entry number (generated if blank) and a number not already in use. The result is
    ''' True only when every check passes; any failure shows the ErrorSave status.
    ''' </summary>
    Private Function BefSave(bStep As Byte) As Boolean
        JS_ErrorPro.Clear()
        Dim rBol As Boolean = False

        ' ListWrite and the iSave assignment run before any check, so they happen even when
        ' validation fails.
        List.ListWrite()
        List.iSave = iStatus
        ' Or, unlike OrElse, evaluates all four calls, so every combo is validated in one pass
        ' instead of stopping at the first empty one.
        If Not (JS_ErrorValidate(cmbObjectID, "") Or
                JS_ErrorValidate(cmbDebtorID, "") Or
            JS_ErrorValidate(cmbDebtCode, "") Or JS_ErrorValidate(cmbBranchID, "")) Then
            If bStep = 1 Then
                Return True
            End If

            txtMemo2.Focus()
            ' An empty item grid only sets the "no detail data entered" message, leaving rBol
            ' False.
            If dgvItem.RowCount <= 0 Then
                JS_ActionBar1.MsgSet = "Anh/Chị chưa nhập dữ liệu chi tiết."
            ElseIf IsCheckDetail() Then
                ' A blank number is generated by SetAutoID, validated again, then checked with
                ' ListExists. A duplicate marks txtEntryID with the "duplicate document number"
                ' error.
                If txtEntryID.Text.Equals("") Then
                    SetAutoID()
                End If

                If Not JS_ErrorValidate(txtEntryID, "") Then
                    If List.ListExists Then
                        JS_ErrorPro.SetIconAlignment(txtEntryID, ErrorIconAlignment.MiddleLeft)
                        JS_ErrorPro.SetError(txtEntryID, "Số chứng từ bị trùng.")
                    Else
                        rBol = True
                    End If
                End If
            End If
        End If
        If Not rBol Then
            JS_ShowStatus(Me, "ErrorSave")
        End If
        Return rBol
    End Function

    ''' <summary>
    ''' The next number depends on the menu ID, entry date and branch, with an empty object ID. The
    ''' following ListWrite sends the new number to List.
    ''' </summary>
    Private Sub SetAutoID()
        Dim TA As New AD_clsTransAuto()
        With TA
            .TransID = MenuAllow.MenuID
            .EntryDate = cldEntryDate.DateTime
            .BranchID = cmbBranchID.Text
            .ObjectID = ""
            txtEntryID.Text = .GetNextID
        End With
        TA = Nothing
        List.ListWrite()
    End Sub

    ''' <summary>
    ''' Items are edited in place with add and delete allowed. Sorting is off so rows keep their
    ''' entered order. The ItemID editor receives the unlocked item list, which
    ''' dgvItem_CellValueChanged later searches.
    ''' </summary>
    Private Sub GridItem()
        dgcItem.Dock = DockStyle.Fill
        Dim Gd As New JS_GridLayout
        With Gd
            .GridID = "ITI"
            .GridView = dgvItem
            .GridLayout()
        End With
        Gd = Nothing
        With dgvItem
            .OptionsBehavior.AllowAddRows = DefaultBoolean.True
            .OptionsBehavior.AllowDeleteRows = DefaultBoolean.True
            .OptionsBehavior.EditingMode = GridEditingMode.Inplace
            .OptionsBehavior.EditorShowMode = EditorShowMode.Default
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.MultiSelectMode = GridMultiSelectMode.CellSelect
            .OptionsCustomization.AllowSort = False
        End With
        ' TryCast yields Nothing when the column editor is not a JS_ComboX.
        Dim _CmbItem As JS_ComboX = TryCast(dgvItem.Columns("ItemID").ColumnEdit, JS_ComboX)
        Dim WHI As New CL_cmbItemList
        With WHI
            .ComboX = _CmbItem
            .Where = " WHERE (I.IsLocked=0)"
            .DataLoad()
        End With
        WHI = Nothing
    End Sub
    ''' <summary>
    ''' Does nothing until the form has been shown. After that it reloads the items of the current
    ''' header and rebinds the grid.
    ''' </summary>
    Private Sub ItemLoad()
        If Not IsShowed Then Exit Sub
        List.ItemLoad()
        dgcItem.DataSource = List.ItemBind
    End Sub
    ''' <summary>
    ''' Runs only while adding or editing and only when item data exists. A new blank row can be
    ''' added only when the grid is empty or focus is on its last row. For example, with 3 rows and
    ''' focus on the second, it exits.
    ''' </summary>
    Private Sub ItemAddRow()
        If iStatus <= 1 Then Exit Sub
        If List.ItemData Is Nothing Then Exit Sub
        ' AcceptChanges marks every item row unchanged, so RowState no longer separates new rows
        ' from loaded ones after this point.
        List.ItemData.AcceptChanges()
        Call dgvItem.UpdateTotalSummary()
        If dgvItem.RowCount > 0 Then
            If dgvItem.FocusedRowHandle < (dgvItem.RowCount - 1) Then Exit Sub
            If JS_IsNull(dgvItem.GetRowCellValue(dgvItem.FocusedRowHandle, "ItemID").Equals(""), "") Then Exit Sub
        End If
        ItemNew()
    End Sub
    ''' <summary>
    ''' Public wrapper that returns the row List.ItemNew creates, so callers can fill it.
    ''' </summary>
    Public Function ItemNew() As DataRow
        Dim R As DataRow = List.ItemNew()
        Return R
    End Function

    ''' <summary>
    ''' Walks every item row and clears its old errors first. Rows whose ItemID is empty are
    ''' skipped. Serial-tracked items need a serial number and a quantity of exactly 1, and a
    ''' failing column is made visible. For example, an IsSeri row with quantity 2 and no serial
    ''' gets two cell errors, a row error, and a False result.
    ''' </summary>
    Private Function IsCheckDetail() As Boolean
        Dim rBol As Boolean = True
        dgvItem.ErrorReset()
        List.ItemData.AcceptChanges()
        ' Dt is the same table as List.ItemData, so errors set through Rs show up in Dt.HasErrors.
        Dim Dt As DataTable = List.ItemData
        For Each Rs As DataRow In List.ItemData.Rows
            With Rs
                .ClearErrors()
                If !ItemID.Equals("") Then Continue For
                If CBool(!IsSeri) Then
                    If JS_IsNull(!SeriNo, "").Equals("") Then
                        .SetColumnError("SeriNo", "Ô (Cell) này bắt buộc nhập.")
                        dgvItem.Columns("SeriNo").Visible = True
                    End If
                    If !ItemQty <> 1 Then
                        .SetColumnError("ItemQty", "Số lượng phải = 1.")
                        dgvItem.Columns("ItemQty").Visible = True
                    End If
                End If
                If .HasErrors Then
                    .RowError = "Dòng này có Ô (Cell) bị báo lỗi"
                End If
            End With
        Next
        If Dt.HasErrors Then rBol = False
        Dt = Nothing
        Return rBol
    End Function
    ''' <summary>
    ''' Ignored unless adding or editing. Option Compare Text makes these Select Case matches on
    ''' column names case-insensitive.
    ''' </summary>
    Private Sub dgvItem_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles dgvItem.CellValueChanged
        If iStatus <= 1 Then Exit Sub
        Dim R As DataRow = dgvItem.GetDataRow(e.RowHandle)
        Select Case e.Column.Name
            Case "ItemID"
                Dim Edit As JS_ComboX = TryCast(dgvItem.Columns(e.Column.Name).ColumnEdit, JS_ComboX)
                If Edit Is Nothing Then Exit Sub
                Dim Val As String = dgvItem.GetRowCellValue(e.RowHandle, e.Column.Name)
                ' The key is looked up in the editor's own item list; an unknown code leaves the
                ' row untouched.
                Dim FindRow = Edit.GetDataSourceRowByKeyValue(Val)
                If FindRow Is Nothing Then Exit Sub
                Select Case e.Column.Name
                    Case "ItemID"
                        With R
                            !ItemName = FindRow.Item("ItemName")
                            !UMName = FindRow.Item("UMName")
                            !IsSeri = FindRow.Item("IsSeri")
                            ' A serial picked for the previous item cannot belong to the new one,
                            ' so it is cleared.
                            If Not !SeriID.Equals("") Then
                                !SeriID = ""
                                !SeriNo = ""
                            End If
                        End With
                        ItemAddRow()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Works only on the SeriNo column of a row with an item that is serial-tracked. The user must
    ''' also be allowed to run menu "CLR" in the current branch, otherwise it exits silently. On OK,
    ''' the picked serial is copied and focus moves to ItemQty.
    ''' </summary>
    Private Sub dgvItem_ButtonEditClick(sender As Object, e As ButtonPressedEventArgs) Handles dgvItem.ButtonEditClick
        Dim dRow As DataRow = dgvItem.GetDataRow(dgvItem.FocusedRowHandle)
        If dRow Is Nothing Then Exit Sub
        If dgvItem.FocusedColumn.Name.Equals("SeriNo") Then
            Dim ItemID As String = dRow!ItemID
            Dim IsSeri As Boolean = dRow!IsSeri
            If ItemID.Equals("") Then Exit Sub
            If Not IsSeri Then Exit Sub
            Dim Baa As New JS_MenuAllow
            With Baa
                .MenuID = "CLR"
                .UserID = JS_LoginID
                .BranchID = JS_BranchID
                .AllowLoad()
                If Not .IsRun Then Exit Sub
            End With
            Dim Frm As New CL_frmItemSeri
            With Frm
                .MenuAllow = Baa
                .ItemID = ItemID
                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Dim cRow As DataRow = .SelectedRow
                    dRow!SeriID = cRow!SeriID
                    dRow!SeriNo = cRow("SeriNo")
                    dgvItem.FocusedColumn = dgvItem.Columns("ItemQty")
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Only while browsing: a double-click on a real data row's non-empty SeriNo cell opens entry
    ''' "IM19" for that serial. Negative handles, such as group rows, are excluded.
    ''' </summary>
    Private Sub dgvItem_RowCellClick(ByVal sender As Object, ByVal e As RowCellClickEventArgs) Handles dgvItem.RowCellClick
        If iStatus <> 1 Then Exit Sub
        If e.Clicks <= 1 Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub
        Dim Col As String = e.Column.Name
        Select Case Col
            Case "SeriNo"
                Dim R As DataRow = dgvItem.GetDataRow(e.RowHandle)
                If R.Item(Col).Equals("") Then Exit Sub
                JS_ShowEntry("IM19", R.Item("SeriNo"), R.Item("SeriID"))
        End Select
    End Sub
    ''' <summary>
    ''' This and the SetAddRow handler both route to ItemAddRow, so clicking the grid or asking it
    ''' for a new row may append a blank row.
    ''' </summary>
    Private Sub dgvItem_Click(sender As Object, e As EventArgs) Handles dgvItem.Click
        Call ItemAddRow()
    End Sub
    Private Sub dgcItem_SetAddRow() Handles dgcItem.SetAddRow
        Call ItemAddRow()
    End Sub

    ''' <summary>
    ''' Lays out the popup grid that lists serials when a scan matches more than one.
    ''' </summary>
    Private Sub GridSeri()
        dgcSeri.Dock = DockStyle.Fill
        Dim Gd As New JS_GridLayout
        With Gd
            .GridID = "CLIS"
            .GridView = dgvSeri
            .GridLayout()
        End With
        Gd = Nothing
        With dgvSeri
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.MultiSelectMode = GridMultiSelectMode.CellSelect
        End With
    End Sub

    ''' <summary>
    ''' Looks up the scanned text with CL_spItemSeri_Scan. No match adds a row with only SeriNo and
    ''' IsSeri set; one match adds a fully filled row. Several matches show the popup, and
    ''' SeriSelected adds the chosen one. After the first two cases the box is cleared for the next
    ''' scan.
    ''' </summary>
    Private Sub BarcodeScan()
        With JS_Svr
            .SqlCmdType = CommandType.StoredProcedure  'mac dinh la StoredProcedure
            .SqlText = "CL_spItemSeri_Scan"
            .SqlParaClear()
            .SqlParaAdd("@SeriNo", txtSeriScan.Text)
            Dim Rs As New DataTable
            Rs = .ReturnDataTable
            If Rs.Rows.Count <= 0 Then
                Dim dRow As DataRow = List.ItemNew
                With dRow
                    !ItemID = ""
                    !ItemName = ""
                    !UMName = ""
                    !IsSeri = 1
                    !SeriID = ""
                    !SeriNo = txtSeriScan.Text
                End With
                txtSeriScan.Text = ""
                txtSeriScan.Focus()
            ElseIf Rs.Rows.Count = 1 Then
                Dim dRow As DataRow = List.ItemNew
                With dRow
                    !ItemID = Rs.Rows(0).Item("ItemID")
                    !ItemName = Rs.Rows(0).Item("ItemName")
                    !UMName = Rs.Rows(0).Item("UMName")
                    !IsSeri = Rs.Rows(0).Item("IsSeri")
                    !SeriID = Rs.Rows(0).Item("SeriID")
                    !SeriNo = Rs.Rows(0).Item("SeriNo")
                End With
                txtSeriScan.Text = ""
                txtSeriScan.Focus()
            Else
                dgcSeri.DataSource = Rs
                dgvSeri.BestFitColumns()
                flpSeri.ShowPopup()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Copies the six item and serial fields of the chosen popup row into a new item row.
    ''' </summary>
    Private Sub SeriSelected(_RowHandle As Integer)
        Dim cRow As DataRow = dgvSeri.GetDataRow(_RowHandle)
        Dim dRow As DataRow = List.ItemNew
        With dRow
            !ItemID = cRow("ItemID")
            !ItemName = cRow("ItemName")
            !UMName = cRow("UMName")
            !IsSeri = cRow("IsSeri")
            !SeriID = cRow("SeriID")
            !SeriNo = cRow("SeriNo")
        End With
    End Sub

#Region "Control"
    ''' <summary>
    ''' Enter starts the scan; Me_Load turns off EnterMoveNextControl so Enter keeps focus in the
    ''' box.
    ''' </summary>
    Private Sub txtSeriScan_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSeriScan.KeyDown
        If e.KeyCode = Keys.Enter Then
            BarcodeScan()
        End If
    End Sub
    ''' <summary>
    ''' A double-click on a data row selects that serial, closes the popup and readies the box for
    ''' another scan.
    ''' </summary>
    Private Sub dgvSeri_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles dgvSeri.RowCellClick
        If e.RowHandle < 0 Then Exit Sub
        If e.Clicks <= 1 Then Exit Sub
        Call SeriSelected(e.RowHandle)
        flpSeri.HidePopup()
        txtSeriScan.Text = ""
        txtSeriScan.Focus()
    End Sub
#End Region
    ''' <summary>
    ''' Another form can leave an EntryID in MenuAllow.ParaFR. While not adding or editing, the
    ''' default filter is replaced with EntryID Like that value and the search runs. The value is
    ''' then cleared so the jump happens once.
    ''' </summary>
    Private Sub Me_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If MenuAllow.ParaFR.EntryID.Equals("") Then Exit Sub
        If iStatus > 1 Then Exit Sub
        Dim Fi As New JS_Find()
        With Fi
            .DataField = "EntryID"
            .DataFunc = "Like"
            .DataValue = MenuAllow.ParaFR.EntryID
        End With
        With JS_FindBar1
            .FindDefaultClear()
            .FindDefaultAdd(Fi)
            .FindLoad(List.TransID)
            .Find()
        End With
        MenuAllow.ParaFR.EntryID = ""
    End Sub

    ''' <summary>
    ''' Selects every page of the three tab controls from last to first. Each control ends on page
    ''' 0, and each page has been selected once.
    ''' </summary>
    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        For i = tabControl1.TabPages.Count - 1 To 0 Step -1
            tabControl1.SelectedTabPageIndex = i
        Next
        For i = tabControl2.TabPages.Count - 1 To 0 Step -1
            tabControl2.SelectedTabPageIndex = i
        Next
        For i = tabControl3.TabPages.Count - 1 To 0 Step -1
            tabControl3.SelectedTabPageIndex = i
        Next
    End Sub

    ''' <summary>
    ''' TransID must be set before FindBar, and grids are laid out before combos and bindings. The
    ''' Copy and Test menu items added here are handled by their tags in JS_ActionBar1_MenuClick. A
    ''' width of 0 hides txtMRowID while its binding keeps working.
    ''' </summary>
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        List.TransID = MenuAllow.MenuID
        Call GridList()
        Call GridItem()
        Call GridSeri()
        Call ComboLoad()
        Call FindBar()
        Call DataBind()
        txtMRowID.Width = 0
        txtSeriScan.EnterMoveNextControl = False
        JS_ActionBar1.MenuItemAdd("btnAdd", "mnuCopy", "Sao chép (Ctrl+N)", "Copy", My.Resources.Notes2)

        JS_ActionBar1.MenuItemAdd("btnSave", "mnutest", "Kiểm tra trước khi lưu", "Test", My.Resources.Apply_16x16)
    End Sub

    ''' <summary>
    ''' F8 jumps to the item grid. F7 opens the find bar on the list tab and otherwise focuses the
    ''' serial scan box.
    ''' </summary>
    Private Sub Me_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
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
    ''' Runs whenever the bound record changes while browsing on the entry tab. It refreshes the
    ''' AutoID button, which is enabled only in status 1 when the branch allows IsEdit, and reloads
    ''' the items.
    ''' </summary>
    Private Sub txtMRowID_TextChanged(sender As Object, e As EventArgs) Handles txtMRowID.TextChanged
        If iStatus > 1 Then Exit Sub
        If tabControl1.SelectedTabPage IsNot pageEntry Then Exit Sub
        ' MRowID's binding is pushed before the branch's, so the branch combo is read in first.
        cmbBranchID.DataBindings("Text").ReadValue()
        btnAutoID.Enabled = (iStatus = 1) AndAlso CBool(cmbBranchID.GetColumnValue("IsEdit"))
        Call ItemLoad()
    End Sub

    ''' <summary>
    ''' Return or Tab from the debtor combo moves straight into the item grid.
    ''' </summary>
    Private Sub cmbDebtorID_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbDebtorID.KeyDown
        Select Case e.KeyCode
            Case Keys.Return, Keys.Tab
                dgvItem.IsEnterFocus = True
                dgcItem.SetFocus()
        End Select
    End Sub

    ''' <summary>
    ''' The list filter is allowed only when not adding or editing. Opening the entry tab reloads
    ''' items only while browsing, so unsaved item edits are not replaced.
    ''' </summary>
    Private Sub tabControl1_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tabControl1.SelectedPageChanged
        Select Case tabControl1.SelectedTabPage.Name
            Case pageList.Name
                dgvList.ActiveFilterEnabled = (iStatus <= 1)
            Case pageEntry.Name
                dgvList.ActiveFilterEnabled = False
                If iStatus > 1 Then Exit Sub
                Call ItemLoad()
        End Select
    End Sub
    ''' <summary>
    ''' Every reload of the list resets the form to browsing (1), or to 0 when no rows were found.
    ''' </summary>
    Private Sub dgvList_DataSourceChanged(sender As Object, e As EventArgs) Handles dgvList.DataSourceChanged
        iStatus = IIf(List.ListCount > 0, 1, 0)
    End Sub
    Private Sub dgvList_DoubleClick(sender As Object, e As EventArgs) Handles dgvList.DoubleClick
        tabControl1.SelectedTabPage = pageEntry
    End Sub
    Private Sub JS_FindBar1_FindClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_FindBar1.FindClick
        Call DataFind(JS_FindBar1.Where)
    End Sub
    ''' <summary>
    ''' Shows the object name next to its code; the handler below does the same for the debt code.
    ''' </summary>
    Private Sub cmbObjectID_TextChanged(sender As Object, e As EventArgs) Handles cmbObjectID.TextChanged
        txtObjectName.Text = cmbObjectID.GetColumnValue("ObjectName")
    End Sub
    Private Sub cmbDebtCode_TextChanged(sender As Object, e As EventArgs) Handles cmbDebtCode.TextChanged
        txtDebtCode.Text = cmbDebtCode.GetColumnValue("CodeName")
    End Sub

    ''' <summary>
    ''' While browsing, opens the change-key dialog to renumber the saved entry, limited to
    ''' txtEntryID's maximum length. While adding, it first validates the header, because branch and
    ''' date feed the numbering, then generates a number.
    ''' </summary>
    Private Sub btnAutoID_Click(sender As Object, e As EventArgs) Handles btnAutoID.Click
        If iStatus = 1 Then
            Dim Frm As New AD_frmChangeKey
            With Frm
                .MenuID = MenuAllow.MenuID
                .MenuName = Text
                .MRowID = txtMRowID.Text
                .EntryID1 = txtEntryID.Text
                .IsCL = False
                .MaxLen = txtEntryID.Properties.MaxLength
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    txtEntryID.Text = .EntryID2
                End If
            End With
            Frm = Nothing
        Else
            If Not BefSave(1) Then Exit Sub
            SetAutoID()
        End If
    End Sub

    ''' <summary>
    ''' Works only while browsing. Each button toggles its popup, and data loads only when the popup
    ''' opens.
    ''' </summary>
    Private Sub CustomButtonClick(sender As Object, e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles grbList.CustomButtonClick
        If iStatus = 1 Then
            Select Case e.Button.Properties.Tag
                Case "Status"
                    If flpStatus.IsPopupOpen Then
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
        End If
    End Sub

    ''' <summary>
    ''' Toggles the utilities popup. Its buttons are enabled only while adding or editing, and debt
    ''' view also needs debt code "D1".
    ''' </summary>
    Private Sub CustomHeaderButtonClick(sender As Object, e As DevExpress.XtraTab.ViewInfo.CustomHeaderButtonEventArgs) Handles tabControl3.CustomHeaderButtonClick
        If flpUltilities.IsPopupOpen Then
            flpUltilities.HidePopup()
        Else
            flpUltilities.ShowPopup()
            btnViewDebt.Enabled = iStatus > 1 AndAlso cmbDebtCode.Text.Equals("D1")
            btnInherit.Enabled = iStatus > 1
            btnExcel.Enabled = iStatus > 1
        End If
    End Sub

    ''' <summary>
    ''' After header validation, a fresh SessionID is shared by List and the dialog.
    ''' CloseOnOuterClick is off while the dialog is open so the popup stays, then restored. On OK
    ''' the items are rebuilt and rebound.
    ''' </summary>
    Private Sub btnViewDebt_Click(sender As Object, e As EventArgs) Handles btnViewDebt.Click
        If Not BefSave(1) Then Exit Sub
        flpUltilities.Options.CloseOnOuterClick = False
        List.SessionID = JS_NewID()
        Dim Frm As New IM_frmViewDebt
        With Frm
            .DebtorID = cmbDebtorID.Text
            .SessionID = List.SessionID
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                List.ItemWM(.IsAppend)
                dgcItem.DataSource = List.ItemBind
            End If
        End With
        flpUltilities.Options.CloseOnOuterClick = True
    End Sub

    ''' <summary>
    ''' Lets the user pick one document of type II, IE or IT from the current branch. The branch
    ''' code's quotes are doubled for the SQL text. On OK, items are inherited from the chosen
    ''' EntryID.
    ''' </summary>
    Private Sub btnInherit_Click(sender As Object, e As EventArgs) Handles btnInherit.Click
        Dim Frm As New AD_frmPrintListed
        With Frm
            'Listed
            .Listed.FilterID = "MO"
            .Listed.ListID = "MO"
            .Listed.Except = "((G.BranchID='" & Replace(cmbBranchID.Text, "'", "''") & "') AND (TransID IN ('II','IE','IT')))"
            .IsMultiSelect = False
            .GridID = "CZMO"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                List.ItemIHR(.MenuAllow.ParaFR.EntryID)
                dgcItem.DataSource = List.ItemBind
            End If
        End With
    End Sub
    ''' <summary>
    ''' Validates the header, then imports through the given Excel template with updates hidden. On
    ''' OK, List.ItemExcel rebuilds the items.
    ''' </summary>
    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        If Not BefSave(1) Then Exit Sub
        flpUltilities.Options.CloseOnOuterClick = False
        Dim Frm As New JS_ImportExcel
        With Frm
            .ExcelFile = "r_2vnRUm85_Ib4-RL7BwRw"
            .UpdateVisible = False
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                List.ItemExcel()

                dgcItem.DataSource = List.ItemBind
            End If
        End With
        flpUltilities.Options.CloseOnOuterClick = True
    End Sub
#Region "ActionBar1"
    ''' <summary>
    ''' iStatus becomes 2 before ListAdd, so the position change makes txtMRowID_TextChanged exit
    ''' early; ItemLoad is therefore called directly.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickAdd(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickAdd
        dgvList.ActiveFilterEnabled = False
        iStatus = 2
        List.ListAdd()
        ItemLoad()
        SetActionBar()
    End Sub
    Private Sub JS_ActionBar1_ClickDelBef(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickDelBef
        SetActionBar()
    End Sub
    ''' <summary>
    ''' A Tag of "Deny" means the action bar refused the delete. After a successful ListDel, the
    ''' current row is removed and committed, and the status is recomputed. Items are reloaded
    ''' directly only when no rows remain.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickDel(ByVal sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickDel
        If sender.Tag.Equals("Deny") Then Exit Sub
        If List.ListDel Then
            List.ListBind.RemoveAt(List.ListBind.Position)
            List.ListData.AcceptChanges()
            iStatus = IIf(List.ListCount > 0, 1, 0)
            If iStatus = 0 Then ItemLoad()
        End If
    End Sub
    Private Sub JS_ActionBar1_ClickEditBef(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEditBef
        SetActionBar()
    End Sub
    ''' <summary>
    ''' Items are loaded before iStatus becomes 3, while ItemLoad still sees browsing state.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEdit
        If sender.Tag.Equals("Deny") Then Exit Sub
        List.ListEdit()
        ItemLoad()
        iStatus = 3
    End Sub
    Private Sub JS_ActionBar1_ClickPrint(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickPrint
        List.ListPrint()
    End Sub
    Private Sub JS_ActionBar1_ClickSaveBef(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSaveBef
        SetActionBar()
    End Sub
    ''' <summary>
    ''' The save steps run in order on a new SessionID, and any False return stops the rest with
    ''' status still 2 or 3 so the user can correct. Only after ListSave succeeds does the form
    ''' return to browsing and reload items.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickSave(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSave
        If Not BefSave(0) Then Exit Sub
        With List
            .SessionID = JS_NewID()
            If Not .ItemSave() Then Exit Sub
            If Not .ItemDebt Then Exit Sub

            If .ListSave() Then
                iStatus = 1
                ItemLoad()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Adding discards the new row, and editing restores the original values with RejectChanges. If
    ''' the position already equals PositionOld, items are reloaded directly. Otherwise restoring
    ''' the position rebinds the header, which reloads them. For example, adding at position 5 after
    ''' browsing row 2 returns to row 2.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickUndo(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickUndo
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
    ''' Resets the UI for each status. The item grid is read-only unless adding or editing, and its
    ''' filters and sorting are always cleared. Statuses 2 and 3 lock txtEntryID and open the entry
    ''' tab; only status 2 enables AutoID unconditionally.
    ''' </summary>
    Private Sub JS_ActionBar1_StatusChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.StatusChanged
        JS_ErrorPro.Clear()
        btnAutoID.Enabled = False
        dgcList.Enabled = CanClose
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
                btnAutoID.Enabled = cmbBranchID.GetColumnValue("IsEdit")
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
    ''' The tags match the menu items added in Me_Load. "Test" runs the full pre-save check without
    ''' saving anything.
    ''' </summary>
    Private Sub JS_ActionBar1_MenuClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.MenuClick
        Select Case Sender.Tag
            Case "Copy"
                Copy()
            Case "Test"
                If Not BefSave(0) Then Exit Sub
                IsCheckDetail()
        End Select
    End Sub
    ''' <summary>
    ''' Gives Copy the Ctrl+N shortcut shown on its menu label.
    ''' </summary>
    Private Sub JS_ActionBar1_ControlShortcut(sender As Object, e As KeyEventArgs) Handles JS_ActionBar1.ControlShortcut
        If e.KeyCode = Keys.N Then
            Call Copy()
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Needs Add to be permitted and at least one record. It switches to adding before ListCopy for
    ''' the same reason as ClickAdd. RowID is then cleared on every item row so the copies keep none
    ''' of the source rows' RowID.
    ''' </summary>
    Private Sub Copy()
        If Not JS_ActionBar1.AddEnable Then Exit Sub
        If iStatus <= 0 Then Exit Sub
        tabControl1.SelectedTabPage = pageEntry
        iStatus = 2
        List.ListCopy()
        For Each dRow As DataRow In List.ItemData.Rows
            dRow.Item("RowID") = ""
        Next
    End Sub


End Class
