' Lists transfer vouchers that move goods from one store and owner to another, and edits one
' voucher at a time together with its item lines. Me_Load sets up the grids, combos and find bar,
' then binds the header controls to List.ListBind. A find reloads List and rebinds the list grid,
' which resets iStatus. Moving through the vouchers changes txtMRowID, which reloads the item
' lines. The action bar events drive add, edit, undo, delete and save through the shared iStatus
' (0 nothing loaded, 1 viewing, 2 adding, 3 editing). Saving validates in BefSave, then runs
' ItemSave, ItemBal_Get and ListSave in that order.
Option Compare Text
Imports System.ComponentModel
Imports DevExpress.XtraGrid
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Drawing.Drawing2D

Public Class WM_frmMove
    ''' <summary>
    ''' Holds the voucher list (ListBind, ListData), the item lines (ItemData, ItemBind), TransID
    ''' and SessionID for the whole form. DataBind captures this instance's ListBind, so every bound
    ''' control, both grids and the action bar depend on it staying the same object.
    ''' </summary>
    Private Property List As New IM_clsItem
#Region "Private Function"
    Private Sub GridList()
        dgcList.Dock = DockStyle.Fill
        Dim _Grid As New JS_GridLayout
        With _Grid
            ' Grid layouts are stored per GridID; the item grid uses this key with "I" appended
            ' and the serial grid uses "CLIS", so the three layouts stay apart.
            .GridID = MenuAllow.MenuID
            .GridView = dgvList
            .GridLayout()
        End With
        With dgvList
            ' These options are set after GridLayout, so checkbox row selection is applied on top
            ' of whatever the stored layout restores.
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.ShowCheckBoxSelectorInColumnHeader = DefaultBoolean.True
            .OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect
        End With
        ' The find panel starts hidden; F7 on the list page shows it again in Me_KeyDown.
        DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
    End Sub
    'Khai báo find bar
    Private Sub FindBarLoad()

        'Find mặc định
        Dim _Find As New JS_Find
        With _Find
            ' The default search is EntryDate equal to the current date, so the first load lists
            ' only today's vouchers.
            .DataField = "EntryDate"
            .DataFunc = "="
            .DataValue = JS_Common.JS_CurrentDate
        End With
        With JS_FindBar1
            .IsLockNoneFind = True
            .FindDefaultAdd(_Find)
            ' List.TransID must already be set here, which is why Me_Load assigns it before
            ' calling FindBarLoad.
            .Except = " (G.TransID='" & List.TransID & "')"
            ' Users with a role below 7 on a menu whose iSPC is above 1 see only vouchers they
            ' created. For example, role 5 with iSPC 2 appends the CreatorID condition, while role
            ' 7 or iSPC 1 does not.
            If JS_Common.Js_UserRoles < 7 AndAlso MenuAllow.iSPC > 1 Then
                .Except &= " AND (G.CreatorID='" & JS_Common.JS_LoginID & "')"
            End If
            ' FindLoad and Find come last, after the default condition and Except are set.
            .FindLoad(MenuAllow.MenuID)
            .Find()
        End With
    End Sub
    Private Sub ComboLoad()
        'Chi nhánh
        Dim _Combo As New AD_cmbBranchList
        With _Combo
            ' The branch combo also supplies the IsEdit column, which txtMRowID_TextChanged and
            ' StatusChanged read to enable btnAutoID.
            .MenuID = MenuAllow.MenuID
            .Combo = cmbBranchID
            .IsAllow = True
            .Where = " WHERE (IsLocked=0)"
            .DataLoad()
        End With

        'Đối tượng
        Dim _ComboObject As New CL_cmbObjectList
        With _ComboObject
            .Combo = cmbObjectID
            .Where = " WHERE (((IsDepart=1) OR (IsEmployee=1)) AND (IsLocked=0))"
            .DataLoad()
        End With

        'Kho xuất
        Dim _ComboStore As New CL_cmbStoreList
        With _ComboStore
            .Combo = cmbStoreID1
            ' Both store combos use the same filter. Their BranchID column is checked in BefSave
            ' and their KindID column is passed to the warranty dialog.
            .Where = " WHERE ((S.IsLocked=0) AND (KindID IN ('4TN','6KT','5SC','7TH')))"
            .DataLoad()
        End With

        'Kho nhập
        Dim _ComboStore1 As New CL_cmbStoreList
        With _ComboStore1
            .Combo = cmbStoreID2
            .Where = " WHERE ((S.IsLocked=0) AND (KindID IN ('4TN','6KT','5SC','7TH')))"
            .DataLoad()
        End With

        ' Người giao
        Dim _Combosaleman As New AD_cmbUserList
        With _Combosaleman
            .Combo = cmbOwnerID1
            ' Both owner lists are limited to the login branch, not to the branch chosen on the
            ' voucher.
            .Where = " WHERE ((BranchID='" & JS_Common.JS_BranchID & "') AND (IsLocked=0))"
            .DataLoad()
        End With

        ' Người nhận
        Dim _Combosaleman1 As New AD_cmbUserList
        With _Combosaleman1
            .Combo = cmbOwnerID2
            .Where = " WHERE ((BranchID='" & JS_Common.JS_BranchID & "') AND (IsLocked=0))"
            .DataLoad()
        End With
    End Sub
    ''' <summary>
    ''' Binds each header control to the current row of List.ListBind with formatting on, so moving
    ''' the position refreshes them all. It runs once from Me_Load, because WinForms throws
    ''' ArgumentException if a second binding is added to the same property.
    ''' </summary>
    Private Sub DataBind()
        ' txtMRowID is bound first, so its TextChanged fires before the branch binding has
        ' refreshed; txtMRowID_TextChanged reads the branch value itself for that reason.
        txtMRowID.DataBindings.Add(New Binding("Text", List.ListBind, "MRowID", True))
        txtEntryID.DataBindings.Add(New Binding("Text", List.ListBind, "EntryID", True))
        cldEntryDate.DataBindings.Add(New Binding("DateTime", List.ListBind, "EntryDate", True))
        cmbObjectID.DataBindings.Add(New Binding("Text", List.ListBind, "ObjectID", True))
        cmbStoreID1.DataBindings.Add(New Binding("Text", List.ListBind, "StoreID1", True))
        cmbStoreID2.DataBindings.Add(New Binding("Text", List.ListBind, "StoreID2", True))
        cmbOwnerID1.DataBindings.Add(New Binding("Text", List.ListBind, "OwnerID1", True))
        cmbOwnerID2.DataBindings.Add(New Binding("Text", List.ListBind, "OwnerID2", True))
        cmbBranchID.DataBindings.Add(New Binding("Text", List.ListBind, "BranchID", True))
        txtMemo1.DataBindings.Add(New Binding("Text", List.ListBind, "Memo1", True))
        txtMemo2.DataBindings.Add(New Binding("Text", List.ListBind, "Memo2", True))
    End Sub
    Private Sub DataFind(_Where As String)
        ' Setting dgcList.DataSource raises dgvList_DataSourceChanged, which recomputes iStatus
        ' and returns to the list page.
        List.ListLoad(_Where)
        dgcList.DataSource = List.ListBind
        ' The action bar shares the same binding source, so its navigation moves the grid and the
        ' header together.
        JS_ActionBar1.DataSource = List.ListBind
        dgvList.BestFitColumns()
    End Sub
    ''' <summary>
    ''' Called from the "Bef" handlers and after an add, so the action bar always gets the current
    ''' status, voucher key, branch and date before it acts.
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
    ''' Returns True only when every check passes. With bStep 1 it checks just the six required
    ''' header combos, which btnAutoID uses before numbering. Any other value runs every check;
    ''' ClickSave and the Test menu pass Nothing, which becomes 0 for a Byte.
    ''' </summary>
    Private Function BefSave(ByVal bStep As Byte) As Boolean
        JS_Common.JS_ErrorPro.Clear()
        Dim _Bef As Boolean = False

        'Gán dữ liệu trong Entry vào database
        List.ListWrite()
        List.iSave = iStatus

        ' Or rather than OrElse makes all six validations run, so every empty combo is checked,
        ' not only the first one.
        If JS_Funs.JS_ErrorValidate(cmbObjectID, "") Or JS_Funs.JS_ErrorValidate(cmbStoreID1, "") Or JS_Funs.JS_ErrorValidate(cmbStoreID2, "") Or JS_Funs.JS_ErrorValidate(cmbOwnerID1, "") Or JS_Funs.JS_ErrorValidate(cmbOwnerID2, "") Or JS_Funs.JS_ErrorValidate(cmbBranchID, "") Then
            GoTo Error1
        End If
        If bStep = 1 Then Return True

        txtMemo2.Focus()
        ' A voucher is rejected only when both the stores and the owners match. Store K on both
        ' sides with different owners still passes. Equals is an ordinal comparison and ignores
        ' Option Compare Text.
        If cmbStoreID1.Text.Equals(cmbStoreID2.Text) AndAlso cmbOwnerID1.Text.Equals(cmbOwnerID2.Text) Then
            JS_Common.JS_ErrorPro.SetError(cmbStoreID1, "Kho xuất phải <> Kho nhập")
            JS_Common.JS_ErrorPro.SetError(cmbStoreID2, "Kho xuất phải <> Kho nhập")
            GoTo Error1
        End If

        'Chi nhánh với chi nhánh gọi mã phải trùng nhau
        If Not cmbStoreID1.GetColumnValue("BranchID").Equals(cmbBranchID.Text) Then
            JS_Common.JS_ErrorPro.SetError(cmbStoreID1, "Anh/Chị chọn mã kho không đúng.")
            GoTo Error1
        End If
        If Not cmbStoreID2.GetColumnValue("BranchID").Equals(cmbBranchID.Text) Then
            JS_Common.JS_ErrorPro.SetError(cmbStoreID2, "Anh/Chị chọn mã kho không đúng.")
            GoTo Error1
        End If

        'Kiểm tra nhập mặt hàng
        If dgvItem.RowCount <= 0 Then
            JS_ActionBar1.MsgSet = "Anh/Chị chưa nhập dữ liệu chi tiết."
            GoTo Error1
        End If
        If Not IsCheckDetail() Then GoTo Error1

        'Tự động sinh số mới khi người dùng xóa mã cũ
        If JS_Funs.JS_ErrorValidate(txtEntryID, "") Then
            Call SetAutoID()
        End If

        'Nếu mã đã tồn tại lấy số mới và thông báo
        If List.ListExists Then
            Call SetAutoID()
            If List.ListExists Then
                JS_Common.JS_ErrorPro.SetIconAlignment(txtEntryID, ErrorIconAlignment.MiddleLeft)
                JS_Common.JS_ErrorPro.SetError(txtEntryID, "Số chứng từ bị trùng.")
                GoTo Error1
            End If
        End If
        _Bef = True
' Every failed check jumps here, so the status message is shown once and False is returned.
Error1:
        If Not _Bef Then
            JS_Subs.JS_ShowStatus(Me, "ErrorSave")
        End If
        Return _Bef
    End Function
    ''' <summary>
    ''' Fetches the next voucher number for this menu, date and branch (object left blank) into
    ''' txtEntryID. ListWrite then runs so List holds the new number before BefSave tests ListExists
    ''' again.
    ''' </summary>
    Private Sub SetAutoID()
        Dim _Auto As New AD_clsTransAuto
        With _Auto
            .TransID = MenuAllow.MenuID
            .EntryDate = cldEntryDate.DateTime
            .BranchID = cmbBranchID.Text
            .ObjectID = ""
            txtEntryID.Text = .GetNextID
        End With
        List.ListWrite()
    End Sub
    Private Sub GridItem()
        dgcItem.Dock = DockStyle.Fill
        Dim _Grid As New JS_GridLayout
        With _Grid
            .GridID = MenuAllow.MenuID & "I"
            .GridView = dgvItem
            .GridLayout()
        End With
        With dgvItem
            ' Lines can be added and deleted in place. StatusChanged makes the grid read-only
            ' unless iStatus is 2 or 3.
            .OptionsBehavior.AllowAddRows = DefaultBoolean.[True]
            .OptionsBehavior.AllowDeleteRows = DefaultBoolean.[True]
            .OptionsBehavior.EditingMode = GridEditingMode.Inplace
            .OptionsBehavior.EditorShowMode = EditorShowMode.Default
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.MultiSelectMode = GridMultiSelectMode.CellSelect
            .OptionsCustomization.AllowSort = False
        End With
    End Sub
    ''' <summary>
    ''' Does nothing while IsShowed is False. Otherwise it reloads the lines for the current voucher
    ''' and rebinds the item grid.
    ''' </summary>
    Private Sub ItemLoad()
        If Not IsShowed Then Exit Sub
        List.ItemLoad()
        dgcItem.DataSource = List.ItemBind
    End Sub
    ''' <summary>
    ''' Returns False if any line breaks a rule: serial lines need a SeriNo and a quantity of
    ''' exactly 1, and every line needs a WRID. For example, a serial line with an empty SeriNo and
    ''' quantity 2 gets two cell errors plus a row error. Error columns are made visible in case the
    ''' layout hides them.
    ''' </summary>
    Private Function IsCheckDetail() As Boolean
        Dim _Return As Boolean = True
        dgvItem.ErrorReset()
        ' AcceptChanges drops deleted rows and marks the rest unchanged, so the loop never reads a
        ' deleted row, which would throw.
        List.ItemData.AcceptChanges()
        With List.ItemData
            For Each r As DataRow In List.ItemData.Rows
                With r
                    .ClearErrors()
                    If CBool(.Item("IsSeri")) Then
                        If .Item("SeriNo").Equals("") Then
                            .SetColumnError("SeriNo", "Ô (Cell) này bắt buộc nhập.")
                            dgvItem.Columns("SeriNo").Visible = True
                        End If
                        If .Item("ItemQty") <> 1 Then
                            .SetColumnError("ItemQty", "Số lượng phải = 1.")
                            dgvItem.Columns("ItemQty").Visible = True
                        End If
                    End If

                    If .Item("WRID").Equals("") Then
                        .SetColumnError("WRID", "Ô (Cell) này bắt buộc nhập.")
                        dgvItem.Columns("WRID").Visible = True
                    End If

                    If .HasErrors Then .RowError = "Dòng này có Ô (Cell) bị báo lỗi"
                End With

            Next
            ' The table's HasErrors is True when any row set an error in the loop above.
            If .HasErrors Then _Return = False
        End With
        Return _Return
    End Function
#End Region

#Region "Mặt hàng"
    Private Sub dgvItem_ShowingEditor(sender As Object, e As CancelEventArgs) Handles dgvItem.ShowingEditor
        Dim _Row As DataRow = dgvItem.GetDataRow(dgvItem.FocusedRowHandle)
        ' Lines with a non-zero iLocked cannot be edited; any other value lets the editor open.
        If _Row("iLocked") = 0 Then Exit Sub
        e.Cancel = True
    End Sub
    Private Sub dgvItem_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles dgvItem.RowCellClick
        ' Only in view status, and only on a double click on a data row. Non-blank WRID or SeriNo
        ' cells open the matching entry form.
        If Not iStatus = 1 Then Exit Sub
        If e.Clicks <= 1 Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub
        Select Case e.Column.Name
            Case "WRID"
                Dim _Row As DataRow = dgvItem.GetDataRow(e.RowHandle)
                If _Row("WRID").Equals("") Then Exit Sub
                JS_Subs.JS_ShowEntry("WR", _Row("WRID"), "")
            Case "SeriNo"
                Dim _Row As DataRow = dgvItem.GetDataRow(e.RowHandle)
                If _Row("SeriNo").Equals("") Then Exit Sub
                JS_Subs.JS_ShowEntry("IM19", _Row("SeriNo"), _Row("SeriID"))
        End Select
    End Sub
#End Region

#Region "Seri"
    Private Sub GridSeri()
        dgcSeri.Dock = DockStyle.Fill
        Dim _Grid As New JS_GridLayout
        With _Grid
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
    ''' Looks up the scanned serial with CL_spItemSeri_Scan. No match shows a status message. One
    ''' match fills a new item line and clears the box for the next scan. Several matches fill the
    ''' serial popup, and dgvSeri_RowCellClick then picks one.
    ''' </summary>
    Private Sub BarcodeScan()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spItemSeri_Scan"
            .SqlParaClear()
            .SqlParaAdd("@SeriNo", txtSeriScan.Text)

            Dim _Data As New DataTable
            _Data = .ReturnDataTable

            If _Data.Rows.Count <= 0 Then
                JS_Subs.JS_ShowStatus(Me, "Không tìm thấy Serial: " & txtSeriScan.Text)
            ElseIf _Data.Rows.Count = 1 Then
                ' Inside With, ItemNew is evaluated once, so all six fields go to the same line.
                ' SeriSelected copies the same six columns and must stay in step with this list.
                With List.ItemNew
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
    ''' Fills a new item line from the serial row the user picked in the popup. The field list
    ''' matches the one-match branch of BarcodeScan.
    ''' </summary>
    Private Sub SeriSelected(ByVal _RowHandle As Integer)
        Dim _Row As DataRow = dgvSeri.GetDataRow(_RowHandle)
        With List.ItemNew
            .Item("ItemID") = _Row.Item("ItemID")
            .Item("ItemName") = _Row.Item("ItemName")
            .Item("UMName") = _Row.Item("UMName")
            .Item("IsSeri") = _Row.Item("IsSeri")
            .Item("SeriID") = _Row.Item("SeriID")
            .Item("SeriNo") = _Row.Item("SeriNo")
        End With
    End Sub
    Private Sub txtSeriScan_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSeriScan.KeyDown
        ' Me_Load turns off EnterMoveNextControl, so Enter stays in the box and triggers the scan.
        If e.KeyCode = Keys.Enter Then BarcodeScan()
    End Sub
    Private Sub dgvSeri_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles dgvSeri.RowCellClick
        ' Header rows and single clicks are ignored. A double click on a row picks it, closes the
        ' popup and readies the box for the next scan.
        If e.RowHandle < 0 Then Exit Sub
        If e.Clicks <= 1 Then Exit Sub
        SeriSelected(e.RowHandle)
        flpSeri.HidePopup()
        txtSeriScan.Text = ""
        txtSeriScan.Focus()
    End Sub
#End Region

#Region "Sự kiện trên form"
    ''' <summary>
    ''' When another form has passed an EntryID through MenuAllow.ParaFR, the default find is
    ''' replaced with an EntryID Like search and run. The value is then cleared so later activations
    ''' don't repeat it.
    ''' </summary>
    Private Sub Me_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If MenuAllow.ParaFR.EntryID.Equals("") Then Exit Sub
        ' While adding or editing, the request is skipped and kept, so it runs on a later
        ' activation instead of replacing the voucher being edited.
        If iStatus > 1 Then Exit Sub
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
    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Danh sách
        Dim iCount1 As Integer = tabControl1.TabPages.Count - 1
        ' Each tab control selects every page from last to first, so each page has been selected
        ' once and the control ends on its first page.
        For i As Integer = iCount1 To 0 Step -1
            tabControl1.SelectedTabPageIndex = i
        Next

        'Kho xuất kho nhập
        Dim iCount2 As Integer = tabControl2.TabPages.Count - 1
        For i As Integer = iCount2 To 0 Step -1
            tabControl2.SelectedTabPageIndex = i
        Next

        ' Mặt hàng
        Dim iCount3 As Integer = tabControl3.TabPages.Count - 1
        For i As Integer = iCount3 To 0 Step -1
            tabControl3.SelectedTabPageIndex = i
        Next

    End Sub
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' TransID is set first because FindBarLoad uses it. The grids and combos are set up before
        ' DataBind attaches the header bindings.
        List.TransID = MenuAllow.MenuID
        GridList()
        GridItem()
        GridSeri()
        ComboLoad()
        FindBarLoad()
        DataBind()

        ' A zero width hides the row key but keeps it bound, so its TextChanged still signals
        ' navigation.
        txtMRowID.Width = 0
        txtSeriScan.EnterMoveNextControl = False
        ' Adds a menu item tagged "Test", handled in JS_ActionBar1_MenuClick, which validates
        ' without saving.
        JS_ActionBar1.MenuItemAdd("btnSave", "mnutest", "Kiểm tra trước khi lưu", "Test", My.Resources.Apply_16x16)
    End Sub
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            ' F8 jumps into the item grid. F7 opens the find panel on the list page and goes to
            ' the serial scan box elsewhere.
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
#End Region

#Region "Sự kiện trên thanh dữ liệu"
#Region "Thanh master"
    ''' <summary>
    ''' Fires whenever navigation changes the current voucher. It is ignored while adding or
    ''' editing, and while the list page is showing, where the tab change reloads the lines on
    ''' entering the entry page.
    ''' </summary>
    Private Sub txtMRowID_TextChanged(sender As Object, e As EventArgs) Handles txtMRowID.TextChanged
        If iStatus > 1 Then Exit Sub
        If Not tabControl1.SelectedTabPage Is pageEntry Then Exit Sub
        ' The number button is enabled only while viewing a saved voucher of a branch whose IsEdit
        ' allows it. MRowID's binding is pushed before the branch's, so the branch is read in first.
        cmbBranchID.DataBindings("Text").ReadValue()
        btnAutoID.Enabled = iStatus = 1 AndAlso CBool(cmbBranchID.GetColumnValue("IsEdit"))

        'Mặt hàng
        ItemLoad()
    End Sub
    Private Sub txtMemo2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMemo2.KeyDown
        Select Case e.KeyCode
            ' Enter or Tab on the last memo field moves straight into the item grid.
            Case Keys.Return, Keys.Tab
                dgvItem.IsEnterFocus = True
                dgcItem.SetFocus()
        End Select
    End Sub
#End Region

#End Region

#Region "Sự kiện trên danh sách, chứng từ"
    'Sự kiện thay đổi tab (trang) thấy
    Private Sub tabControl1_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tabControl1.SelectedPageChanged
        ' The list filter stays on only while not adding or editing. Opening the entry page
        ' reloads the lines unless a voucher is being added or edited.
        Select Case tabControl1.SelectedTabPage.Name
            Case pageList.Name
                dgvList.ActiveFilterEnabled = (iStatus <= 1)
            Case pageEntry.Name
                dgvList.ActiveFilterEnabled = False
                If iStatus > 1 Then Exit Sub

                'Mặt hàng 
                ItemLoad()

        End Select
    End Sub
    'Sự kiện thay đổi nguồn dữ liệu
    Private Sub dgvList_DataSourceChanged(sender As Object, e As EventArgs) Handles dgvList.DataSourceChanged
        ' Each new data source resets the status to 1 when vouchers were found and 0 otherwise,
        ' and shows the list.
        iStatus = IIf(List.ListCount() > 0, 1, 0)
        tabControl1.SelectedTabPage = pageList
    End Sub
    Private Sub dgvList_DoubleClick(sender As Object, e As EventArgs) Handles dgvList.DoubleClick
        tabControl1.SelectedTabPage = pageEntry
    End Sub
    Private Sub dgvItem_MenuClick(sender As Object, e As EventArgs) Handles dgvItem.MenuClick

        ' The sender is late-bound. The "WWP" item opens pictures for the focused line's WRowID
        ' through a clone of MenuAllow, so the form's own ParaFR is not set.
        Select Case (sender.Tag)
            Case "WWP"
                If sender.RowIndex < 0 Then Exit Sub
                Dim _MenuAllow As JS_MenuAllow = MenuAllow.Clone
                Dim _Row As DataRow = dgvItem.GetDataRow(sender.RowIndex)
                _MenuAllow.ParaFR.EntryID = _Row("WRowID")
                Call JS_Subs.WM_ShowPicture(_MenuAllow)
        End Select
    End Sub
#End Region

#Region "Sự kiện trên tìm kiếm"
    Private Sub JS_FindBar1_FindClick(ByVal Sender As Object, ByVal e As EventArgs) Handles JS_FindBar1.FindClick
        DataFind(JS_FindBar1.Where)
    End Sub
#End Region

#Region "Sựu kiện tự động thay đổi/load lên lưới"
    ''' <summary>
    ''' The object name box follows the ObjectName column of the selected object.
    ''' </summary>
    Private Sub cmbObjectID_TextChanged(sender As Object, e As EventArgs) Handles cmbObjectID.TextChanged
        txtObjectName.Text = cmbObjectID.GetColumnValue("ObjectName")
    End Sub
#End Region

#Region "Sự kiện trên thanh Footer"
    Private Sub btnAutoID_Click(sender As Object, e As EventArgs) Handles btnAutoID.Click
        ' For a saved voucher, the change-key dialog renames it and writes back the new number on
        ' OK. Otherwise the header's required fields are checked with BefSave(1) before a new
        ' number is fetched.
        If iStatus = 1 Then
            Dim _Frm As New AD_frmChangeKey
            With _Frm
                .MenuID = MenuAllow.MenuID
                .MenuName = Text
                .MRowID = txtMRowID.Text
                .EntryID1 = txtEntryID.Text
                .IsCL = False
                .MaxLen = txtEntryID.Properties.MaxLength
                If _Frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    txtEntryID.Text = _Frm.EntryID2
                End If
            End With
        Else
            If Not BefSave(1) Then Exit Sub
            SetAutoID()
        End If
    End Sub
    Private Sub CustomButtonClick(sender As Object, e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles grbList.CustomButtonClick
        ' The status and log popups work only in view status. Each button toggles its popup and
        ' loads data only when opening.
        If Not iStatus = 1 Then Exit Sub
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
    End Sub
    Private Sub CustomHeaderButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraTab.ViewInfo.CustomHeaderButtonEventArgs) Handles tabControl2.CustomHeaderButtonClick
        ' The "ADV" header button opens the default-value dialog for this transaction type.
        If CType(e.Button, DevExpress.XtraEditors.Controls.EditorButton).Tag.Equals("ADV") Then
            Dim _Frm As New AD_frmDefaultValue
            With _Frm
                .MenuAllow = MenuAllow.Clone
                .TransID = MenuAllow.MenuID
                .ShowDialog()
            End With
        End If
    End Sub
    Private Sub ToolsCustomHeaderButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraTab.ViewInfo.CustomHeaderButtonEventArgs) Handles tabControl3.CustomHeaderButtonClick
        ' Works only while adding. Both stores must be filled, and a new SessionID ties the
        ' warranty dialog's picks to List. On OK, ItemWM adds them according to IsAppend and the
        ' item grid is rebound.
        If Not iStatus = 2 Then Exit Sub
        Select Case CType(e.Button, DevExpress.XtraEditors.Controls.EditorButton).Tag()
            Case "Item"
                If JS_Funs.JS_ErrorValidate(cmbStoreID1, "") Or JS_Funs.JS_ErrorValidate(cmbStoreID2, "") Then Exit Sub
                List.SessionID = JS_Funs.JS_NewID

                Dim _Frm As WM_frmWarranty
                _Frm = New WM_frmWarranty
                With _Frm
                    .SessionID = List.SessionID
                    .MenuAllow = MenuAllow.Clone
                    .StoreID = cmbStoreID1.Text
                    .OwnerID = cmbOwnerID1.Text
                    .SKindID1 = cmbStoreID1.GetColumnValue("KindID")
                    .SKindID2 = cmbStoreID2.GetColumnValue("KindID")
                    If .ShowDialog(Me) = DialogResult.OK Then
                        List.ItemWM(.IsAppend)
                        dgcItem.DataSource = List.ItemBind
                    End If
                End With
        End Select
    End Sub
    Private Sub JS_ActionBar1_ClickAdd(ByVal Sender As Object, ByVal e As EventArgs) Handles JS_ActionBar1.ClickAdd
        dgvList.ActiveFilterEnabled = False
        ' Status 2 is set before ListAdd, so the TextChanged raised by the new row exits early;
        ' ItemLoad is then called directly.
        iStatus = 2
        List.ListAdd()
        ItemLoad()
        SetActionBar()
    End Sub
    ''' <summary>
    ''' The Tag is the signal between the Bef and main handlers. If ItemBal_Del returns False,
    ''' "Deny" is set and ClickDel stops.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickDelBef(ByVal sender As Object, ByVal e As EventArgs) Handles JS_ActionBar1.ClickDelBef
        SetActionBar()
        If sender.Tag.Equals("Deny") Then Exit Sub
        If List.ItemBal_Del() Then Exit Sub
        sender.Tag = "Deny"
    End Sub
    Private Sub JS_ActionBar1_ClickDel(ByVal sender As Object, ByVal e As EventArgs) Handles JS_ActionBar1.ClickDel
        If sender.Tag.Equals("Deny") Then Exit Sub
        If Not List.ListDel Then Exit Sub
        ' Removing through the binding source marks the row deleted. AcceptChanges then drops it
        ' from ListData, so it is not left pending.
        List.ListBind.RemoveAt(List.ListBind.Position)
        List.ListData.AcceptChanges()
        iStatus = IIf(List.ListCount > 0, 1, 0)
        ' With vouchers left, the position change refreshes MRowID and its TextChanged reloads the
        ' lines. With none left, ItemLoad is called directly.
        If iStatus = 0 Then
            ItemLoad()
        End If
    End Sub
    Private Sub JS_ActionBar1_ClickEditBef(ByVal sender As Object, ByVal e As EventArgs) Handles JS_ActionBar1.ClickEditBef
        SetActionBar()
    End Sub
    Private Sub JS_ActionBar1_ClickEdit(ByVal sender As Object, ByVal e As EventArgs) Handles JS_ActionBar1.ClickEdit
        If sender.Tag.Equals("Deny") Then Exit Sub
        List.ListEdit()
        ItemLoad()
        ' The lines are reloaded before the status becomes 3, because txtMRowID_TextChanged
        ' ignores changes while iStatus is above 1.
        iStatus = 3
    End Sub
    Private Sub JS_ActionBar1_ClickPrint(ByVal Sender As Object, ByVal e As EventArgs) Handles JS_ActionBar1.ClickPrint
        List.ListPrint()
    End Sub
    Private Sub JS_ActionBar1_ClickSaveBef(ByVal sender As Object, ByVal e As EventArgs) Handles JS_ActionBar1.ClickSaveBef
        SetActionBar()
    End Sub
    Private Sub JS_ActionBar1_ClickSave(ByVal Sender As Object, ByVal e As EventArgs) Handles JS_ActionBar1.ClickSave
        ' Nothing passed as a Byte is 0, so every check runs. Each step below must succeed before
        ' the next; any False leaves the status unchanged so the user can retry.
        If Not BefSave(Nothing) Then Exit Sub
        With List
            .SessionID = JS_Funs.JS_NewID
            If Not .ItemSave() Then Exit Sub
            If Not .ItemBal_Get() Then Exit Sub
            If List.ListSave Then
                iStatus = 1
                ItemLoad()
            End If
        End With
    End Sub
    Private Sub JS_ActionBar1_ClickUndo(ByVal Sender As Object, ByVal e As EventArgs) Handles JS_ActionBar1.ClickUndo
        ' An unsaved new voucher is removed, while an edit is rolled back with RejectChanges. Both
        ' return to view status, or 0 when no voucher remains.
        Select Case iStatus
            Case 2
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges()
                iStatus = IIf(List.ListCount > 0, 1, 0)
            Case 3
                List.ListData.RejectChanges()
                iStatus = 1
        End Select
        ' If the position is already the old one, no navigation fires TextChanged, so the lines
        ' are reloaded directly. Otherwise restoring the position reloads them.
        If List.ListBind.Position = JS_ActionBar1.PositionOld Then
            ItemLoad()
        Else
            List.ListBind.Position = JS_ActionBar1.PositionOld
        End If
    End Sub
    ''' <summary>
    ''' Re-applies the UI for the new status. The item grid is editable only in status 2 and 3, and
    ''' its filter and sort are cleared so every line shows.
    ''' </summary>
    Private Sub JS_ActionBar1_StatusChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles JS_ActionBar1.StatusChanged
        JS_Common.JS_ErrorPro.Clear()
        btnAutoID.Enabled = False
        dgcList.Enabled = CanClose
        dgvList.ActiveFilterEnabled = (iStatus = 1)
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
                ' In view status, renumbering depends on the branch's IsEdit column. Adding always
                ' allows it, and the voucher number box is locked while adding or editing.
                btnAutoID.Enabled = cmbBranchID.GetColumnValue("IsEdit")
            Case 2
                tabControl1.SelectedTabPage = pageEntry
                btnAutoID.Enabled = True
                txtEntryID.Enabled = False
                cmbBranchID.Focus()
            Case 3
                tabControl1.SelectedTabPage = pageEntry
                txtEntryID.Enabled = False
                cmbBranchID.Focus()
        End Select
    End Sub
    Private Sub JS_ActionBar1_MenuClick(ByVal Sender As Object, ByVal e As EventArgs) Handles JS_ActionBar1.MenuClick
        Select Case sender.Tag
            Case "Test"
                ' "Test" runs the full pre-save checks and marks errors without saving anything.
                If Not BefSave(Nothing) Then Exit Sub
                IsCheckDetail()
        End Select
    End Sub

#End Region

    Private Sub dgvList_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles dgvList.CustomDrawCell
        If e.Column Is Nothing Then Exit Sub
        ' Only data rows are drawn specially. A voucher whose iClosed is above 0 gets a grey
        ' EntryID cell.
        If e.RowHandle < 0 Then Exit Sub
        Select Case e.Column.Name
            Case "EntryID"
                Dim _Row As DataRow
                _Row = dgvList.GetDataRow(e.RowHandle)
                If _Row.Item("iClosed") > 0 Then
                    e.Appearance.BackColor = System.Drawing.Color.Gray
                    e.Appearance.BackColor2 = System.Drawing.Color.Gray
                End If
        End Select
    End Sub
End Class
