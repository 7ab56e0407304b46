' Drives a cash voucher screen: a list page of vouchers chosen through a find bar and an entry
' page whose header controls and detail grid follow the list's current row, all backed by one
' CD_clsCash object. The mode field iStatus (0 no rows, 1 browsing, 2 adding, 3 editing) gates
' nearly every handler, and the action bar's StatusChanged event reconfigures the controls for it.
' Moving the list position changes the bound txtMRowID, whose TextChanged handler reloads the
' detail lines. Saving runs BefSave for header, detail and entry number checks, then DetailSave,
' then ListSave. Option Compare Text makes `=` and Select Case string tests case-insensitive;
' calls to Equals stay case-sensitive.
Option Compare Text
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.Utils.Frames
Imports DevExpress.Utils.Win
Imports DevExpress.XtraBars.Docking

Public Class CD_frmCash
    ''' <summary>
    ''' Shared by every handler: holds the list rows, their binding source and the detail table.
    ''' TransID is set in Me_Load and must be set before FindBar builds its filter from it.
    ''' </summary>
    Private Property List As New CD_clsCash

#Region "List"
    ''' <summary>
    ''' Loads the layout saved under the menu ID and turns on checkbox row selection. The find panel
    ''' starts auto-hidden until F7 opens it.
    ''' </summary>
    Private Sub GridList()
        dgcList.Dock = DockStyle.Fill
        Dim GL As New JS_GridLayout
        With GL
            .GridID = MenuAllow.MenuID
            .GridView = dgvList
            .GridLayout()
        End With
        GL = Nothing
        With dgvList
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.ShowCheckBoxSelectorInColumnHeader = DefaultBoolean.True
            .OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        End With
        DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
    End Sub
    ''' <summary>
    ''' The default search is PeriodID Like the current period. Except limits rows to this
    ''' transaction type, and users with role below 7 and iSPC above 1 see only their own vouchers.
    ''' For example, TransID "CP", role 5 and iSPC 2 give " (G.TransID='CP') AND
    ''' (G.CreatorID='&lt;login&gt;')".
    ''' </summary>
    Private Sub FindBar()
        '********************FindBar*********************
        Dim JLF As New JS_Find
        With JLF
            .DataField = "PeriodID"
            .DataFunc = "Like"
            .DataValue = JS_PeriodID
        End With
        With JS_FindBar1
            .IsLockNoneFind = True
            .FindDefaultAdd(JLF)
            .Except = " (G.TransID='" & List.TransID & "')"
            If Js_UserRoles < 7 Then
                If MenuAllow.iSPC > 1 Then
                    .Except = .Except & " AND (G.CreatorID='" & JS_LoginID & "')"
                End If
            End If
            .FindLoad(List.TransID)
            .Find()
        End With
        '************************************************
    End Sub
#End Region
#Region "Entry"

    ''' <summary>
    ''' Every menu uses the fixed layout ID "CRP". Rows are edited in place and can be added or
    ''' deleted. Sorting stays off so the focused-row checks in DetailAdd mean "last row".
    ''' </summary>
    Private Sub GridDetail()
        dgcDetail.Dock = DockStyle.Fill
        Dim GL As New JS_GridLayout
        With GL
            .GridID = "CRP"
            .GridView = dgvDetail
            .GridLayout()
        End With
        GL = Nothing
        With dgvDetail
            .OptionsBehavior.AllowAddRows = DefaultBoolean.True
            .OptionsBehavior.AllowDeleteRows = DefaultBoolean.True
            .OptionsBehavior.EditingMode = DevExpress.XtraGrid.Views.Grid.GridEditingMode.Inplace
            .OptionsBehavior.EditorShowMode = EditorShowMode.Default
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
            .OptionsCustomization.AllowSort = False
        End With
        'Cột PRID
        Dim ColEdit As JS_ComboX = TryCast(dgvDetail.Columns("PRID").ColumnEdit, JS_ComboX)
        Dim CL_Item As New CL_cmbPRList
        With CL_Item
            .ComboX = ColEdit
            ' Menu "CR" offers only unlocked KindID 'T' items; any other menu offers KindID 'C'
            ' items.
            If MenuAllow.MenuID = "CR" Then
                .Where = " WHERE ((P.IsLocked=0) AND (P.KindID='T'))"
            Else
                .Where = " WHERE ((P.IsLocked=0) AND (P.KindID='C'))"
            End If
            .DataLoad()
        End With
        CL_Item = Nothing
    End Sub
    ''' <summary>
    ''' Does nothing until the form has been shown, so events raised during loading do not query
    ''' detail data early. Otherwise reloads the lines for the current voucher and rebinds the grid.
    ''' </summary>
    Private Sub DetailLoad()
        If Not Me.IsShowed Then Exit Sub
        List.DetailLoad()
        dgcDetail.DataSource = List.DetailBind
    End Sub
    ''' <summary>
    ''' Works only while adding or editing. It commits pending edits so the total summary is
    ''' current, then adds a blank line only when the last row is focused and its Amount is nonzero.
    ''' Example: with 3 rows, focus on row 1 exits, and focus on row 2 with Amount 0 exits. With
    ''' Amount 50 on row 2, a fourth row is added.
    ''' </summary>
    Private Sub DetailAdd()
        If iStatus <= 1 Then Exit Sub
        If List.DetailData Is Nothing Then Exit Sub
        List.DetailData.AcceptChanges()
        dgvDetail.UpdateTotalSummary()
        'Xử lý thêm Detail không nhập 2 lần
        If dgvDetail.RowCount > 0 Then
            If dgvDetail.FocusedRowHandle < dgvDetail.RowCount - 1 Then Exit Sub
            If dgvDetail.GetRowCellValue(dgvDetail.FocusedRowHandle, "Amount") = 0 Then Exit Sub
        End If
        DetailNew()
    End Sub
    Public Function DetailNew() As DataRow
        Dim DR As DataRow = List.DetailNew()
        Return DR
    End Function
    ''' <summary>
    ''' Commits edits, then re-checks every line: each row's old errors are cleared first, even for
    ''' skipped rows. A nonzero-Amount line without PRID gets a cell error, and its column is made
    ''' visible so the error icon can be seen. Returns False if any row in the table still has
    ''' errors.
    ''' </summary>
    Private Function IsCheckDetail() As Boolean
        Dim Flag As Boolean = True
        dgvDetail.ErrorReset()
        List.DetailData.AcceptChanges()
        With List.DetailData
            For Each DRow As DataRow In List.DetailData.Rows
                With DRow
                    .ClearErrors()
                    'Kiểm bỏ qua dòng sum=0
                    If .Item("Amount") = 0 Then Continue For
                    If (JS_IsNull(.Item("PRID"), "")).Equals("") Then
                        .SetColumnError("PRID", "Ô (Cell) này bắt buộc nhập.")
                        dgvDetail.Columns("PRID").Visible = True
                    End If
                    If .HasErrors Then .RowError = "Dòng này có Ô (Cell) bị báo lỗi"
                End With
            Next
            If .HasErrors Then Flag = False
        End With
        Return Flag
    End Function
    ''' <summary>
    ''' Fills the master and detail from the scanned text, then empties the box so the next scan
    ''' starts clean.
    ''' </summary>
    Private Sub EntryScan()
        List.ListGWT(txtEntryScan.Text)
        List.DetailGWT(txtEntryScan.Text)
        dgcDetail.DataSource = List.DetailBind
        txtEntryScan.Text = ""
    End Sub
    ''' <summary>
    ''' While adding or editing, a new PRID is looked up in the combo's data source and its PRName
    ''' is copied into the row. A key with no matching source row leaves PRName unchanged.
    ''' </summary>
    Private Sub dgvDetail_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles dgvDetail.CellValueChanged
        If iStatus <= 1 Then Exit Sub
        Dim DR As DataRow = dgvDetail.GetDataRow(e.RowHandle)
        Select Case e.Column.Name
            Case "PRID"
                Dim ComboX As JS_ComboX = TryCast(dgvDetail.Columns(e.Column.Name).ColumnEdit, JS_ComboX)
                If ComboX Is Nothing Then Exit Sub
                Dim CVal As String = dgvDetail.GetRowCellValue(e.RowHandle, e.Column.Name)
                Dim DRd As Object = ComboX.GetDataSourceRowByKeyValue(CVal)
                If DRd Is Nothing Then Exit Sub
                Select Case e.Column.Name
                    Case "PRID"
                        With DR
                            .Item("PRName") = DRd.Item("PRName")
                        End With
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Reacts only to double-clicks on real data rows while browsing.
    ''' </summary>
    Private Sub dgvDetail_RowCellClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgvDetail.RowCellClick
        If iStatus <> 1 Then Exit Sub
        If e.Clicks <= 1 Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub
        Select Case e.Column.Name
            Case "WTID"
        End Select
    End Sub
    ''' <summary>
    ''' A click on the grid and the grid's add-row request both go through DetailAdd, which decides
    ''' whether a new line is needed.
    ''' </summary>
    Private Sub dgvItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetail.Click
        DetailAdd()
    End Sub
    Private Sub dgcItem_SetAddRow() Handles dgcDetail.SetAddRow
        DetailAdd()
    End Sub

    ''' <summary>
    ''' Another screen can leave an EntryID in MenuAllow.ParaFR to open a voucher. Unless a voucher
    ''' is being added or edited, the default search is replaced by that EntryID and run. The value
    ''' is then cleared so later activations do not search again.
    ''' </summary>
    Private Sub Me_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If MenuAllow.ParaFR.EntryID.Equals("") Then Exit Sub
        If iStatus > 1 Then Exit Sub
        Dim JLF As New JS_Find
        With JLF
            .DataField = "EntryID"
            .DataFunc = "Like"
            .DataValue = MenuAllow.ParaFR.EntryID
        End With
        With JS_FindBar1
            .FindDefaultClear()
            .FindDefaultAdd(JLF)
            .FindLoad(List.TransID)
            .Find()
        End With
        MenuAllow.ParaFR.EntryID = ""
    End Sub
    ''' <summary>
    ''' Selects every page of each tab control from last to first, so each page is visited once and
    ''' each control ends on page 0.
    ''' </summary>
    Private Sub Me_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        'Hiện phần master
        For i As Integer = tabControl1.TabPages.Count - 1 To 0 Step -1
            tabControl1.SelectedTabPageIndex = i
        Next i
        'Ẩn Tabcontrol Master
        For i As Integer = tabControl2.TabPages.Count - 1 To 0 Step -1
            tabControl2.SelectedTabPageIndex = i
        Next i
        For i As Integer = tabControl3.TabPages.Count - 1 To 0 Step -1
            tabControl3.SelectedTabPageIndex = i
        Next i
    End Sub
    ''' <summary>
    ''' Order matters here: TransID must be set before FindBar, and the grids and combos are set up
    ''' before DataBind attaches the header controls to List.ListBind.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        List.TransID = MenuAllow.MenuID
        If List.TransID.Equals("CP") Then
            Me.Text = "Phiếu chi"
            grbList.Text = "PHIẾU CHI"
            lblPayor.Text = "Người nhận:"
        End If        '***************dgvList****************
        GridList()
        '******************dgvDetail*********************
        GridDetail()
        ComboLoad()
        FindBar()
        DataBind()

        ' A zero width hides the field, but it stays bound, so its TextChanged still fires on each
        ' row change and drives detail loading.
        txtMRowID.Width = 0
        ' Keeps Enter inside the scan box so its KeyDown handler can run the scan.
        txtEntryScan.EnterMoveNextControl = False
        ' The "Copy" and "Test" tags added here are dispatched in JS_ActionBar1_MenuClick.
        JS_ActionBar1.MenuItemAdd("btnAdd", "mnuCopy", "Sao chép (Ctrl+N)", "Copy", My.Resources.Notes2)
        JS_ActionBar1.MenuItemAdd("btnSave", "mnutest", "Kiểm tra trước khi lưu", "Test", My.Resources.Apply_16x16)
    End Sub
    ''' <summary>
    ''' F8 jumps to the detail grid. F7 opens the find panel on the list page and focuses the scan
    ''' box elsewhere.
    ''' </summary>
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F8
                dgcDetail.SetFocus()
            Case Keys.F7
                If tabControl1.SelectedTabPageIndex = pageList.TabIndex Then
                    DockPanel1.Show()
                    JS_FindBar1.Focus()
                Else
                    txtEntryScan.Focus()
                End If
        End Select
    End Sub
#End Region
    ''' <summary>
    ''' Fires whenever the bound list position moves. It reloads detail only while browsing or
    ''' empty, and only when the entry page is visible; the tab-change handler covers the list page
    ''' case.
    ''' </summary>
    Private Sub txtMRowID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMRowID.TextChanged
        If iStatus > 1 Then Exit Sub
        If tabControl1.SelectedTabPage IsNot pageEntry Then Exit Sub
        ' MRowID is bound before BranchID, so the branch is read from the row first.
        If iStatus = 1 Then cmbBranchID.DataBindings("Text").ReadValue()
        ' Re-keying an existing voucher is allowed only while browsing, and only when the branch
        ' row's IsEdit column is true.
        btnAutoID.Enabled = iStatus = 1 AndAlso CBool(cmbBranchID.GetColumnValue("IsEdit"))
        DetailLoad()
    End Sub
    ''' <summary>
    ''' The row-change handler skips detail loading off the entry page, so switching to the entry
    ''' page while browsing loads the detail here.
    ''' </summary>
    Private Sub tabControl1_SelectedPageChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tabControl1.SelectedPageChanged
        Select Case tabControl1.SelectedTabPage.Name
            Case pageList.Name
                dgvList.ActiveFilterEnabled = iStatus <= 1
            Case pageEntry.Name
                dgvList.ActiveFilterEnabled = False
                If iStatus > 1 Then Exit Sub
                DetailLoad()
        End Select
    End Sub

    ''' <summary>
    ''' A new list result sets the mode to 1 if any rows came back and 0 otherwise, then shows the
    ''' list page.
    ''' </summary>
    Private Sub dgvList_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvList.DataSourceChanged
        iStatus = IIf(List.ListCount > 0, 1, 0)
        tabControl1.SelectedTabPage = pageList
    End Sub
    Private Sub dgvList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvList.DoubleClick
        tabControl1.SelectedTabPage = pageEntry
    End Sub
    Private Sub JS_FindBar1_FindClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_FindBar1.FindClick
        DataFind(JS_FindBar1.Where)
    End Sub
    ''' <summary>
    ''' The grid and the action bar share one binding source, so navigating in either moves the same
    ''' current voucher.
    ''' </summary>
    Private Sub DataFind(ByVal _Where As String)
        List.ListLoad(_Where)
        dgcList.DataSource = List.ListBind
        JS_ActionBar1.DataSource = List.ListBind
        dgvList.BestFitColumns()
    End Sub

#Region "Entry"

    ''' <summary>
    ''' The branch combo is filtered per menu with IsAllow on; the object combo lists unlocked
    ''' objects.
    ''' </summary>
    Private Sub ComboLoad()
        Dim Cbb As New AD_cmbBranchList
        With Cbb
            .MenuID = MenuAllow.MenuID
            .Combo = cmbBranchID
            .IsAllow = True
            .Where = " WHERE (IsLocked=0)"
            .DataLoad()
        End With
        Cbb = Nothing
        Dim Cbb3 As New CL_cmbObjectList
        With Cbb3
            .Combo = cmbObjectID
            .Where = " WHERE (IsLocked=0)"
            .DataLoad()
        End With
        Cbb3 = Nothing
    End Sub
    ''' <summary>
    ''' Each header control follows List.ListBind's current row with formatting enabled. BefSave and
    ''' SetAutoID call ListWrite to push control values back into the row.
    ''' </summary>
    Private Sub DataBind()
        txtMRowID.DataBindings.Add("Text", List.ListBind, "MRowID", True)
        txtEntryID.DataBindings.Add("Text", List.ListBind, "EntryID", True)
        cldEntryDate.DataBindings.Add("DateTime", List.ListBind, "EntryDate", True)

        cmbObjectID.DataBindings.Add("Text", List.ListBind, "ObjectID", True)

        cmbBranchID.DataBindings.Add("Text", List.ListBind, "BranchID", True)

        txtContact.DataBindings.Add("Text", List.ListBind, "Contact", True)

        txtMemo1.DataBindings.Add("Text", List.ListBind, "Memo1", True)
        txtMemo2.DataBindings.Add("Text", List.ListBind, "Memo2", True)
    End Sub

#Region "Tool Icon Entry"
    ''' <summary>
    ''' Switches to the entry page and hands the action bar the current mode and voucher keys before
    ''' it carries out add, edit, delete or save.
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
    ''' bStep 1 checks only object and branch, for the debt and auto-number buttons. bStep 0 also
    ''' checks memo and contact, requires at least one detail row and validates the lines. Because
    ''' Or evaluates both operands, both controls get their error marks. Empty Then branches mean
    ''' the code continues only when every check returns False.
    ''' </summary>
    Private Function BefSave(ByVal bStep As Byte) As Boolean
        Dim Flag As Boolean = False
        JS_ErrorPro.Clear()
        List.ListWrite()
        List.iSave = iStatus
        If JS_ErrorValidate(cmbObjectID, "") Or _
           JS_ErrorValidate(cmbBranchID, "") Then
        Else
            If bStep = 1 Then Return True
            txtMemo2.Focus()
            If JS_ErrorValidate(txtMemo1, "") Or _
               JS_ErrorValidate(txtContact, "") Then
            ElseIf dgvDetail.RowCount <= 0 Then
                JS_ActionBar1.MsgSet = "Anh/Chị chưa nhập dữ liệu chi tiết."
            ElseIf IsCheckDetail() Then
                ' A blank entry number is generated first. If the number already exists, one new
                ' number is drawn; if that also exists, the field is flagged as duplicate and
                ' saving stops.
                If JS_ErrorValidate(txtEntryID, "") Then SetAutoID()
                Flag = True
                If List.ListExists() Then
                    SetAutoID()
                    If List.ListExists() Then
                        JS_ErrorPro.SetIconAlignment(txtEntryID, ErrorIconAlignment.MiddleLeft)
                        JS_ErrorPro.SetError(txtEntryID, "Số chứng từ bị trùng.")
                        Flag = False
                    End If
                End If
            End If
        End If
        ' Any failed check, including bStep 1 ones, shows the ErrorSave status.
        If Not Flag Then JS_ShowStatus(Me, "ErrorSave")
        Return Flag

    End Function
    ''' <summary>
    ''' Draws the next number for this transaction, date and branch with an empty ObjectID.
    ''' ListWrite copies it into the bound row so the following ListExists checks the new value.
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

#Region "Custom click on Group"
    ''' <summary>
    ''' Works only while browsing. Each button toggles its popup: an open popup is just closed,
    ''' otherwise it opens and loads status or logs for the current voucher.
    ''' </summary>
    Private Sub CustomButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles grbList.CustomButtonClick
        If iStatus <> 1 Then Exit Sub
        Select Case e.Button.Properties.Tag
            Case "Status"
                If flpStatus.IsPopupOpen Then flpStatus.HidePopup() : Exit Sub
                flpStatus.ShowPopup()
                With JS_EntryBar1
                    .Entry.TransID = List.TransID
                    .Entry.MRowID = txtMRowID.Text
                    .Entry.iSave = iStatus
                    .DataLoad()
                End With
            Case "Task"
                If flpLogs.IsPopupOpen Then flpLogs.HidePopup() : Exit Sub
                flpLogs.ShowPopup()
                With JS_EntryLogs1
                    .MenuID = List.TransID
                    .MRowID = txtMRowID.Text
                    .IsLogs = True
                    .IsInherit = True
                    .DataLoad()
                End With
            Case Else
        End Select
    End Sub
    Private Sub JS_EntryBar1_EntryStatusChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles JS_EntryBar1.EntryStatusChanged
        ' Closing or reopening refreshes the voucher's row, so the list shows its new iClosed.
        List.ListEdit()
    End Sub
    Private Sub CustomHeaderButtonClick2(ByVal sender As System.Object, ByVal e As DevExpress.XtraTab.ViewInfo.CustomHeaderButtonEventArgs) Handles tabControl2.CustomHeaderButtonClick
        If CType(e.Button, DevExpress.XtraEditors.Controls.EditorButton).Tag.Equals("ADV") Then
            Dim frm As New AD_frmDefaultValue
            With frm
                .MenuAllow = MenuAllow.Clone
                .TransID = MenuAllow.MenuID
                .ShowDialog()
            End With
        End If
    End Sub
    ''' <summary>
    ''' Toggles the utilities popup. The debt button inside is enabled only while adding or editing.
    ''' </summary>
    Private Sub CustomHeaderButtonClick3(ByVal sender As System.Object, ByVal e As DevExpress.XtraTab.ViewInfo.CustomHeaderButtonEventArgs) Handles tabControl3.CustomHeaderButtonClick
        If flpUltilities.IsPopupOpen Then flpUltilities.HidePopup() : Exit Sub
        flpUltilities.ShowPopup()
        btnDebtBal.Enabled = iStatus > 1
    End Sub
#End Region
    ''' <summary>
    ''' The popup must not close on the outer click that opens the dialog, so outer-click closing is
    ''' turned off until the dialog returns. A fresh SessionID is shared with the dialog; on OK,
    ''' DetailDebt(True) rebuilds the lines and the grid is rebound.
    ''' </summary>
    Private Sub btnDebtBal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDebtBal.Click
        If Not BefSave(1) Then Exit Sub
        flpUltilities.Options.CloseOnOuterClick = False
        List.SessionID = JS_NewID()
        Dim frm As New CD_frmDebtBal
        With frm
            .SessionID = List.SessionID
            .MenuAllow = MenuAllow.Clone
            .BranchID = cmbBranchID.Text
            .ObjectID = cmbObjectID.Text
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                List.DetailDebt(True)
                dgcDetail.DataSource = List.DetailBind
            End If
        End With
        flpUltilities.Options.CloseOnOuterClick = True
    End Sub
    Private Sub cmbObjectID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbObjectID.TextChanged
        txtObjectName.Text = cmbObjectID.GetColumnValue("ObjectName")
    End Sub
    ''' <summary>
    ''' While browsing, this opens the key-change dialog to renumber the saved voucher. While
    ''' adding, it checks object and branch and then draws a new number.
    ''' </summary>
    Private Sub btnAutoID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAutoID.Click
        If iStatus = 1 Then
            Dim frm2 As New AD_frmChangeKey
            With frm2
                .MenuID = MenuAllow.MenuID
                .MenuName = Me.Text
                .MRowID = txtMRowID.Text
                .EntryID1 = txtEntryID.Text
                .IsCL = False
                .MaxLen = txtEntryID.Properties.MaxLength
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    txtEntryID.Text = .EntryID2
                End If
            End With
            Exit Sub
        End If
        If Not BefSave(1) Then Exit Sub
        SetAutoID()
    End Sub

    Private Sub txtEntryScan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEntryScan.KeyDown
        If e.KeyCode = Keys.Enter Then EntryScan()
    End Sub
    ''' <summary>
    ''' Turns off the list filter, enters add mode, appends the new voucher, and loads its empty
    ''' detail.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickAdd(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickAdd
        dgvList.ActiveFilterEnabled = False
        iStatus = 2

        List.ListAdd()

        DetailLoad()
        SetActionBar()
    End Sub
    Private Sub JS_ActionBar1_ClickDelBef(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickDelBef
        SetActionBar()
    End Sub
    ''' <summary>
    ''' A "Deny" tag means the action bar refused the delete. After a successful delete, the current
    ''' row is dropped and committed and the mode is recomputed. With no rows left, DetailLoad
    ''' clears the detail, since no row change will trigger it.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickDel(ByVal sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickDel
        If sender.Tag.Equals("Deny") Then Exit Sub
        If List.ListDel Then
            List.ListBind.RemoveAt(List.ListBind.Position)
            List.ListData.AcceptChanges()
            iStatus = IIf(List.ListCount > 0, 1, 0)
            If iStatus = 0 Then DetailLoad()
        End If
    End Sub
    Private Sub JS_ActionBar1_ClickEditBef(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEditBef
        SetActionBar()
    End Sub
    ''' <summary>
    ''' Refreshes the voucher and its lines from storage before switching to edit mode.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEdit
        If sender.Tag.Equals("Deny") Then Exit Sub

        List.ListEdit()
        DetailLoad()

        iStatus = 3
    End Sub
    ''' <summary>
    ''' Shows the entry page first so the Amount total comes from the current voucher's lines.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickPrint(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickPrint
        tabControl1.SelectedTabPage = pageEntry
        List.ListPrint(CDec(dgvDetail.Columns("Amount").SummaryItem.SummaryValue))
    End Sub
    Private Sub JS_ActionBar1_ClickSaveBef(ByVal sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSaveBef
        SetActionBar()
    End Sub
    ''' <summary>
    ''' Detail lines are saved before the header, and a detail failure stops the header save. Only a
    ''' successful header save returns to browse mode and reloads the lines.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickSave(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSave

        If Not BefSave(0) Then Exit Sub
        With List
            .SessionID = JS_NewID()
            If Not .DetailSave Then Exit Sub

            If .ListSave Then
                iStatus = 1
                DetailLoad()
            End If
        End With

    End Sub
    ''' <summary>
    ''' Undoing an add removes the new row; undoing an edit rejects all uncommitted list changes. If
    ''' the position then differs from the one before the action, restoring it fires the row-change
    ''' path and reloads detail. If it is the same, detail is reloaded directly.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickUndo(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickUndo
        Select Case iStatus
            Case 2  '---adding
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges()
                iStatus = IIf(List.ListCount > 0, 1, 0)
            Case 3  'editing
                List.ListData.RejectChanges()
                iStatus = 1
            Case Else
        End Select
        If List.ListBind.Position = JS_ActionBar1.PositionOld Then
            DetailLoad()
        Else
            List.ListBind.Position = JS_ActionBar1.PositionOld
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the control state for the new mode. The detail grid is read-only unless adding or
    ''' editing, and its filter and sort are always cleared. In add mode the number can be generated
    ''' but not typed; in edit mode both stay off.
    ''' </summary>
    Private Sub JS_ActionBar1_StatusChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.StatusChanged
        JS_ErrorPro.Clear()
        btnAutoID.Enabled = False
        dgcList.Enabled = CanClose
        dgvList.ActiveFilterEnabled = iStatus = 1
        JS_FindBar1.Enabled = CanClose
        With dgvDetail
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
            Case Else
        End Select
    End Sub
    ''' <summary>
    ''' "Test" runs the full save checks without saving, then re-checks the lines.
    ''' </summary>
    Private Sub JS_ActionBar1_MenuClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.MenuClick
        Select Case Sender.Tag
            Case "Copy"
                Copy()
            Case "Test"
                If Not BefSave(0) Then Exit Sub
                IsCheckDetail()
            Case Else
        End Select
    End Sub
    Private Sub JS_ActionBar1_ControlShortcut(sender As Object, e As KeyEventArgs) Handles JS_ActionBar1.ControlShortcut
        Select Case e.KeyCode
            Case Keys.N
                Copy()
            Case Else
        End Select
    End Sub
    ''' <summary>
    ''' Needs add permission and a current voucher. The voucher is copied into a new entry, and each
    ''' detail line's RowID is blanked so the lines no longer carry the source voucher's row IDs.
    ''' </summary>
    Private Sub Copy()
        If Not JS_ActionBar1.AddEnable Then Exit Sub
        If iStatus <= 0 Then Exit Sub
        tabControl1.SelectedTabPage = pageEntry
        iStatus = 2
        List.ListCopy()
        For Each Row As DataRow In List.DetailData.Rows
            Row("RowID") = ""
        Next
    End Sub

#End Region

#Region "Event Checking"
    ''' <summary>
    ''' Only the EntryID cell of a voucher whose iClosed is above 0 is painted gray.
    ''' </summary>
    Private Sub dgvList_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles dgvList.CustomDrawCell
        If e.Column Is Nothing Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub
        Select Case e.Column.Name
            Case "EntryID"
                'Sửa lại mầu cho dòng
                Dim DR As DataRow = dgvList.GetDataRow(e.RowHandle)
                If DR("iClosed") > 0 Then
                    e.Appearance.BackColor = Color.Gray
                    e.Appearance.BackColor2 = Color.Gray
                End If
        End Select
    End Sub
#End Region

End Class
