' Drives a master-detail entry screen. A list tab shows headers filtered by the find bar, and an
' entry tab has editors bound to the current List row, with detail lines in dgvItem. The shared
' iStatus value decides which controls are enabled and what each action bar handler does: 0 when
' the list is empty, 1 while browsing, 2 after Add and 3 after Edit. Detail lines come from serial
' scanning, a pick-list popup or the warranty dialog. Saving runs BefSave, then writes items,
' balances and the header in that order. Option Compare Text makes =, <> and Select Case string
' tests case-insensitive.
Option Compare Text

Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base

Public Class WM_frmStored : Inherits Normevel.Libs.JS_Form
#Region "Trans variable declaration"
    ''' <summary>
    ''' Holds the header data, its binding source ListBind and the detail table. Every grid, binding
    ''' and save call in this form goes through this one instance, so replacing it after DataBind
    ''' would leave the editors bound to the old ListBind.
    ''' </summary>
    Private Property List As New IM_clsItem
#End Region

#Region "Private vs Public"
    ''' <summary>
    ''' Sets up the list grid. Its layout is stored per menu ID, and a checkbox column lets several
    ''' headers be selected at once. The search dock panel starts auto-hidden, and F7 on the list
    ''' tab shows it again.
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
            .OptionsSelection.ShowCheckBoxSelectorInColumnHeader = DevExpress.Utils.DefaultBoolean.True
            .OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        End With
        DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
    End Sub
    ''' <summary>
    ''' Gives the find bar a default PeriodID Like filter on the current period, plus a fixed Except
    ''' clause added to every search. Single quotes in embedded values are doubled before they go
    ''' into the SQL text. FindLoad reads the saved settings for this menu before Find is called.
    ''' </summary>
    Private Sub FindBarLoad()
        Dim oFind As New JS_Find
        With oFind
            .DataField = "PeriodID"
            .DataFunc = "Like"
            .DataValue = JS_PeriodID
        End With
        With JS_FindBar1
            .IsLockNoneFind = True
            .FindDefaultAdd(oFind)
            ' Example: a TransID of ab'c is written as (G.TransID='ab''c'), so the quote cannot
            ' end the literal early.
            .Except = " (G.TransID='" & Replace(List.TransID, "'", "''") & "')"
            ' Both conditions must hold for the creator filter to be added. A role level of 7 or
            ' more, or an iSPC of 1 or less, leaves it off, so such users see every creator's
            ' rows.
            If Js_UserRoles < 7 Then
                If MenuAllow.iSPC > 1 Then
                    .Except = .Except & " AND (G.CreatorID='" & Replace(JS_LoginID, "'", "''") & "')"
                End If
            End If
            .FindLoad(MenuAllow.MenuID)
            .Find()
        End With
    End Sub
    ''' <summary>
    ''' Fills the lookup combos, each from its own Where clause, so only unlocked rows appear. The
    ''' two store combos take different KindID sets, and the three user combos are limited to the
    ''' login branch.
    ''' </summary>
    Private Sub ComboLoad()
        With New AD_cmbBranchList
            .MenuID = MenuAllow.MenuID
            .Combo = cmbBranchID
            .IsAllow = True
            .Where = " WHERE (IsLocked=0)"
            .DataLoad()
        End With

        With New CL_cmbObjectList
            .Combo = cmbObjectID
            .Where = " WHERE (((IsDepart=1) OR (IsEmployee=1)) AND (IsLocked=0))"
            .DataLoad()
        End With

        With New CL_cmbStoreList
            .Combo = cmbStoreID1
            .Where = " WHERE ((S.IsLocked=0) AND (KindID IN ('4TN','6KT','5SC','7TH')))"
            .DataLoad()
        End With
        With New CL_cmbStoreList
            .Combo = cmbStoreID2
            .Where = " WHERE ((S.IsLocked=0) AND (KindID IN ('1KH','7TH','9GS')))"
            .DataLoad()
        End With

        With New AD_cmbUserList
            .Combo = cmbOwnerID1
            .Where = " WHERE ((BranchID='" & Replace(JS_BranchID, "'", "''") & "') AND (IsLocked=0))"
            .DataLoad()
        End With
        With New AD_cmbUserList
            .Combo = cmbOwnerID2
            .Where = " WHERE ((BranchID='" & Replace(JS_BranchID, "'", "''") & "') AND (IsLocked=0))"
            .DataLoad()
        End With

        With New AD_cmbUserList
            .Combo = cmbDebtorID
            .Where = " WHERE ((BranchID='" & Replace(JS_BranchID, "'", "''") & "') AND (IsLocked=0))"
            .DataLoad()
        End With
        With New AD_cmbSysList
            .Combo = cmbDebtCode
            .FilterID = "IUD"
            .DataLoad()
        End With
    End Sub
    ''' <summary>
    ''' Binds the entry editors to the same ListBind that feeds the list grid, so moving the list
    ''' position refreshes the entry tab and edits go to the current row. txtMRowID is bound first,
    ''' and txtMRowID_TextChanged relies on that order when it reads the branch binding by hand.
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
    ''' Reloads the header list with the given WHERE text and points both the grid and the action
    ''' bar at ListBind. The grid's DataSourceChanged handler then resets iStatus from the row
    ''' count.
    ''' </summary>
    Private Sub DataFind(ByVal _Where As String)
        List.ListLoad(_Where)
        dgcList.DataSource = List.ListBind
        JS_ActionBar1.DataSource = List.ListBind
        dgvList.BestFitColumns()
    End Sub
    ''' <summary>
    ''' Hands the current mode and record keys to the action bar and then calls ActionBarGet. Add,
    ''' delete, edit and save all call this first, and it always switches to the entry tab.
    ''' </summary>
    Private Sub SetActionBar()
        tabControl1.SelectedTabPage = pageEntry
        With JS_ActionBar1
            .IsAllow = True

            ' iSave carries iStatus, so the action bar receives 1, 2 or 3 for browse, add or edit.
            .Info.iSave = iStatus
            .Info.TransID = MenuAllow.MenuID
            .Info.MRowID = CType(txtMRowID.Text, String)
            .Info.BranchID = cmbBranchID.Text
            .Info.EntryDate = cldEntryDate.DateTime
            .ActionBarGet()
        End With
    End Sub
    ''' <summary>
    ''' Returns True only when every check passes. Any failure jumps to ExitSave, which shows the
    ''' ErrorSave status. With bStep 1 it stops after the required-field checks, which is how
    ''' btnAutoID uses it. Any other value goes on to check that the stores match the branch, that
    ''' detail rows exist and are valid, and that EntryID is unique.
    ''' </summary>
    Private Function BefSave(ByVal bStep As Byte) As Boolean
        JS_ErrorPro.Clear()
        Dim bRet As Boolean = False
        ' List is written and told the current mode before any check runs, so this happens even
        ' when validation then fails.
        List.ListWrite()
        List.iSave = iStatus

        ' Or, not OrElse, runs every JS_ErrorValidate call. Each empty combo is therefore checked,
        ' rather than stopping at the first failure.
        Dim bError As Boolean = JS_ErrorValidate(cmbObjectID, "")
        bError = bError Or JS_ErrorValidate(cmbStoreID1, "")
        bError = bError Or JS_ErrorValidate(cmbStoreID2, "")
        bError = bError Or JS_ErrorValidate(cmbOwnerID1, "")
        bError = bError Or JS_ErrorValidate(cmbOwnerID2, "")
        bError = bError Or JS_ErrorValidate(cmbDebtCode, "")
        bError = bError Or JS_ErrorValidate(cmbBranchID, "")
        If bError Then GoTo ExitSave
        ' A debtor is required only for debt codes D1 and D2. Contains compares exactly, so Option
        ' Compare Text does not make this test case-insensitive.
        If {"D1", "D2"}.Contains(cmbDebtCode.Text) AndAlso JS_ErrorValidate(cmbDebtorID, "") Then GoTo ExitSave
        If bStep = 1 Then Return True

        txtMemo2.Focus()
        ' Xác lập giá trị thực trước khi kiểm tra

        If Not cmbStoreID1.GetColumnValue("BranchID").Equals(cmbBranchID.Text) Then
            JS_ErrorPro.SetError(cmbStoreID1, "Anh/Chị chọn mã kho không đúng.")
            GoTo ExitSave
        End If

        ' Both stores must belong to the selected branch. GetColumnValue reads the BranchID column
        ' of the row each store combo has selected.
        If Not cmbStoreID2.GetColumnValue("BranchID").Equals(cmbBranchID.Text) Then
            JS_ErrorPro.SetError(cmbStoreID2, "Anh/Chị chọn mã kho không đúng.")
            GoTo ExitSave
        End If

        ' An entry with no detail rows is rejected with a message on the action bar rather than an
        ' error mark on a control.
        If dgvItem.RowCount <= 0 Then
            JS_ActionBar1.MsgSet = "Anh/Chị chưa nhập dữ liệu chi tiết."
            GoTo ExitSave
        End If

        If Not IsCheckDetail() Then GoTo ExitSave
        ' TxtEntryID
        If JS_ErrorValidate(txtEntryID, "") Then SetAutoID()
        ' An empty EntryID has just been given a number above. If the number is already taken, one
        ' fresh number is drawn and tested again. A second clash stops the save and marks
        ' txtEntryID.
        If List.ListExists() Then
            SetAutoID()
            If List.ListExists() Then
                JS_ErrorPro.SetIconAlignment(txtEntryID, ErrorIconAlignment.MiddleLeft)
                JS_ErrorPro.SetError(txtEntryID, "Số chứng từ bị trùng.")
                GoTo ExitSave
            End If
        End If
        bRet = True
ExitSave:
        If Not bRet Then JS_ShowStatus(Me, "ErrorSave")
        Return bRet
    End Function
    ''' <summary>
    ''' Asks AD_clsTransAuto for the next number for this menu, entry date and branch, and puts it
    ''' in txtEntryID. ListWrite then runs again, so BefSave's ListExists check comes after List has
    ''' been written with the new number.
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
    ''' The detail grid's layout is stored under the menu ID plus I, kept apart from the list grid.
    ''' Rows can be added, deleted and edited in place, and sorting starts off. StatusChanged later
    ''' sets AllowSort from CanClose.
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
    ''' <summary>
    ''' Reloads the detail rows for the current header and rebinds the detail grid. It returns early
    ''' while IsShowed is False, so binding events fired during Me_Load do not load details.
    ''' </summary>
    Private Sub ItemLoad()
        If Not IsShowed() Then Exit Sub
        List.ItemLoad()
        dgcItem.DataSource = List.ItemBind
    End Sub
    ''' <summary>
    ''' Checks each detail row, marks column errors and returns False if any row has one. Rows with
    ''' IsSeri set need a SeriNo and an ItemQty of exactly 1, and every row needs a WRID. For
    ''' example, a serial row with an empty SeriNo and ItemQty 2 gets two cell errors plus a row
    ''' error.
    ''' </summary>
    Private Function IsCheckDetail() As Boolean
        ' Despite its name, IsInvalid is True when no row has errors, and it is the value
        ' returned.
        Dim IsInvalid As Boolean = True
        dgvItem.ErrorReset()
        ' AcceptChanges commits pending row edits first, so after this call the table no longer
        ' tracks those rows as changed.
        List.ItemData.AcceptChanges()

        With List.ItemData      ' Xác lập dòng báo lỗi
            For Each nRow As DataRow In List.ItemData.Rows
                With nRow
                    .ClearErrors()
                    If CBool(.Item("IsSeri")) Then
                        If .Item("SeriNo").Equals("") Then
                            .SetColumnError("SeriNo", "Ô (Cell) này bắt buộc nhập.")
                            ' A column with an error is made visible, so its error icon shows even
                            ' if the saved layout hides that column.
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

                    If .HasErrors Then
                        .RowError = "Dòng này có Ô (Cell) bị báo lỗi"
                    End If
                End With
            Next
        End With

        If List.ItemData.HasErrors Then
            IsInvalid = False
        End If
        Return IsInvalid
    End Function
    ''' <summary>
    ''' Double-clicking a WRID or SeriNo cell while browsing opens the linked entry through
    ''' JS_ShowEntry. The serial screen also receives SeriID. Clicks on rows with negative handles
    ''' and on empty cells are ignored.
    ''' </summary>
    Private Sub dgvItem_RowCellClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgvItem.RowCellClick
        If Not iStatus = 1 Then Exit Sub
        If Not e.Clicks > 1 Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub
        Select Case e.Column.Name
            Case "WRID"
                With dgvItem.GetDataRow(e.RowHandle)
                    If .Item("WRID").Equals("") Then Exit Sub
                    JS_ShowEntry("WR", CType(.Item("WRID"), String), "")
                End With
            Case "SeriNo"
                With dgvItem.GetDataRow(e.RowHandle)
                    If .Item("SeriNo").Equals("") Then Exit Sub
                    JS_ShowEntry("IM19", CType(.Item("SeriNo"), String), CType(.Item("SeriID"), String))
                End With
        End Select
    End Sub

#Region "Serial Selection"
    ''' <summary>
    ''' Sets up the pick-list grid for scans that match several serials. Its layout uses the fixed
    ''' ID CLIS rather than a per-menu ID.
    ''' </summary>
    Private Sub GridSeri()
        dgcSeri.Dock = DockStyle.Fill
        With New JS_GridLayout
            .GridID = "CLIS"
            .GridView = dgvSeri
            .GridLayout()
        End With

        With dgvSeri
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        End With
    End Sub
    ''' <summary>
    ''' Looks the scanned text up with the CL_spItemSeri_Scan procedure. No match shows a status
    ''' message. Exactly one match fills a new detail row from List.ItemNew and clears the box for
    ''' the next scan. Several matches fill the pick-list popup, and the user picks one by
    ''' double-clicking in dgvSeri_RowCellClick.
    ''' </summary>
    Private Sub BarcodeScan()
        With JS_Common.Js_Svr
            .SqlCmdType = System.Data.CommandType.StoredProcedure
            .SqlText = "CL_spItemSeri_Scan"
            .SqlParaClear()
            .SqlParaAdd("@SeriNo", txtSeriScan.Text)
            Dim d_tblData As New System.Data.DataTable
            d_tblData = .ReturnDataTable
            If d_tblData.Rows.Count <= 0 Then
                JS_ShowStatus(Me, "Không tìm thấy Serial: " & txtSeriScan.Text)
            Else
                If d_tblData.Rows.Count = 1 Then
                    With List.ItemNew
                        .Item("ItemID") = d_tblData.Rows(0).Item("ItemID")
                        .Item("ItemName") = d_tblData.Rows(0).Item("ItemName")
                        .Item("UMName") = d_tblData.Rows(0).Item("UMName")
                        .Item("IsSeri") = d_tblData.Rows(0).Item("IsSeri")
                        .Item("SeriID") = d_tblData.Rows(0).Item("SeriID")
                        .Item("SeriNo") = d_tblData.Rows(0).Item("SeriNo")
                    End With
                    txtSeriScan.Text = ""
                    txtSeriScan.Focus()
                Else
                    dgcSeri.DataSource = d_tblData
                    dgvSeri.BestFitColumns()
                    flpSeri.ShowPopup()
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Copies the chosen pick-list row into a new detail row. It sets the same six fields as the
    ''' single-match path in BarcodeScan, and the two must stay in step.
    ''' </summary>
    Private Sub SeriSelected(ByVal _RowHandle As Integer)
        Dim nSeri As DataRow = dgvSeri.GetDataRow(_RowHandle)
        With List.ItemNew
            .Item("ItemID") = nSeri.Item("ItemID")
            .Item("ItemName") = nSeri.Item("ItemName")
            .Item("UMName") = nSeri.Item("UMName")
            .Item("IsSeri") = nSeri.Item("IsSeri")
            .Item("SeriID") = nSeri.Item("SeriID")
            .Item("SeriNo") = nSeri.Item("SeriNo")
        End With
    End Sub
    ''' <summary>
    ''' Only Enter starts the lookup. Me_Load turns EnterMoveNextControl off, so Enter stays in this
    ''' box.
    ''' </summary>
    Private Sub txtSeriScan_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSeriScan.KeyDown
        If e.KeyCode = Keys.Enter Then BarcodeScan()
    End Sub
    ''' <summary>
    ''' A double-click on a data row picks that serial, closes the popup and readies the box for the
    ''' next scan.
    ''' </summary>
    Private Sub dgvSeri_RowCellClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgvSeri.RowCellClick
        If e.RowHandle < 0 Then Exit Sub
        If Not e.Clicks > 1 Then Exit Sub
        SeriSelected(e.RowHandle)
        flpSeri.HidePopup()
        txtSeriScan.Text = ""
        txtSeriScan.Focus()
    End Sub
#End Region
#End Region
#Region "Form Control"
    ''' <summary>
    ''' Runs when another screen has asked for a given entry through MenuAllow.ParaFR.EntryID. It
    ''' replaces the default find with an EntryID filter and runs it, then clears the request so
    ''' later activations do not repeat it. It does nothing while iStatus is above 1, so work in
    ''' progress is not replaced.
    ''' </summary>
    Private Sub Me_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If MenuAllow.ParaFR.EntryID.Equals("") Then Exit Sub
        If iStatus > 1 Then Exit Sub

        ' Lọc dữ liệu
        Dim oFind As New JS_Find
        With oFind
            .DataField = "EntryID"
            .DataFunc = "Like"
            .DataValue = MenuAllow.ParaFR.EntryID
        End With
        With JS_FindBar1
            .FindDefaultClear()
            .FindDefaultAdd(oFind)
            .FindLoad(MenuAllow.MenuID)
            .Find()
        End With

        ' Xóa lọc
        MenuAllow.ParaFR.EntryID = ""
    End Sub
    ''' <summary>
    ''' Selects every tab page of the three tab controls from last to first. Each page is visited
    ''' once, and each control ends on page 0.
    ''' </summary>
    Private Sub Me_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        For nTab As Integer = tabControl1.TabPages.Count - 1 To 0 Step -1
            tabControl1.SelectedTabPageIndex = nTab
        Next
        For nTab As Integer = tabControl2.TabPages.Count - 1 To 0 Step -1
            tabControl2.SelectedTabPageIndex = nTab
        Next
        For nTab As Integer = tabControl3.TabPages.Count - 1 To 0 Step -1
            tabControl3.SelectedTabPageIndex = nTab
        Next
    End Sub
    ''' <summary>
    ''' List.TransID must be set before FindBarLoad, because its Except clause embeds the TransID.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Khai báo trước khi load
        List.TransID = MenuAllow.MenuID

        'Load dữ liệu
        GridList()
        GridItem()            ' Grid detail
        GridSeri()

        ComboLoad()
        FindBarLoad()
        DataBind()

        ' txtMRowID is kept for its binding and TextChanged event but is hidden by a zero width.
        txtMRowID.Width = 0
        txtSeriScan.EnterMoveNextControl = False

        ' Adds a Test item under the save button. JS_ActionBar1_MenuClick matches its Tag.
        JS_ActionBar1.MenuItemAdd("btnSave", "mnutest", "Kiểm tra trước khi lưu", "Test", My.Resources.Apply_16x16)
    End Sub
    ''' <summary>
    ''' F8 jumps to the detail grid. F7 opens the search panel when on the list tab, and otherwise
    ''' focuses the serial scan box.
    ''' </summary>
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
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
    ''' MRowID changes whenever ListBind moves to another header, so this is where the entry tab
    ''' follows the list while browsing. It is skipped while adding or editing, and when the entry
    ''' tab is hidden; tabControl1_SelectedPageChanged loads details on entering that tab.
    ''' </summary>
    Private Sub txtMRowID_TextChanged(sender As Object, e As System.EventArgs) Handles txtMRowID.TextChanged
        If iStatus > 1 Then Exit Sub
        If tabControl1.SelectedTabPage IsNot pageEntry Then Exit Sub

        ' The number button is enabled here only while browsing, following the branch's IsEdit value.
        ' MRowID's binding is pushed before the branch's, so the branch combo is read in first.
        cmbBranchID.DataBindings("Text").ReadValue()
        btnAutoID.Enabled = (iStatus = 1) AndAlso CBool(cmbBranchID.GetColumnValue("IsEdit"))
        ItemLoad()
    End Sub
    ''' <summary>
    ''' Tab or Enter in the debtor combo moves into the detail grid. IsEnterFocus is set before
    ''' focusing.
    ''' </summary>
    Private Sub cmbDebtorID_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbDebtorID.KeyDown
        Select Case e.KeyCode
            Case Keys.Tab, Keys.Enter
                dgvItem.IsEnterFocus = True
                dgcItem.SetFocus()
        End Select
    End Sub
    ''' <summary>
    ''' The list tab keeps its grid filter only while iStatus is 0 or 1. Opening the entry tab turns
    ''' the list filter off and, when browsing, loads the details of the current header.
    ''' </summary>
    Private Sub tabControl1_SelectedPageChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tabControl1.SelectedPageChanged
        Select Case tabControl1.SelectedTabPage.Name
            Case pageList.Name
                dgvList.ActiveFilterEnabled = (iStatus <= 1)
            Case pageEntry.Name
                dgvList.ActiveFilterEnabled = False
                If iStatus > 1 Then Exit Sub
                ItemLoad()
        End Select
    End Sub

#Region "List Event"
    ''' <summary>
    ''' Every reload of the list returns to mode 1, or to 0 when nothing was found, and shows the
    ''' list tab. For example, a find that returns 3 rows gives iStatus 1.
    ''' </summary>
    Private Sub dgvList_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvList.DataSourceChanged
        iStatus = IIf(List.ListCount > 0, 1, 0)
        tabControl1.SelectedTabPage = pageList
    End Sub
    ''' <summary>
    ''' Switching to the entry tab fires tabControl1_SelectedPageChanged, which loads the details of
    ''' the row that was double-clicked.
    ''' </summary>
    Private Sub dgvList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvList.DoubleClick
        tabControl1.SelectedTabPage = pageEntry
    End Sub
    Private Sub JS_FindBar1_FindClick(ByVal Sender As Object, ByVal e As EventArgs) Handles JS_FindBar1.FindClick
        DataFind(JS_FindBar1.Where)
    End Sub
#End Region
#Region "Text changed"
    '' ---- Ghi chú : nơi gọi combo
    Private Sub cmbObjectID_TextChanged(sender As Object, e As EventArgs) Handles cmbObjectID.TextChanged
        ' Shows the name from the ObjectName column of the row the combo currently matches.
        txtObjectName.Text = cmbObjectID.GetColumnValue("ObjectName")
    End Sub

    Private Sub cmbDebtCode_TextChanged(sender As Object, e As EventArgs) Handles cmbDebtCode.TextChanged
        ' Shows the CodeName of the selected debt code beside its combo.
        txtDebtCode.Text = cmbDebtCode.GetColumnValue("CodeName")
    End Sub

#End Region
#End Region
#Region "Button Event"
    ''' <summary>
    ''' While browsing, opens the change-number dialog for the saved entry and shows the new number
    ''' if it is confirmed. Otherwise it runs the required-field checks (BefSave step 1) and then
    ''' draws the next number. StatusChanged enables this button in mode 1 by the branch's IsEdit
    ''' value, and always in mode 2.
    ''' </summary>
    Private Sub btnAutoID_Click(sender As Object, e As EventArgs) Handles btnAutoID.Click
        If iStatus = 1 Then
            With New AD_frmChangeKey
                .MenuID = MenuAllow.MenuID
                .MenuName = Text
                .MRowID = CType(txtMRowID.Text, String)
                .EntryID1 = CType(txtEntryID.Text, String)
                .IsCL = False
                .MaxLen = txtEntryID.Properties.MaxLength
                If .ShowDialog() = DialogResult.OK Then txtEntryID.Text = .EntryID2
            End With
            Exit Sub
        End If

        If BefSave(1) Then SetAutoID()
    End Sub
#End Region
#Region "ActionBar Event"
    ''' <summary>
    ''' Turns the list filter off, sets mode 2, adds a header row through ListAdd and reloads
    ''' details for it. SetActionBar then passes mode 2 to the action bar.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickAdd(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickAdd
        dgvList.ActiveFilterEnabled = False
        iStatus = 2
        List.ListAdd()
        ItemLoad()
        SetActionBar()
    End Sub

    ''' <summary>
    ''' Setting Sender.Tag to Deny makes ClickDel skip the delete. It is set when ItemBal_Del
    ''' returns False, and a Deny already present is kept.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickDelBef(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickDelBef
        SetActionBar()
        If Sender.Tag.Equals("Deny") Then Exit Sub
        If Not List.ItemBal_Del() Then Sender.Tag = "Deny"
    End Sub

    ''' <summary>
    ''' After a successful ListDel, the current row is removed from the binding and the change is
    ''' accepted, so the table holds no pending delete. The mode falls to 0 when the list is now
    ''' empty, and details are reloaded only in that case.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickDel(ByVal sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickDel
        If sender.Tag.Equals("Deny") Then Exit Sub
        If List.ListDel() Then
            List.ListBind.RemoveAt(List.ListBind.Position)
            List.ListData.AcceptChanges()
            iStatus = IIf(List.ListCount > 0, 1, 0)
            If iStatus = 0 Then ItemLoad()
        End If
    End Sub
    Private Sub JS_ActionBar1_ClickEditBef(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEditBef
        SetActionBar()
    End Sub
    ''' <summary>
    ''' A Deny from the pre-edit step cancels the edit. iStatus becomes 3 only after ListEdit and
    ''' ItemLoad have run.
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
    Private Sub JS_ActionBar1_ClickSaveBef(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSaveBef
        SetActionBar()
    End Sub
    ''' <summary>
    ''' Saves under one new SessionID in a fixed order: details, then balances, then the header. A
    ''' False from any step stops there and leaves the current mode in place. Only after all three
    ''' succeed does the form return to mode 1 and reload details.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickSave(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSave
        If Not BefSave(0) Then Exit Sub
        With List
            .SessionID = JS_NewID()
            If Not .ItemSave() Then Exit Sub
            If Not .ItemBal_Get() Then Exit Sub
            If Not .ListSave() Then Exit Sub
            iStatus = 1
            ItemLoad()
        End With
    End Sub
    ''' <summary>
    ''' Undoing an add removes the unsaved row, and undoing an edit rejects all pending changes in
    ''' ListData. Either way the position goes back to where it was before the action. If it is
    ''' already there, details are reloaded here, because no position change will reload them.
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
    ''' Runs on each mode change. It clears error marks, makes the detail grid editable only above
    ''' mode 1, sets the list grid, find bar and detail-grid sorting from CanClose, and clears the
    ''' detail filter and sort.
    ''' </summary>
    Private Sub JS_ActionBar1_StatusChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.StatusChanged
        JS_ErrorPro.Clear()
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
                ' In mode 1 the numbering button follows the selected branch's IsEdit column. Only
                ' mode 2 enables it unconditionally, and modes 2 and 3 both lock txtEntryID.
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
    ''' The Test item runs the full pre-save checks without saving anything, and IsCheckDetail runs
    ''' again after they pass.
    ''' </summary>
    Private Sub JS_ActionBar1_MenuClick(ByVal Sender As Object, ByVal e As EventArgs) Handles JS_ActionBar1.MenuClick
        Select Case Sender.Tag
            Case "Test"
                If Not BefSave(0) Then Exit Sub
                IsCheckDetail()
        End Select
    End Sub
#End Region
#Region "Status and Logs"
    ''' <summary>
    ''' Toggles the Status and Logs popups, only while browsing. When a popup opens, the entry bar
    ''' or log view is loaded for the current MRowID.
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
                        .Entry.TransID = List.TransID
                        .Entry.MRowID = CType(txtMRowID.Text, String)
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
                        .MRowID = CType(txtMRowID.Text, String)
                        .IsLogs = True
                        .IsInherit = True
                        .DataLoad()
                    End With
                End If
        End Select
    End Sub

#End Region
#Region "ADV default value"
    ''' <summary>
    ''' Opens the default-value editor for this transaction when the header button tagged ADV is
    ''' clicked.
    ''' </summary>
    Private Sub CustomHeaderButtonClick(sender As Object, e As DevExpress.XtraTab.ViewInfo.CustomHeaderButtonEventArgs) Handles tabControl2.CustomHeaderButtonClick
        If Not CType(e.Button, DevExpress.XtraEditors.Controls.EditorButton).Tag.Equals("ADV") Then Exit Sub

        With New AD_frmDefaultValue
            .MenuAllow = MenuAllow.Clone()
            .TransID = MenuAllow.MenuID
            .ShowDialog()
        End With
    End Sub
    ''' <summary>
    ''' Toggles the tools popup with CloseOnOuterClick off during the toggle and back on afterwards.
    ''' btnSelect is enabled only in modes 2 and 3.
    ''' </summary>
    Private Sub ToolsCustomHeaderButtonClick(sender As Object, e As DevExpress.XtraTab.ViewInfo.CustomHeaderButtonEventArgs) Handles tabControl3.CustomHeaderButtonClick
        flpTools.Options.CloseOnOuterClick = False
        If flpTools.IsPopupOpen Then
            flpTools.HidePopup()
        Else
            flpTools.ShowPopup()

            btnSelect.Enabled = (iStatus >= 2)
        End If
        flpTools.Options.CloseOnOuterClick = True
    End Sub
    ''' <summary>
    ''' Both stores must be filled; Or checks both, so each can be marked. A new SessionID links
    ''' this selection to the warranty dialog. On OK, ItemWM brings the picks into the details using
    ''' the dialog's IsAppend, and the detail grid is rebound. The popup stays open while the dialog
    ''' is shown.
    ''' </summary>
    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        If JS_ErrorValidate(cmbStoreID1, "") Or JS_ErrorValidate(cmbStoreID2, "") Then Exit Sub

        flpTools.Options.CloseOnOuterClick = False
        List.SessionID = JS_NewID()
        With New WM_frmWarranty
            .SessionID = List.SessionID
            .MenuAllow = MenuAllow.Clone
            .StoreID = cmbStoreID1.Text
            .OwnerID = cmbOwnerID1.Text
            .SKindID2 = cmbStoreID2.GetColumnValue("KindID")

            If .ShowDialog(Me) = DialogResult.OK Then
                List.ItemWM(.IsAppend)
                dgcItem.DataSource = List.ItemBind
            End If
        End With
        flpTools.Options.CloseOnOuterClick = True
    End Sub
#End Region
#Region "List drawing"
    ''' <summary>
    ''' Greys the EntryID cell of list rows whose iClosed value is above 0. Other columns and rows
    ''' with negative handles are drawn as usual.
    ''' </summary>
    Private Sub dgvList_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles dgvList.CustomDrawCell
        If e.Column Is Nothing Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub

        Select Case e.Column.Name
            Case "EntryID"
                With dgvList.GetDataRow(e.RowHandle)
                    If .Item("iClosed") > 0 Then
                        e.Appearance.BackColor = Color.Gray
                        e.Appearance.BackColor2 = Color.Gray
                    End If
                End With
        End Select
    End Sub

#End Region
End Class
