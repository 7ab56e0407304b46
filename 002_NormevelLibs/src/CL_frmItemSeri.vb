' A form for browsing and maintaining item serial records: a grid lists them and detail editors
' are bound to the same List.ListBind. Load sets up the grid, item combo, find bar and bindings in
' that order, and each find's Where clause goes through DataFind to reload List and rebind the
' grid and action bar. Action-bar handlers set iStatus (0 no rows, 1 browsing, 2 adding, 3
' editing), and StatusChanged enables or disables the grid, find bar and combo from it. When shown
' modally, the search is tied to ItemID, new rows take that item, and a double click or Select
' returns the focused row with DialogResult OK.
Option Compare Text
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraGrid.Views.Grid
Public Class CL_frmItemSeri
    Inherits JS_Form
    Public Property ItemID As String = ""
    Public Property SelectedRow As DataRow
    Private Property List As New CL_clsItemSeri
    Private Sub Grid()
        dgcList.Dock = DockStyle.Fill

        Dim Layout As New JS_GridLayout
        Dim cmb As CL_cmbItemList
        With Layout
            .GridID = MenuAllow.MenuID
            .GridView = dgvList

            .GridLayout()
        End With

        cmb = New CL_cmbItemList
        With cmb
            .Combo = cmbItemID
            ' Only items with IsLocked = 0 and IsSeri = 1 are offered, so a serial can only be
            ' attached to such an item.
            .Where = " WHERE ((I.IsLocked=0) AND (I.IsSeri=1))"
            .DataLoad()
        End With

        ' The search panel starts auto-hidden, and F7 in Me_KeyDown brings it back.
        DockPanel1.Visibility = DockVisibility.AutoHide
    End Sub
    Private Sub FindBar()
        Dim Find As New JS_Find

        With Find
            .DataField = "SoldDate"
            .DataFunc = "="
            .DataValue = JS_Common.JS_CurrentDate
        End With

        With JS_FindBar1
            .Excel = "JooBffjzhSh_4aEFYn36fA"
            ' These three settings flip with Me.Modal, so one form serves both as a standalone
            ' list and as a picker.
            .IsLockNoneFind = Not Me.Modal
            .FindDefaultAdd(Find)
            .SelectedVisible = Me.Modal
            If Me.Modal Then
                ' Single quotes are doubled so a value like A'1 becomes A''1 and cannot break the
                ' SQL literal.
                .Except = "(S.ItemID='" & Replace(ItemID, "'", "''") & "')"
            End If

            .FindLoad(MenuAllow.MenuID)
            .Find()
        End With
    End Sub
    Private Sub DataFind(_Where As String)
        List.ListLoad(_Where)
        ' The grid and the action bar share one binding source, so the current row and the bound
        ' editors stay in step.
        dgcList.DataSource = List.ListBind
        JS_ActionBar1.DataSource = List.ListBind
        dgvList.BestFitColumns()
    End Sub
    Private Sub DataBind()
        ' Bindings are added once from Me_Load; adding a second binding for the same property
        ' would throw.
        txtSeriID.DataBindings.Add(New Binding("Text", List.ListBind, "SeriID", True))
        cmbItemID.DataBindings.Add(New Binding("Text", List.ListBind, "ItemID", True))
        txtSeriNo.DataBindings.Add(New Binding("Text", List.ListBind, "SeriNo", True))
        txtSoldEntry.DataBindings.Add(New Binding("Text", List.ListBind, "SoldEntry", True))
        cldSoldDate.DataBindings.Add(New Binding("DateTime", List.ListBind, "SoldDate", True))
        cldExpDate.DataBindings.Add(New Binding("DateTime", List.ListBind, "ExpDate", True))
    End Sub
    Private Function BefSave() As Boolean
        ' Old error icons are cleared first so only this attempt's errors show.
        JS_Common.JS_ErrorPro.Clear()
        List.ListWrite()
        ' List gets the current mode before the duplicate check, so it can tell an add from an
        ' edit.
        List.iSave = iStatus

        ' Or, not OrElse, is used so both validators run and both empty fields get marked at once.
        If JS_Funs.JS_ErrorValidate(Me.txtSeriNo, "") Or JS_Funs.JS_ErrorValidate(Me.cmbItemID, "") Then
            Return False
        End If

        If List.ListExists Then
            JS_Common.JS_ErrorPro.SetIconAlignment(Me.txtSeriNo, ErrorIconAlignment.MiddleLeft)
            JS_Common.JS_ErrorPro.SetError(Me.txtSeriNo, "Mã danh mục này bị trùng.")
            Return False
        End If

        Return True
    End Function
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        List.MenuID = MenuAllow.MenuID
        Grid()
        FindBar()
        DataBind()
        ' Width 0 hides the ID box while it stays bound to SeriID.
        txtSeriID.Width = 0

        JS_ActionBar1.MenuItemAdd("btnAdd", "mnuCopy", "Sao chép (Ctrl+N)", "Copy", My.Resources.Notes2)
    End Sub
    Private Sub Me_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F7
                DockPanel1.Show()
                JS_FindBar1.Focus()
        End Select
    End Sub
    Private Sub dgvList_DataSourceChanged(sender As Object, e As EventArgs) Handles dgvList.DataSourceChanged
        ' Whenever the grid gets a new source, the mode falls back to 1 if there are rows, else 0.
        iStatus = IIf(List.ListCount() > 0, 1, 0)
    End Sub
    Private Sub dgvList_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles dgvList.RowCellClick
        ' Only a double click picks the row; a single click just moves focus.
        If e.Clicks > 1 Then
            SelectedRow = dgvList.GetDataRow(dgvList.FocusedRowHandle)
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
    Private Sub JS_FindBar1_FindClick(Sender As Object, e As EventArgs) Handles JS_FindBar1.FindClick
        DataFind(JS_FindBar1.Where)
    End Sub
    Private Sub JS_FindBar1_SelectedClick(sender As Object, e As EventArgs) Handles JS_FindBar1.SelectedClick
        SelectedRow = dgvList.GetDataRow(dgvList.FocusedRowHandle)
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub JS_FindBar1_MenuItemClick(sender As Object, e As EventArgs) Handles JS_FindBar1.MenuItemClick
        Select Case sender.Tag
            Case "Excel"
                List.ListImp()
                dgcList.DataSource = List.ListBind
                JS_ActionBar1.DataSource = List.ListBind
        End Select
    End Sub
    Private Sub cmbItemID_TextChanged(sender As Object, e As EventArgs) Handles cmbItemID.TextChanged
        txtItemName.Text = cmbItemID.GetColumnValue("ItemName")
    End Sub
    Private Sub JS_ActionBar1_ClickAdd(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickAdd
        ' The filter is switched off so the new blank row is not hidden by it.
        dgvList.ActiveFilterEnabled = False

        List.ListAdd()

        iStatus = 2

        cmbItemID.Text = ItemID
        ' In a modal picker the item stays fixed to ItemID.
        cmbItemID.Enabled = Not Me.Modal
        txtSeriNo.Focus()
    End Sub
    Private Sub JS_ActionBar1_ClickDel(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickDel
        If List.ListDel Then
            List.ListBind.RemoveAt(List.ListBind.Position)
            ' AcceptChanges clears the pending deletion so it is not kept as a change.
            List.ListData.AcceptChanges()
            iStatus = IIf(List.ListCount() > 0, 1, 0)
        End If
    End Sub
    Private Sub JS_ActionBar1_ClickEdit(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickEdit
        iStatus = 3
    End Sub
    Private Sub JS_ActionBar1_ClickPrint(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickPrint
        List.ListPrint()
    End Sub
    Private Sub JS_ActionBar1_ClickSave(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSave
        If BefSave() = False Then Exit Sub

        With List
            ' Both statements after Then run only when ListSave returns True; otherwise the form
            ' stays in its edit mode.
            If .ListSave() Then iStatus = 1 : .ListData.AcceptChanges()
        End With
    End Sub
    Private Sub JS_ActionBar1_ClickUndo(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickUndo
        Select Case iStatus
            ' Undoing an add removes the new row; undoing an edit (3) rejects every pending change
            ' in ListData.
            Case 2
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges()
                iStatus = IIf(List.ListCount() > 0, 1, 0)
            Case 3
                List.ListData.RejectChanges()

                iStatus = 1
        End Select

        ' The row that was current before the action is focused again.
        If Not (List.ListBind.Position = JS_ActionBar1.PositionOld) Then
            List.ListBind.Position = JS_ActionBar1.PositionOld
        End If
    End Sub
    Private Sub JS_ActionBar1_StatusChanged(Sender As Object, e As EventArgs) Handles JS_ActionBar1.StatusChanged
        dgcList.Enabled = CanClose
        ' The grid filter applies only while browsing.
        dgvList.ActiveFilterEnabled = (iStatus = 1)

        JS_FindBar1.Enabled = CanClose

        cmbItemID.Enabled = (iStatus = 2)
    End Sub
    Private Sub JS_ActionBar1_MenuClick(Sender As Object, e As EventArgs) Handles JS_ActionBar1.MenuClick
        Select Case Sender.Tag
            Case "Copy"
                Copy()
        End Select
    End Sub
    Private Sub JS_ActionBar1_ControlShortcut(sender As Object, e As KeyEventArgs) Handles JS_ActionBar1.ControlShortcut
        Select Case e.KeyCode
            Case Keys.N
                Copy()
        End Select
    End Sub
    Private Sub Copy()
        ' Copying needs Add to be allowed and at least one row to copy from.
        If JS_ActionBar1.AddEnable = False OrElse iStatus = 0 Then Exit Sub

        iStatus = 2
        List.ListCopy()
        txtSeriNo.Focus()
    End Sub
End Class
