' Builds and runs a work-order entry form: it sets up the list, log and detail grids, fills the
' lookup combos, binds the header controls to the current list record, and validates and saves
' entries. List is the shared state. DataFind loads it, DataBind ties controls to its ListBind,
' and the detail grid edits its ItemData. Saving runs through BefSave, which checks the header,
' then the detail rows through IsHaveDetail and IsCheckDetail, and then gives the entry a unique
' EntryID. iStatus gates editing: detail handlers do nothing while it is 1 or lower.
Option Compare Text
Imports DevExpress.Data.Filtering
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports System.ComponentModel
Imports System.Drawing

Partial Public Class WM_frmWork
    Inherits Normevel.Libs.JS_Form


#Region "Load"
    ''' <summary>
    ''' Each grid gets its own layout ID built from MenuAllow.MenuID, so saved layouts do not
    ''' collide. For a MenuID of "W1" the IDs are "W1" here, "W1Z" for the log grid and "W1I" for
    ''' the item grid. Both grids allow selecting single cells across several rows.
    ''' </summary>
    Private Sub GridList()
        dgcList.Dock = DockStyle.Fill
        Dim LO As New JS_GridLayout
        With LO
            .GridID = MenuAllow.MenuID
            .GridView = dgvList
            .GridLayout()
        End With
        With dgvList
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.ShowCheckBoxSelectorInColumnHeader = DefaultBoolean.Default
            .OptionsSelection.MultiSelectMode = GridMultiSelectMode.CellSelect
        End With

        dgcLogs.Dock = DockStyle.Fill
        Dim LO2 As New JS_GridLayout
        With LO2
            .GridID = String.Format("{0}Z", MenuAllow.MenuID)
            .GridView = dgvLogs
            .GridLayout()
        End With
        With dgvLogs
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.ShowCheckBoxSelectorInColumnHeader = DefaultBoolean.Default
            .OptionsSelection.MultiSelectMode = GridMultiSelectMode.CellSelect
        End With

        DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
    End Sub
    Private Sub FindBarLoad()
        Dim FindAdd As New JS_Find
        With FindAdd
            .DataField = "RepairID"
            .DataFunc = "="
            .DataValue = "0NEW"
        End With

        With JS_FindBar1
            .IsLockNoneFind = False
            .FindLoad(MenuAllow.MenuID)
            .Find()
        End With
    End Sub
    ''' <summary>
    ''' Every combo is filled before DataBind runs in Me_Load. Most lists are limited to unlocked
    ''' records, and the two store combos to one store kind.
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

        With New CL_cmbReasonList
            .Combo = cmbReasonID
            .Where = " WHERE (IsLocked=0)"
            .DataLoad()
        End With

        With New CL_cmbStoreList
            .IsAllow = True
            .Combo = cmbWStoreID
            .Where = " WHERE ((S.IsLocked=0) AND (S.KindID='5SC'))"
            .DataLoad()
        End With
        ' With exactly one warehouse available it is preselected, so DataFind gets a store without
        ' user input.
        If cmbWStoreID.ItemCount = 1 Then cmbWStoreID.ItemIndex = 0

        With New CL_cmbStoreList
            .IsAllow = True
            .Combo = cmbStoreID
            .Where = " WHERE ((S.IsLocked=0) AND (S.KindID='5SC'))"
            .DataLoad()
        End With

        With New AD_cmbUserList
            .Combo = cmbOwnerID
            ' Owners are the unlocked users of the login branch. Replace doubles each apostrophe
            ' so that a branch ID containing one stays inside the SQL string literal.
            .Where = " WHERE ((BranchID='" & Replace(JS_BranchID, "'", "''") & "') AND (IsLocked=0))"
            .DataLoad()
        End With
    End Sub
    ''' <summary>
    ''' Every control is bound with formatting on to List.ListBind, the same source DataFind gives
    ''' to the list grid and action bar. The fields therefore show whichever record that source is
    ''' positioned on.
    ''' </summary>
    Private Sub DataBind()
        txtMRowID.DataBindings.Add(New Binding("Text", List.ListBind, "MRowID", True))
        txtWRowID.DataBindings.Add(New Binding("Text", List.ListBind, "WRowID", True))
        txtEntryID.DataBindings.Add(New Binding("Text", List.ListBind, "EntryID", True))
        cldEntryDate.DataBindings.Add(New Binding("DateTime", List.ListBind, "EntryDate", True))
        txtWRID.DataBindings.Add(New Binding("Text", List.ListBind, "WRID", True))
        cldWRDate.DataBindings.Add(New Binding("DateTime", List.ListBind, "WRDate", True))
        cldDueDate.DataBindings.Add(New Binding("DateTime", List.ListBind, "DueDate", True))
        txtObjectID.DataBindings.Add(New Binding("Text", List.ListBind, "ObjectID", True))
        txtContact.DataBindings.Add(New Binding("Text", List.ListBind, "Contact", True))
        txtMobile.DataBindings.Add(New Binding("Text", List.ListBind, "Mobile", True))
        cmbBranchID.DataBindings.Add(New Binding("Text", List.ListBind, "BranchID", True))
        cmbKindID.DataBindings.Add(New Binding("Text", List.ListBind, "KindID", True))
        txtItemID.DataBindings.Add(New Binding("Text", List.ListBind, "ItemID", True))
        txtSeriNo.DataBindings.Add(New Binding("Text", List.ListBind, "SeriNo", True))

        cmbErrorID.DataBindings.Add(New Binding("Text", List.ListBind, "ErrorID", True))
        cmbRepairID.DataBindings.Add(New Binding("Text", List.ListBind, "RepairID", True))
        cmbTestID.DataBindings.Add(New Binding("Text", List.ListBind, "TestID", True))
        cmbReasonID.DataBindings.Add(New Binding("Text", List.ListBind, "ReasonID", True))
        txtRepairedNote.DataBindings.Add(New Binding("Text", List.ListBind, "RepairedNote", True))

        cmbStoreID.DataBindings.Add(New Binding("Text", List.ListBind, "StoreID", True))
        cmbOwnerID.DataBindings.Add(New Binding("Text", List.ListBind, "OwnerID", True))
    End Sub
    ''' <summary>
    ''' StoreID and IsStore are set before ListLoad so the load uses the current warehouse and
    ''' checkbox.
    ''' </summary>
    Private Sub DataFind(ByVal _Where As String)
        List.TransID = MenuAllow.MenuID
        List.StoreID = cmbWStoreID.Text
        List.IsStore = chkIsStore.Checked
        List.ListLoad(_Where)
        dgcList.DataSource = List.ListBind
        JS_ActionBar1.DataSource = List.ListBind

        dgvList.BestFitColumns()
        ' After loading, the grid shows only rows whose WOwnerID contains the login ID. Rows from
        ' other owners stay in the data but are hidden.
        Dim Filter As CriteriaOperator = New FunctionOperator(FunctionOperatorType.Contains, New OperandProperty("WOwnerID"), JS_LoginID)
        dgvList.ActiveFilterCriteria = Filter
    End Sub
    ''' <summary>
    ''' Switches to the entry page and passes the action bar the current status, menu, record,
    ''' branch and date before ActionBarGet.
    ''' </summary>
    Private Sub SetActionBar()
        tabList.SelectedTabPage = pageEntry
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
#End Region

#Region "Save"
    ''' <summary>
    ''' Returns True when the entry may be saved. bStep 1 checks only the header combos and returns
    ''' before any error status is shown. Other values also check the detail rows and the EntryID.
    ''' Every failure jumps to SaveEnd, which shows the save-error status.
    ''' </summary>
    Private Function BefSave(ByVal bStep As Byte) As Boolean
        JS_ErrorPro.Clear()
        Dim bOK As Boolean = False
        ' ListWrite pushes pending control edits into the list data before anything is checked.
        List.ListWrite()
        If JS_ErrorValidate(cmbRepairID, "") Then : GoTo SaveEnd
        End If

        ' A RepairID of "0NEW" passes at once, with no other header, detail or ID checks.
        If cmbRepairID.Text.Equals("0NEW") Then
            bOK = True
            GoTo SaveEnd
        End If
        ' Or does not short-circuit, so all four validators run and every empty combo is flagged
        ' in one pass.
        If JS_ErrorValidate(cmbErrorID, "") Or
            JS_ErrorValidate(cmbStoreID, "") Or
            JS_ErrorValidate(cmbOwnerID, "") Or
            JS_ErrorValidate(cmbReasonID, "") Then : GoTo SaveEnd
        End If
        'NEU CHI KIEM TRA DU LIEU NHAP
        If bStep = 1 Then : Return True
        End If

        txtRepairedNote.Focus()
        If Not IsHaveDetail() Then : GoTo SaveEnd
        End If
        If Not IsCheckDetail() Then : GoTo SaveEnd
        End If

        ' An empty EntryID gets a generated one. If the ID already exists, one new ID is tried,
        ' and a second clash is reported on txtEntryID.
        If JS_ErrorValidate(txtEntryID, "") Then
            SetAutoID()
        End If
        If List.ListExists() Then
            SetAutoID()
            If List.ListExists() Then
                JS_ErrorPro.SetIconAlignment(txtEntryID, ErrorIconAlignment.MiddleLeft)
                JS_ErrorPro.SetError(txtEntryID, "Số chứng từ bị trùng.")
                GoTo SaveEnd
            End If
        End If

        bOK = True
SaveEnd:
        If Not bOK Then
            JS_ShowStatus(Me, "ErrorSave")
        End If
        Return bOK
    End Function
    ''' <summary>
    ''' Counts only the detail rows created by the current login. None fails with a message. When
    ''' that single row is the whole table, its ItemID must also be filled; with more rows, no
    ''' ItemID is checked here.
    ''' </summary>
    Private Function IsHaveDetail() As Boolean
        Dim sql = From row As DataRow In List.ItemData
                  Where row.Field(Of String)("CreatorID").Equals(JS_LoginID)
                  Select row
        If sql.Count <= 0 Then
            JS_ActionBar1.MsgSet = "Anh/Chị phải nhập ít nhất một dòng LK để xác nhận đã sửa."
            Return False
        Else
            If sql.Count = 1 AndAlso List.ItemData.Rows.Count = 1 Then
                Dim dtRows As DataRow = sql.ElementAtOrDefault(0)
                If dtRows.Item("ItemID").Equals("") Then
                    dtRows.SetColumnError("ItemID", "Ô (Cell) này bắt buộc nhập.")
                    Return False
                End If
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Requests the next number for this menu, date and branch with an empty object ID, then calls
    ''' ListWrite so the new EntryID reaches the record before ListExists checks it again.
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
#End Region

    ''' <summary>
    ''' WRowID of the current list row, the mobile number and the contact are set before the dialog.
    ''' The remaining fields are added only when the dialog returns Yes, and the alert appears only
    ''' when ZaloSend returns True.
    ''' </summary>
    Private Sub ZaloSend(ByVal transID As String)
        Dim Zalo As New AD_clsZaloLormenix
        Dim frmZalo As New AD_frmZaloLormenix
        Dim dtRow As DataRow = List.ListPosition()
        With Zalo.Para
            .TransID = transID
            .MRowID = dtRow.Item("WRowID")
            .EntryText = txtMobile.Text
            .ObjectID = txtContact.Text
        End With
        frmZalo.ZaloLormenix = Zalo
        If frmZalo.ShowDialog(Me) <> DialogResult.Yes Then : Exit Sub
        End If
        With Zalo.Para
            .ObjCateID = txtObjectID.Text
            .EntryID = txtWRID.Text
            .SeriNo = txtSeriNo.Text
        End With
        If Not Zalo.ZaloSend() Then : Exit Sub
        End If
        JS_ShowAlert(Me, "Đã gửi tin Zalo.", "Thông báo . . .")
    End Sub

#Region "DetailData"
    Private Sub GridItem()
        dgcItem.Dock = DockStyle.Fill
        Dim LO As New JS_GridLayout
        With LO
            ' Sorting is turned off, so the order on screen stays the data order that ItemAddRow's
            ' last-row test relies on.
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

        Dim Combo As JS_ComboX = TryCast(dgvItem.Columns("ItemID").ColumnEdit, JS_ComboX)
        With New CL_cmbItemList
            .ComboX = Combo
            ' The ItemID editor offers unlocked items whose category kind is one of two codes. The
            ' ServFeeID editor offers unlocked fee entries.
            .Where = " WHERE ((I.IsLocked=0) AND (C.KindID IN ('2LK','9DV')))"
            .DataLoad()
        End With

        Dim Combo2 As JS_ComboX = TryCast(dgvItem.Columns("ServFeeID").ColumnEdit, JS_ComboX)
        With New CL_cmbServFee
            .ComboX = Combo2
            .Where = " WHERE (IsLocked=0)"
            .DataLoad()
        End With
    End Sub
    Private Sub ItemLoad()
        ' Detail rows load only once the form has been shown.
        If Not IsShowed Then : Exit Sub
        End If
        List.ItemLoad()
        dgcItem.DataSource = List.ItemBind
    End Sub
    ''' <summary>
    ''' Appends a blank detail row only in edit status, with detail data present and RepairID not
    ''' "0NEW". An empty grid always gets a row. Otherwise a row is added only when the focused row
    ''' is the last one and has both ItemID and ItemName. With 3 rows, handle 2 qualifies but handle
    ''' 1 does not.
    ''' </summary>
    Private Sub ItemAddRow()
        If iStatus <= 1 Then : Exit Sub
        End If
        If List.ItemData Is Nothing Then : Exit Sub
        End If
        If cmbRepairID.Text.Equals("0NEW") Then : Exit Sub
        End If
        ' AcceptChanges commits pending cell edits in ItemData before the summary is refreshed and
        ' the focused row is read.
        List.ItemData.AcceptChanges()
        dgvItem.UpdateTotalSummary()
        If dgvItem.RowCount <= 0 Then
        Else
            If dgvItem.FocusedRowHandle < dgvItem.RowCount - 1 Then : Exit Sub
            End If
            If JS_IsNull(dgvItem.GetRowCellValue(dgvItem.FocusedRowHandle, "ItemID").Equals(""), "") Then : Exit Sub
            End If
            If JS_IsNull(dgvItem.GetRowCellValue(dgvItem.FocusedRowHandle, "ItemName").Equals(""), "") Then : Exit Sub
            End If
        End If
        ItemNew()
    End Sub
    Public Function ItemNew() As DataRow
        Dim dtRow As DataRow = List.ItemNew()
        ' Defaults apply only while the table holds at most one row. The default ItemID is also
        ' written into the focused grid cell so the grid shows it.
        If List.ItemData.Rows.Count <= 1 Then
            JS_Defaults.ListSet(dtRow, List.TransID, "Item")
            If dgvItem.FocusedRowHandle >= 0 Then
                dgvItem.SetRowCellValue(dgvItem.FocusedRowHandle, "ItemID", dtRow.Item("ItemID"))
            End If
        End If
        Return dtRow
    End Function
    ''' <summary>
    ''' Blank rows are tolerated when the grid has more than one row and the row's ServAmt is 0. Two
    ''' rows with a blank second row and ServAmt 0 pass, but a single blank row is flagged. Flagging
    ''' ItemID also makes its column visible.
    ''' </summary>
    Private Function IsCheckDetail() As Boolean
        Dim bOK As Boolean = True
        dgvItem.ErrorReset()
        List.ItemData.AcceptChanges()

        With List.ItemData
            For Each dtRow As DataRow In List.ItemData.Rows
                With dtRow
                    .ClearErrors()
                    If .Item("ItemID").Equals("") Then
                        If dgvItem.RowCount > 1 AndAlso .Item("ServAmt") = 0 Then : Continue For
                        End If
                        .SetColumnError("ItemID", "Ô (Cell) này bắt buộc nhập.")
                        dgvItem.Columns("ItemID").Visible = True
                    End If
                    ' A row with a service amount but no fee ID returns False at once, so later
                    ' rows are not checked and this row gets no RowError.
                    If .Item("ServAmt") <> 0 Then
                        If .Item("ServFeeID").Equals("") Then
                            .SetColumnError("ServFeeID", "Ô (Cell) này bắt buộc nhập.")
                            Return False
                        End If
                    End If
                    If .HasErrors Then
                        .RowError = "Dòng này có Ô (Cell) bị báo lỗi"
                    End If
                End With
            Next
            ' The result comes from the table's HasErrors, which is set by any column error found
            ' in the loop.
            If .HasErrors Then
                bOK = False
            End If
        End With
        Return bOK
    End Function
    ''' <summary>
    ''' Choosing an item copies ItemName and UMName from the editor's source row and stamps today's
    ''' date. It then calls ItemAddRow, so picking an item in the last row appends a new one.
    ''' Changes to quantity, cost or service amount recalculate that row through Calc.AmtCalc, which
    ''' is told which column changed.
    ''' </summary>
    Private Sub dgvItem_CellValueChanged(ByVal sender As Object, ByVal e As CellValueChangedEventArgs) Handles dgvItem.CellValueChanged
        If iStatus <= 1 Then : Exit Sub
        End If
        Dim dtRow As DataRow = dgvItem.GetDataRow(e.RowHandle)
        Select Case e.Column.Name
            Case "ItemID"
                Dim myCombo As JS_ComboX = TryCast(dgvItem.Columns(e.Column.Name).ColumnEdit, JS_ComboX)
                If myCombo Is Nothing Then : Exit Sub
                End If
                Dim dwData As Object = myCombo.GetDataSourceRowByKeyValue(CStr(dgvItem.GetRowCellValue(e.RowHandle, e.Column.Name)))
                If dwData Is Nothing Then : Exit Sub
                End If

                Select Case e.Column.Name
                    Case "ItemID"
                        With dtRow
                            .Item("ItemName") = dwData.Item("ItemName")
                            .Item("UMName") = dwData.Item("UMName")
                            .Item("UsedDate") = Today
                        End With
                        ItemAddRow()
                End Select
            Case "ItemQty",
                 "UnitCost",
                 "ServAmt"
                Calc.AmtCalc(dtRow, e.Column.Name)
        End Select
    End Sub
    ''' <summary>
    ''' Rows whose iLocked is above 0 cannot be edited. A missing focused row leaves editing
    ''' allowed.
    ''' </summary>
    Private Sub dgvItem_ShowingEditor(ByVal sender As Object, ByVal e As CancelEventArgs) Handles dgvItem.ShowingEditor
        Dim dtRow As DataRow = dgvItem.GetDataRow(dgvItem.FocusedRowHandle)
        If dtRow Is Nothing Then : Exit Sub
        End If
        If dtRow("iLocked") > 0 Then
        Else : Exit Sub
        End If
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' Clicking the grid and the grid's add-row request both go through ItemAddRow and its
    ''' conditions.
    ''' </summary>
    Private Sub dgvItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles dgvItem.Click
        ItemAddRow()
    End Sub
    Private Sub dgcItem_SetAddRow() Handles dgcItem.SetAddRow
        ItemAddRow()
    End Sub
#End Region

#Region "Event"
    ''' <summary>
    ''' When another screen passes an EntryID through MenuAllow.ParaFR and the form is not editing,
    ''' the find bar defaults are replaced with a WRowID Like search, which is then run. Clearing
    ''' EntryID afterwards stops each later activation from repeating the search.
    ''' </summary>
    Private Sub Me_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        If MenuAllow.ParaFR.EntryID.Equals("") Then : Exit Sub
        End If
        If iStatus > 1 Then : Exit Sub
        End If
        Dim FindAdd As New JS_Find
        With FindAdd
            .DataField = "WRowID"
            .DataFunc = "Like"
            .DataValue = MenuAllow.ParaFR.EntryID
        End With
        With JS_FindBar1
            .FindDefaultClear()
            .FindDefaultAdd(FindAdd)
            .FindLoad(List.TransID)
            .Find()
        End With
        MenuAllow.ParaFR.EntryID = ""
    End Sub
    ''' <summary>
    ''' Selects every page of three tab controls from last to first, so each page is visited once
    ''' and each control ends on its first page.
    ''' </summary>
    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        For i = tabList.TabPages.Count - 1 To 0 Step -1
            tabList.SelectedTabPageIndex = i
        Next

        For i = tabControl2.TabPages.Count - 1 To 0 Step -1
            tabControl2.SelectedTabPageIndex = i
        Next

        For i = tabItem.TabPages.Count - 1 To 0 Step -1
            tabItem.SelectedTabPageIndex = i
        Next

    End Sub
    ''' <summary>
    ''' Grids and combos are set up before the find bar and the bindings. The three ID text boxes
    ''' stay bound but are shrunk to zero width so they are not seen.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        chkIsStore.Checked = True
        GridList()
        GridItem()
        ComboLoad()
        FindBarLoad()
        DataBind()
        txtWRowID.Width = 0
        txtMRowID.Width = 0
        txtEntryID.Width = 0
        JS_EntryLogs1.IsTabInherit = False
    End Sub
#End Region
End Class
