' Drives a master-detail entry screen: a list grid of header rows on one tab, and on the entry tab
' the header fields bound to List.ListBind plus a detail grid bound to List.ItemBind. The find
' bar's FindClick passes its Where text to DataFind, and the new list source then resets iStatus
' through dgvList_DataSourceChanged. The integer iStatus is shared state across handlers: 0 means
' no rows, 1 browsing, 2 adding and 3 editing, and many handlers exit early depending on it. The
' action bar's ...Bef events refresh its Info through SetActionBar, and saving runs BefSave, then
' ItemSave, ItemBal_Get and ListSave in that order. Option Compare Text makes "=" and Select Case
' string tests case-insensitive, while the many .Equals calls stay case-sensitive.
Option Compare Text

Public Class WM_frmReturn
    ''' <summary>
    ''' Holds every table and binding source the form uses; its TransID is set in ComboLoad and read
    ''' by FindBarLoad, so Me_Load must call ComboLoad first.
    ''' </summary>
    Private Property List As New WM_clsReturn

#Region "Biến và thủ tục/hàm chung"
    ''' <summary>
    ''' Restores the list grid's saved layout keyed by MenuID and turns on checkbox row selection,
    ''' including the select-all box in the header.
    ''' </summary>
    Private Sub GridList()
        dgcList.Dock = DockStyle.Fill

        Dim GridLO As New JS_GridLayout
        With GridLO
            .GridID = MenuAllow.MenuID
            .GridView = dgvList
            .GridLayout()
        End With

        With dgvList
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.ShowCheckBoxSelectorInColumnHeader = DevExpress.Utils.DefaultBoolean.True
            .OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        End With

        ' The find panel starts auto-hidden; pressing F7 on the list tab brings it out again.
        DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
    End Sub
    ''' <summary>
    ''' The default criterion is EntryDate equal to the current date, so the first search on opening
    ''' lists only today's entries.
    ''' </summary>
    Private Sub FindBarLoad()
        Dim iFind As New JS_Find
        With iFind
            'Thời gian từ ... đến
            .DataField = "EntryDate" : .DataFunc = "=" : .DataValue = JS_CurrentDate
        End With

        With JS_FindBar1
            .IsLockNoneFind = True
            .FindDefaultAdd(iFind)
            ' Except restricts every search to this TransID. For a user with role below 7 on a
            ' menu whose iSPC is above 1, the creator filter is appended, e.g. " (G.TransID='X')
            ' AND (G.CreatorID='login')".
            .Except = " (G.TransID='" & List.TransID & "')"
            If Js_UserRoles < 7 AndAlso MenuAllow.iSPC > 1 Then .Except = .Except & " AND (G.CreatorID='" & JS_LoginID & "')"
            .FindLoad(MenuAllow.MenuID)
            ' Find raises FindClick, which passes the built Where clause to DataFind.
            .Find()
        End With
    End Sub
    Private Sub ComboLoad()
        ' Must run before FindBarLoad, which builds its Except clause from this value.
        List.TransID = MenuAllow.MenuID

        Dim Bra As New AD_cmbBranchList
        With Bra
            .MenuID = MenuAllow.MenuID
            .Combo = cmbBranchID
            .IsAllow = True
            .Where = " WHERE (IsLocked=0)"
            .DataLoad()
        End With

        Dim Sys1 As New AD_cmbSysList
        With Sys1
            .Combo = cmbKindID
            .FilterID = "WR"
            .DataLoad()
        End With

        Dim Sto As New CL_cmbStoreList
        With Sto
            .IsAllow = True
            .Combo = cmbStoreID
            ' The store combo only offers unlocked stores whose KindID is '7TH'; BefSave later
            ' also requires the chosen store's BranchID to match the branch combo.
            .Where = " WHERE ((S.IsLocked=0) AND (S.KindID='7TH'))"
            .DataLoad()
        End With

        Dim Us As New AD_cmbUserList
        With Us
            .Combo = cmbOwnerID
            ' Owners are limited to unlocked users of the logged-in user's branch, not of the
            ' branch picked in cmbBranchID.
            .Where = " WHERE ((BranchID='" & JS_BranchID & "') AND (IsLocked=0))"
            .DataLoad()
        End With
    End Sub
    ''' <summary>
    ''' Binds each header control to the current row of List.ListBind, so moving the list position
    ''' refreshes them all; txtMRowID and txtWRMRowID are bound here but given zero width in
    ''' Me_Load.
    ''' </summary>
    Private Sub DataBind()
        txtMRowID.DataBindings.Add("Text", List.ListBind, "MRowID", True)
        txtEntryID.DataBindings.Add("Text", List.ListBind, "EntryID", True)
        cldEntryDate.DataBindings.Add("DateTime", List.ListBind, "EntryDate", True)
        txtWRMRowID.DataBindings.Add("Text", List.ListBind, "WRMRowID", True)
        txtWRID.DataBindings.Add("Text", List.ListBind, "WRID", True)
        txtObjectID.DataBindings.Add("Text", List.ListBind, "ObjectID", True)
        txtObjectName.DataBindings.Add("Text", List.ListBind, "ObjectName", True)
        cmbBranchID.DataBindings.Add("Text", List.ListBind, "BranchID", True)
        cmbKindID.DataBindings.Add("Text", List.ListBind, "KindID", True)
        cmbStoreID.DataBindings.Add("Text", List.ListBind, "StoreID", True)
        cmbOwnerID.DataBindings.Add("Text", List.ListBind, "OwnerID", True)
        txtContact.DataBindings.Add("Text", List.ListBind, "Contact", True)
        txtMobile.DataBindings.Add("Text", List.ListBind, "Mobile", True)
        txtMemo1.DataBindings.Add("Text", List.ListBind, "Memo1", True)
        txtMemo2.DataBindings.Add("Text", List.ListBind, "Memo2", True)
    End Sub

    ''' <summary>
    ''' Assigning the grid's DataSource raises dgvList_DataSourceChanged, which sets iStatus to 0 or
    ''' 1 and switches back to the list tab.
    ''' </summary>
    Private Sub DataFind(ByVal _Where As String)
        List.ListLoad(_Where)
        dgcList.DataSource = List.ListBind
        JS_ActionBar1.DataSource = List.ListBind
        dgvList.BestFitColumns()
    End Sub

    ''' <summary>
    ''' Switches to the entry tab and hands the bar the current mode, TransID, MRowID, branch and
    ''' date before ActionBarGet, so the bar decides on up-to-date header values.
    ''' </summary>
    Private Sub SetActionBar()
        tabControl1.SelectedTabPage = pageEntry
        With JS_ActionBar1
            .IsAllow = True
            '_______________________________
            .Info.iSave = iStatus
            .Info.TransID = MenuAllow.MenuID
            .Info.MRowID = txtMRowID.Text
            .Info.BranchID = cmbBranchID.Text
            .Info.EntryDate = cldEntryDate.DateTime
            .ActionBarGet()
        End With
    End Sub

    ''' <summary>
    ''' With bStep = 1 it only checks that store, owner and branch are filled and returns True;
    ''' btnAutoID uses this before numbering. With bStep = 0 it also checks store/branch agreement,
    ''' that details exist, the detail rules and entry number uniqueness.
    ''' </summary>
    Private Function BefSave(ByVal bStep As Byte) As Boolean
        JS_ErrorPro.Clear()
        BefSave = False
        ' Pushes the edited control values into the bound row before anything is validated or
        ' checked for existence.
        List.ListWrite()
        List.iSave = iStatus

        Dim iError1 As Boolean
        ' Or, not OrElse, so all three validators run and each combo gets its own error mark in
        ' one pass.
        iError1 = JS_ErrorValidate(cmbStoreID, "") Or JS_ErrorValidate(cmbOwnerID, "") Or JS_ErrorValidate(cmbBranchID, "")
        If iError1 = False Then
            If bStep = 1 Then
                Return True
            End If

            txtMemo2.Focus()
            ' Rejects a store whose BranchID column differs from the branch typed in cmbBranchID.
            If Not cmbStoreID.GetColumnValue("BranchID").Equals(cmbBranchID.Text) Then
                JS_ErrorPro.SetError(cmbStoreID, "Anh/Chị chọn mã kho không đúng.")
            ElseIf Not dgvItem.RowCount > 0 Then
                JS_ActionBar1.MsgSet = "Anh/Chị chưa nhập dữ liệu chi tiết."
            ElseIf IsCheckDetail() = True Then
                ' An empty entry number is generated automatically. If the number already exists,
                ' one fresh number is tried; only a second collision is reported as a duplicate.
                If JS_ErrorValidate(txtEntryID, "") = True Then Call SetAutoID()
                Dim IsDuplicate As Boolean = False
                If List.ListExists() = True Then
                    Call SetAutoID()
                    If List.ListExists() = True Then
                        JS_ErrorPro.SetIconAlignment(txtEntryID, ErrorIconAlignment.MiddleLeft)
                        JS_ErrorPro.SetError(txtEntryID, "Số chứng từ bị trùng.")
                        IsDuplicate = True
                    End If
                End If

                If IsDuplicate = False Then BefSave = True
            End If
        End If

        ' Any failure, including a failed detail check, shows the ErrorSave status on the form.
        If BefSave = False Then JS_ShowStatus(Me, "ErrorSave")
    End Function

    ''' <summary>
    ''' Asks AD_clsTransAuto for the next number for this menu, date and branch with an empty
    ''' ObjectID, then writes it back into the row so ListExists checks the new value.
    ''' </summary>
    Private Sub SetAutoID()
        Dim AID As New AD_clsTransAuto
        With AID
            .TransID = MenuAllow.MenuID
            .EntryDate = cldEntryDate.DateTime
            .BranchID = cmbBranchID.Text
            .ObjectID = ""
            txtEntryID.Text = .GetNextID()
        End With
        List.ListWrite()
    End Sub
#End Region

#Region "Zalo"
    ''' <summary>
    ''' Reads Mobile and Contact from the current header row for the dialog. After a Yes answer it
    ''' sends once per detail row, with header ObjectID and EntryID plus that row's SeriNo and
    ''' WRowID. Three detail rows mean three sends and up to three alerts.
    ''' </summary>
    Private Sub ZaloSend()
        Dim _Zalo As New AD_clsZaloLormenix
        Dim iZalo As New AD_frmZaloLormenix
        Dim iPosition As DataRow = List.ListPosition()

        With _Zalo.Para
            .TransID = "WT"
            .EntryText = iPosition("Mobile")
            .ObjectID = iPosition("Contact")
        End With

        iZalo.ZaloLormenix = _Zalo
        If iZalo.ShowDialog(Me) = DialogResult.Yes Then
            For Each iRow As DataRow In List.ItemData.Rows
                With _Zalo.Para
                    .ObjCateID = iPosition("ObjectID") : .EntryID = iPosition("EntryID")
                    .SeriNo = iRow("SeriNo") : .MRowID = iRow("WRowID")
                End With
                If _Zalo.ZaloSend() = True Then
                    JS_ShowAlert(Me, "Đã gửi tin Zalo.", "Thông báo . . .")
                End If
            Next
        End If
    End Sub
#End Region

#Region "dgcItem nhập nhiều dòng chi tiết"
    ''' <summary>
    ''' The detail layout is saved under MenuID plus "I", separate from the list grid's layout.
    ''' </summary>
    Private Sub GridItem()
        dgcItem.Dock = DockStyle.Fill

        Dim GridLO As New JS_GridLayout
        With GridLO
            .GridID = MenuAllow.MenuID & "I"
            .GridView = dgvItem
            .GridLayout()
        End With

        With dgvItem
            ' Rows cannot be added in the grid itself; details arrive through BarcodeScan or
            ' ItemLoad, though rows may be deleted.
            .OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.False
            .OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.True
            .OptionsBehavior.EditingMode = DevExpress.XtraGrid.Views.Grid.GridEditingMode.Inplace
            .OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.Default
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
            .OptionsCustomization.AllowSort = False
        End With

        Dim ColSta As JS_ComboX = TryCast(dgvItem.Columns("WStatus").ColumnEdit, JS_ComboX)
        Dim Sta As New AD_cmbSysList
        With Sta
            ' Fills the WStatus column's dropdown from the "WT" list and then removes code "00"
            ' from it.
            .ComboX = ColSta : .FilterID = "WT" : .DataLoad()
            .RowRemove("00")
        End With

        Dim ColItM As JS_ComboX = TryCast(dgvItem.Columns("ItemID").ColumnEdit, JS_ComboX)
        Dim Itm As New CL_cmbItemList
        With Itm
            ' The ItemID dropdown only offers unlocked items whose category KindID is '1HH'.
            .ComboX = ColItM : .Where = " WHERE ((I.IsLocked=0) AND (C.KindID='1HH'))" : .DataLoad()
        End With
    End Sub
    Private Sub ItemLoad()
        ' Does nothing until the form has been shown, so binding events raised during Me_Load do
        ' not load details early.
        If IsShowed = False Then Exit Sub
        List.ItemLoad()
        dgcItem.DataSource = List.ItemBind
        dgvItem.BestFitColumns()
    End Sub
    ''' <summary>
    ''' Starts as True and returns False only if any row ends with a column error. Each row's old
    ''' errors are cleared and rebuilt, every column that gets an error is made visible, and WStatus
    ''' is derived from the serial fields and quantity.
    ''' </summary>
    Private Function IsCheckDetail() As Boolean
        IsCheckDetail = True
        dgvItem.ErrorReset()
        With List.ItemData
            .AcceptChanges()
            With List.ItemData
                For Each R1 As DataRow In List.ItemData.Rows
                    With R1
                        .ClearErrors()
                        ' This emptiness test runs before the WStatus derivation below, so it sees
                        ' the value the row held before this pass.
                        If .Item("WStatus").Equals("") Then
                            .SetColumnError("WStatus", "Ô (Cell) này bắt buộc nhập.")
                            dgvItem.Columns("WStatus").Visible = True
                        End If

                        If .Item("ItemID").Equals("") Then
                            .SetColumnError("ItemID", "Ô (Cell) này bắt buộc nhập.")
                            dgvItem.Columns("ItemID").Visible = True
                        End If

                        ' Serial-tracked items need a SeriNo; JS_IsNull lets a null SeriNo count
                        ' as empty.
                        If CBool(.Item("IsSeri")) Then
                            If JS_IsNull(.Item("SeriNo"), "").Equals("") Then
                                .SetColumnError("SeriNo", "Ô (Cell) này bắt buộc nhập.")
                                dgvItem.Columns("SeriNo").Visible = True
                            End If
                        End If

                        ' The three rules run in order and a later match overwrites an earlier
                        ' one. With SeriID equal to SeriIDR, SeriNo "A1" and ItemQty 0, the first
                        ' rule gives "1T" and the third changes it to "3H". With different serials
                        ' and ItemQty 1 the result is "2D".
                        If .Item("SeriID").Equals(.Item("SeriIDR")) AndAlso Not .Item("SeriNo").Equals("ZZZ") Then .Item("WStatus") = "1T" 'Trả đúng
                        If Not .Item("SeriID").Equals(.Item("SeriIDR")) AndAlso .Item("ItemQty") > 0 Then .Item("WStatus") = "2D" 'Đổi khác
                        If .Item("SeriID").Equals(.Item("SeriIDR")) AndAlso .Item("ItemQty") = 0 Then .Item("WStatus") = "3H" 'Hoàn thu

                        If .Item("RepairID").Equals("3RPR2") AndAlso .Item("WStatus").Equals("1T") Then .SetColumnError("RepairName", "Hàng Can't repair không được trả đúng.")
                        If .Item("WStatus").Equals("1T") AndAlso .Item("ReturnAmt") > 0 Then
                            .SetColumnError("ReturnAmt", "Hàng trả đúng hàng thì không hoàn tiền.")
                            dgvItem.Columns("ReturnAmt").Visible = True
                        End If
                        ' RebateAmt is only allowed when the header kind is "1BH"; any other kind
                        ' with a positive rebate is flagged.
                        If Not cmbKindID.Text.Equals("1BH") Then
                            If .Item("RebateAmt") > 0 Then
                                .SetColumnError("RebateAmt", "Hàng SC/HT không có tiền chương trình.")
                                dgvItem.Columns("RebateAmt").Visible = True
                            End If
                        End If

                        If .Item("ItemQty") > 1 Then
                            .SetColumnError("ItemQty", "Số lượng phải <= 1.")
                            dgvItem.Columns("ItemQty").Visible = True
                        End If
                        ' A row with a positive ReturnAmt must have ItemQty 0. For example,
                        ' ItemQty 1 with ReturnAmt 50 is flagged here, and if WStatus is "1T" it
                        ' is also flagged at ReturnAmt.
                        If .Item("ItemQty") > 0 AndAlso .Item("ReturnAmt") > 0 Then
                            .SetColumnError("ItemQty", "Hàng hoàn tiền (mua lại) thì số lượng phải = 0")
                            dgvItem.Columns("ItemQty").Visible = True
                        End If

                        ' RowError makes the grid mark the whole row as well as the individual
                        ' cells.
                        If .HasErrors Then .RowError = "Dòng này có Ô (Cell) bị báo lỗi"
                    End With
                Next
                ' HasErrors here is the table's flag, so one bad row fails the whole check.
                If .HasErrors Then Return False
            End With
        End With
    End Function

    Private Sub dgvItem_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles dgvItem.CellValueChanged
        ' Only reacts while adding or editing, so values loaded in browse mode do not trigger the
        ' lookups.
        If iStatus <= 1 Then Exit Sub

        Dim dRow As DataRow = dgvItem.GetDataRow(e.RowHandle)

        Select Case e.Column.Name
            Case "ItemID"
                Dim ColItem As JS_ComboX = TryCast(dgvItem.Columns(e.Column.Name).ColumnEdit, JS_ComboX)
                If ColItem Is Nothing Then Exit Sub

                Dim KeyValue As String = dgvItem.GetRowCellValue(e.RowHandle, e.Column.Name)
                ' Looks up the chosen ItemID in the dropdown's data source and copies its name,
                ' unit and IsSeri flag into the row.
                Dim iRow As Object = ColItem.GetDataSourceRowByKeyValue(KeyValue)
                If iRow Is Nothing Then Exit Sub

                Select Case e.Column.Name
                    Case "ItemID"
                        With dRow
                            .Item("ItemName") = iRow.Item("ItemName")
                            .Item("UMName") = iRow.Item("UMName")
                            .Item("IsSeri") = iRow.Item("IsSeri")
                            ' Both assignments belong to the single-line If, so a serial picked
                            ' for the previous item is cleared together with its number.
                            If Not .Item("SeriID").Equals("") Then .Item("SeriID") = "" : .Item("SeriNo") = ""
                        End With
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' The SeriNo cell button opens a single-selection picker filtered by the row's item, the
    ''' header store and owner and the current SessionID. The first picked row overwrites the item
    ''' and serial fields, and focus moves to ItemQty.
    ''' </summary>
    Private Sub dgvItem_ButtonEditClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles dgvItem.ButtonEditClick
        Dim dRow As DataRow = dgvItem.GetDataRow(dgvItem.FocusedRowHandle)
        If dRow Is Nothing Then Exit Sub

        If dgvItem.FocusedColumn.Name.Equals("SeriNo") Then
            Dim ItemID As String = dRow.Item("ItemID")
            If ItemID.Equals("") Then Exit Sub

            Dim ifrm As New IM_frmViewInst
            With ifrm
                .IsMultiSelect = False : .IsTempSelect = False
                .ItemID = ItemID
                .StoreID = cmbStoreID.Text : .OwnerID = cmbOwnerID.Text
                .SessionID = List.SessionID
                .MenuAllow = MenuAllow.Clone

                If .ShowDialog(Me) = DialogResult.OK Then
                    If ifrm.SelectedRows Is Nothing Then Exit Sub
                    If ifrm.SelectedRows.Count <= 0 Then Exit Sub

                    dRow.Item("ItemID") = ifrm.SelectedRows(0).Item("ItemID")
                    dRow.Item("ItemName") = ifrm.SelectedRows(0).Item("ItemName")
                    dRow.Item("SeriID") = ifrm.SelectedRows(0).Item("SeriID")
                    dRow.Item("SeriNo") = ifrm.SelectedRows(0).Item("SeriNo")

                    dgvItem.FocusedColumn = dgvItem.Columns("ItemQty")
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' In browse mode only, a double-click on ItemID or SeriNo opens entry "IM19" for
    ''' SeriNo/SeriID, and on SeriNoR for SeriNoR/SeriIDR. Rows with an empty serial are ignored.
    ''' </summary>
    Private Sub dgvItem_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgvItem.RowCellClick
        If iStatus <> 1 Then Exit Sub
        If e.Clicks <= 1 Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub

        Select Case e.Column.Name
            Case "ItemID", "SeriNo"
                Dim dRow As DataRow = dgvItem.GetDataRow(e.RowHandle)

                If dRow.Item("SeriNo").Equals("") Then Exit Sub
                JS_ShowEntry("IM19", dRow.Item("SeriNo"), dRow.Item("SeriID"))
            Case "SeriNoR"
                Dim dRow As DataRow = dgvItem.GetDataRow(e.RowHandle)

                If dRow.Item("SeriNoR").Equals("") Then Exit Sub
                JS_ShowEntry("IM19", dRow.Item("SeriNoR"), dRow.Item("SeriIDR"))
        End Select
    End Sub
    Private Sub dgvItem_DataSourceChanged(sender As Object, e As EventArgs) Handles dgvItem.DataSourceChanged
        dgvItem.BestFitColumns()
    End Sub

    ''' <summary>
    ''' A scanned code loads both the header list and its details through ListGWR and ItemGWR. The
    ''' box is then cleared for the next scan, and Me_Load turns off EnterMoveNextControl so focus
    ''' stays in it.
    ''' </summary>
    Private Sub BarcodeScan()
        If txtBarcode.Text.Equals("") Then Exit Sub

        List.ListGWR(txtBarcode.Text)        'đọc danh sách màn hình
        List.ItemGWR()          'đọc chi tiết màn hình
        dgcItem.DataSource = List.ItemBind
        txtBarcode.Text = ""
    End Sub

    Private Sub txtSeriScan_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBarcode.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter : Call BarcodeScan()
        End Select
    End Sub
#End Region

#Region "Form_..."
    ''' <summary>
    ''' When another screen has placed an EntryID in ParaFR and the form is not adding or editing,
    ''' it replaces the default criteria with EntryID Like that value and searches.
    ''' </summary>
    Private Sub Me_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If MenuAllow.ParaFR.EntryID.Equals("") Then Exit Sub
        If iStatus > 1 Then Exit Sub

        Dim iFind As New JS_Find
        With iFind
            .DataField = "EntryID" : .DataFunc = "Like" : .DataValue = MenuAllow.ParaFR.EntryID
        End With

        With JS_FindBar1
            .FindDefaultClear()
            .FindDefaultAdd(iFind)
            .FindLoad(List.TransID)
            .Find()
        End With
        ' Clears the request so later activations do not repeat the search.
        MenuAllow.ParaFR.EntryID = ""
    End Sub

    ''' <summary>
    ''' Selects every page of the three tab controls from last to first, so each page is visited
    ''' once and the first page of each ends up selected.
    ''' </summary>
    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        For RIndex = tabControl1.TabPages.Count - 1 To 0 Step -1
            tabControl1.SelectedTabPageIndex = RIndex
        Next
        For RIndex = tabControl2.TabPages.Count - 1 To 0 Step -1
            tabControl2.SelectedTabPageIndex = RIndex
        Next
        For RIndex = tabItem.TabPages.Count - 1 To 0 Step -1
            tabItem.SelectedTabPageIndex = RIndex
        Next
    End Sub

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Order matters here: ComboLoad sets List.TransID for FindBarLoad, and the search inside
        ' FindBarLoad sets ListBind's data before DataBind binds the controls to it.
        Call GridList()
        Call GridItem()
        Call ComboLoad()
        Call FindBarLoad()
        Call DataBind()
        ' Zero width hides these bound fields while keeping their bindings, so txtMRowID's
        ' TextChanged still fires when the list position moves.
        txtMRowID.Width = 0
        txtWRMRowID.Width = 0
        txtBarcode.EnterMoveNextControl = False
    End Sub

    Private Sub Me_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F8 : dgcItem.SetFocus()
            Case Keys.F7
                ' F7 opens the find panel only while the list tab is selected.
                If tabControl1.SelectedTabPageIndex = pageList.TabIndex Then
                    DockPanel1.Show()
                    JS_FindBar1.Focus()
                End If
        End Select
    End Sub

    Private Sub txtMRowID_TextChanged(sender As Object, e As EventArgs) Handles txtMRowID.TextChanged
        ' Fires as navigation changes the bound MRowID. In browse mode on the entry tab it
        ' refreshes btnAutoID from the branch's IsEdit column and reloads the details.
        If iStatus > 1 Then Exit Sub
        If Not tabControl1.SelectedTabPage Is pageEntry Then Exit Sub
        ' MRowID's binding is pushed before the branch's, so the branch combo is read in first.
        cmbBranchID.DataBindings("Text").ReadValue()
        btnAutoID.Enabled = iStatus = 1 AndAlso cmbBranchID.GetColumnValue("IsEdit")

        Call ItemLoad()
    End Sub
    ''' <summary>
    ''' Tab or Enter in the last header field jumps straight into the detail grid.
    ''' </summary>
    Private Sub txtMemo2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMemo2.KeyDown
        Select Case e.KeyCode
            Case Keys.Tab, Keys.Enter
                dgvItem.IsEnterFocus = True
                dgcItem.SetFocus()
        End Select
    End Sub

    Private Sub tabControl1_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tabControl1.SelectedPageChanged
        Select Case tabControl1.SelectedTabPage.Name
            Case pageList.Name
                ' The list grid's filter is only active while browsing, so an added or edited row
                ' is not hidden by it.
                dgvList.ActiveFilterEnabled = iStatus <= 1
            Case pageEntry.Name
                dgvList.ActiveFilterEnabled = False
                If iStatus > 1 Then Exit Sub
                Call ItemLoad()
        End Select
    End Sub

    Private Sub dgvList_DataSourceChanged(sender As Object, e As EventArgs) Handles dgvList.DataSourceChanged
        ' Every new list source resets the mode: 0 when the search found nothing, otherwise 1.
        iStatus = IIf(List.ListCount <= 0, 0, 1)
        tabControl1.SelectedTabPage = pageList
    End Sub

    ''' <summary>
    ''' A double-click on a non-empty WRID cell opens that "WR" entry. dgvList_DoubleClick skips the
    ''' WRID column, so the same click does not also switch tabs.
    ''' </summary>
    Private Sub dgvList_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgvList.RowCellClick
        If e.Clicks <= 1 Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub
        If Not e.Column.Name.Equals("WRID") Then Exit Sub

        Dim dRow As DataRow = dgvList.GetDataRow(e.RowHandle)
        If dRow.Item("WRID").Equals("") Then Exit Sub

        JS_ShowEntry("WR", dRow.Item("WRID"), "")
    End Sub

    Private Sub dgvList_DoubleClick(sender As Object, e As EventArgs) Handles dgvList.DoubleClick
        If dgvList.FocusedColumn.Name.Equals("WRID") Then Exit Sub
        tabControl1.SelectedTabPage = pageEntry
    End Sub

    ''' <summary>
    ''' The "WWP" menu item passes the clicked row's WRowID to WM_ShowPicture through a clone of
    ''' MenuAllow rather than through the form's own ParaFR, which Me_Activated reads.
    ''' </summary>
    Private Sub dgvItem_MenuClick(sender As Object, e As EventArgs) Handles dgvItem.MenuClick
        Select Case sender.Tag
            Case "WWP"
                If sender.RowIndex < 0 Then Exit Sub

                Dim MC As JS_MenuAllow = MenuAllow.Clone
                Dim dRow As DataRow = dgvItem.GetDataRow(sender.RowIndex)
                MC.ParaFR.EntryID = dRow.Item("WRowID")
                WM_ShowPicture(MC)
        End Select
    End Sub

    Private Sub JS_FindBar1_FindClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_FindBar1.FindClick
        Call DataFind(JS_FindBar1.Where)
    End Sub

    Private Sub btnAutoID_Click(sender As Object, e As EventArgs) Handles btnAutoID.Click
        ' In browse mode the change-key dialog renames the existing number, limited to
        ' txtEntryID's MaxLength.
        If iStatus = 1 Then     'Đổi số chứng từ
            Dim ifrm As New AD_frmChangeKey
            With ifrm
                .MenuID = MenuAllow.MenuID : .MenuName = Me.Text
                .MRowID = txtMRowID.Text : .EntryID1 = txtEntryID.Text
                .IsCL = False : .MaxLen = txtEntryID.Properties.MaxLength
                If .ShowDialog = DialogResult.OK Then
                    txtEntryID.Text = .EntryID2
                End If
            End With
        Else       'Tự tăng số chứng từ
            ' While adding, the store, owner and branch must be filled before a number is
            ' generated.
            If BefSave(1) = False Then Exit Sub
            Call SetAutoID()
        End If
    End Sub

    Private Sub CustomButtonClick(sender As Object, e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles grbList.CustomButtonClick
        ' The status and log popups only work in browse mode; each button toggles its popup and
        ' reloads data for the current MRowID when opening it.
        If iStatus <> 1 Then Exit Sub

        Select Case e.Button.Properties.Tag
            Case "Status"
                If flpStatus.IsPopupOpen Then
                    flpStatus.HidePopup()
                Else
                    flpStatus.ShowPopup()
                    With JS_EntryBar1
                        .Entry.TransID = List.TransID : .Entry.MRowID = txtMRowID.Text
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
                        .MenuID = List.TransID : .MRowID = txtMRowID.Text : .IsLogs = True : .IsInherit = True
                        .DataLoad()
                    End With
                End If

        End Select
    End Sub

    Private Sub CustomHeaderButtonClick(sender As Object, e As DevExpress.XtraTab.ViewInfo.CustomHeaderButtonEventArgs) Handles tabControl2.CustomHeaderButtonClick
        ' The "ADV" header button opens the default-values dialog for this menu.
        If e.Button.Tag.Equals("ADV") Then
            Dim iForm As New AD_frmDefaultValue
            With iForm
                .MenuAllow = MenuAllow.Clone
                .TransID = MenuAllow.MenuID
                .ShowDialog()
            End With
        End If
    End Sub

    Private Sub tabItem_CustomHeaderButtonClick(sender As Object, e As DevExpress.XtraTab.ViewInfo.CustomHeaderButtonEventArgs) Handles tabItem.CustomHeaderButtonClick
        Select Case e.Button.Tag
            Case "Zalo"
                ' Manual sending is only allowed while browsing a saved record.
                If iStatus <> 1 Then Exit Sub
                Call ZaloSend()
        End Select
    End Sub
#End Region

#Region "JS_ActionBar1_..."
    Private Sub JS_ActionBar1_ClickAdd(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickAdd
        ' Turns the filter off so the new row cannot be filtered out of view.
        dgvList.ActiveFilterEnabled = False

        iStatus = 2

        ' Tạo mới master
        List.ListAdd()      ' tạo newRow           
        Call ItemLoad()          ' hiển thị chi tiết (detail) dữ liệu
        ' Runs after ListAdd and ItemLoad, so the bar receives the new row's values.
        Call SetActionBar()
    End Sub

    Private Sub JS_ActionBar1_ClickDelBef(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickDelBef
        Call SetActionBar()
    End Sub
    Private Sub JS_ActionBar1_ClickDel(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickDel
        ' A Tag of "Deny" stops the delete here. After a successful ListDel the current row leaves
        ' the binding and its deletion is accepted locally.
        If sender.Tag.Equals("Deny") Then Exit Sub
        If List.ListDel() Then
            List.ListBind.RemoveAt(List.ListBind.Position)
            List.ListData.AcceptChanges()
            iStatus = IIf(List.ListCount <= 0, 0, 1)
            ' When the last row is gone, ItemLoad empties the detail grid, because no position
            ' change will trigger it.
            If iStatus = 0 Then Call ItemLoad()
        End If
    End Sub

    Private Sub JS_ActionBar1_ClickEditBef(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEditBef
        Call SetActionBar()
    End Sub

    Private Sub JS_ActionBar1_ClickEdit(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickEdit
        If sender.Tag.Equals("Deny") Then Exit Sub
        List.ListEdit()
        Call ItemLoad()
        ' The mode is set last, after ListEdit and the detail reload have run.
        iStatus = 3
    End Sub

    Private Sub JS_ActionBar1_ClickPrint(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickPrint
        List.ListPrint()
    End Sub

    Private Sub JS_ActionBar1_ClickSaveBef(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSaveBef
        Call SetActionBar()
    End Sub

    Private Sub JS_ActionBar1_ClickSave(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSave
        ' bStatus keeps the mode from before the save, so a record that was just added still
        ' triggers ZaloSend once iStatus is back to 1.
        If BefSave(0) = False Then Exit Sub

        Dim bStatus As Byte = iStatus
        With List
            ' A new SessionID is made for each save. The detail save, the balance step and the
            ' header save run in that order, and the first failure stops the rest.
            .SessionID = JS_NewID()         'Tạo mới SessionID
            If .ItemSave() = False Then Exit Sub
            If .ItemBal_Get() = False Then Exit Sub
            If .ListSave Then
                .ListEdit()      'Cập nhật ngày sửa
                iStatus = 1
                Call ItemLoad()
                If bStatus = 2 Then Call ZaloSend()
            End If
        End With
    End Sub

    ''' <summary>
    ''' While adding, the new row is removed; while editing, all pending changes in ListData are
    ''' rejected. The cursor then returns to the bar's PositionOld.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickUndo(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickUndo
        Select Case iStatus
            Case 2
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges()
                iStatus = IIf(List.ListCount <= 0, 0, 1)
            Case 3
                List.ListData.RejectChanges()
                iStatus = 1
        End Select
        ' When the position is already the old one, nothing moves, so the details are reloaded
        ' directly.
        If List.ListBind.Position = JS_ActionBar1.PositionOld Then
            Call ItemLoad()
        Else
            List.ListBind.Position = JS_ActionBar1.PositionOld      ' Di chuyển con trỏ ban đầu
        End If
    End Sub

    ''' <summary>
    ''' Resets the screen for the new mode: errors cleared, the detail grid editable only while
    ''' adding or editing, and its filter and sorting cleared.
    ''' </summary>
    Private Sub JS_ActionBar1_StatusChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.StatusChanged
        JS_ErrorPro.Clear()
        btnAutoID.Enabled = False
        dgcList.Enabled = CanClose
        dgvList.ActiveFilterEnabled = iStatus = 1
        JS_FindBar1.Enabled = CanClose
        With dgvItem
            .OptionsBehavior.ReadOnly = IIf(iStatus > 1, False, True)
            .OptionsView.ShowAutoFilterRow = CanClose
            .OptionsCustomization.AllowSort = CanClose
            .ActiveFilter.Clear()   ' Lọc record
            .ClearSorting()
        End With

        Select Case iStatus
            Case 1
                ' While browsing, renumbering is allowed only if the branch's IsEdit column
                ' permits it.
                btnAutoID.Enabled = cmbBranchID.GetColumnValue("IsEdit")
            Case 2
                tabControl1.SelectedTabPage = pageEntry
                ' While adding, the number can always be generated, the number box itself is
                ' disabled, and focus goes to the barcode box for scanning.
                btnAutoID.Enabled = True
                txtEntryID.Enabled = False
                txtBarcode.Focus()
            Case 3
                tabControl1.SelectedTabPage = pageEntry
                txtEntryID.Enabled = False
                cmbBranchID.Focus()
        End Select
    End Sub
#End Region

#Region "Custom dgcList..."
    Private Sub dgvList_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles dgvList.CustomDrawCell
        If e.Column Is Nothing Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub
        Select Case e.Column.Name
            Case "EntryID"
                Dim dRow As DataRow = dgvList.GetDataRow(e.RowHandle)
                ' EntryID cells of rows with iClosed above 0 are drawn gray.
                If dRow.Item("iClosed") > 0 Then
                    e.Appearance.BackColor = Color.Gray
                    e.Appearance.BackColor2 = Color.Gray
                End If
        End Select
    End Sub

    Private Sub dgvItem_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles dgvItem.CustomDrawCell
        If e.Column Is Nothing Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub

        Dim dRow As DataRow = dgvItem.GetDataRow(e.RowHandle)

        Select Case e.Column.Name
            Case "SeriNoR"
                ' SeriNoR turns green only when all four tests pass. For example, RepairID "2RPR1"
                ' with the header's store and owner and QtyBal 1 is green, while QtyBal 0 or
                ' another store leaves it undrawn.
                If Not {"1PRT", "2RPR1", "4RPR3"}.Contains(CStr(dRow.Item("RepairID"))) Then Exit Sub
                If Not dRow.Item("StoreID").Equals(cmbStoreID.Text) Then Exit Sub
                If Not dRow.Item("OwnerID").Equals(cmbOwnerID.Text) Then Exit Sub
                If dRow.Item("QtyBal") <> 1 Then Exit Sub
                e.Appearance.BackColor = Color.Green
                e.Appearance.BackColor2 = Color.Green

            Case "ItemID"
                ' ItemID is light cyan for RepairID "1PRT", "2RPR1" or "4RPR3", light coral for
                ' "3RPR2" (which IsCheckDetail forbids with status "1T"), and default otherwise.
                Select Case dRow.Item("RepairID")
                    Case "1PRT", "2RPR1", "4RPR3"
                        e.Appearance.BackColor = Color.LightCyan
                        e.Appearance.BackColor2 = Color.LightCyan
                    Case "3RPR2"
                        e.Appearance.BackColor = Color.LightCoral
                        e.Appearance.BackColor2 = Color.LightCoral
                End Select
        End Select
    End Sub

#End Region

End Class
