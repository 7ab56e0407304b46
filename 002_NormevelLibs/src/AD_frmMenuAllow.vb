' Lets a user grant each menu's run, add, edit, delete and print rights for one branch, in a grid
' bound to the rows loaded by AD_clsMenuAllow. On load the grid and branch combo are set up first,
' then the rows are loaded; changing the branch reloads and filters them. iStatus is shared with
' the action bar: 1 is view mode with a read-only grid, and Edit sets 3, which unlocks editing and
' turns off sorting and filtering. Cell edits keep IsRun consistent with the other flags, and Can*
' columns block flags that a menu does not support. Clicking a column header toggles that column
' for all rows and draws the new state as a checkbox in the header.
Option Compare Text
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports System.ComponentModel
'Cấp quyền chức năng cho menu user
Public Class AD_frmMenuAllow
    ''' <summary>
    ''' Holds the branch filter and the loaded rows; ListBind feeds both the grid and the action
    ''' bar, so they always show the same data.
    ''' </summary>
    Private Property List As New AD_clsMenuAllow
    ''' <summary>
    ''' Used only as the editor passed to DrawCheckBox when painting header checkboxes; it is never
    ''' bound to a column.
    ''' </summary>
    Private _CheckEdit As New RepositoryItemCheckEdit
    ''' <summary>
    ''' These five header check states change only on header clicks. DataLoad does not reset them,
    ''' so they can differ from the actual row values after a reload.
    ''' </summary>
    Private _IsRun As Boolean = False
    Private _IsAdd As Boolean = False
    Private _IsEdit As Boolean = False
    Private _IsDel As Boolean = False
    Private _IsPrt As Boolean = False
    ''' <summary>
    ''' Builds the grid behaviour and fills the branch combo. It must run before DataLoad, which
    ''' reads the combo text.
    ''' </summary>
    Private Sub Grid()
        dgcList.Dock = DockStyle.Fill
        Dim GridLayout As New JS_GridLayout()
        With GridLayout
            .GridID = MenuAllow.MenuID
            .GridView = dgvList
            .GridLayout()
        End With

        With dgvList
            .OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.False
            .OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.False
            .OptionsBehavior.EditingMode = DevExpress.XtraGrid.Views.Grid.GridEditingMode.Inplace
            .OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.Default
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
            .OptionsCustomization.AllowSort = True
        End With

        ' These two handlers are attached here in code instead of with Handles clauses, so they
        ' are active only after Grid has run.
        AddHandler dgvList.CustomDrawColumnHeader, AddressOf CustomDrawColumnHeader
        AddHandler dgvList.MouseDown, AddressOf dgvList_MouseDown

        ' Only branches with IsLocked=0 are offered.
        Dim Combo As New AD_cmbBranchList
        With Combo
            .MenuID = MenuAllow.MenuID
            .Combo = cmbBranchID
            .IsAllow = False
            .Where = " WHERE (IsLocked=0)"
            .DataLoad()
        End With

    End Sub

    ''' <summary>
    ''' Reloads the rows for the branch in the combo and rebinds them. Setting iStatus back to 1
    ''' returns to view mode and drops unsaved edits, which is why Undo and a successful Save both
    ''' call it.
    ''' </summary>
    Private Sub DataLoad()
        List.BranchID = cmbBranchID.Text
        List.ListLoad()
        dgcList.DataSource = List.ListBind
        JS_ActionBar1.DataSource = List.ListBind
        dgvList.BestFitColumns()
        iStatus = 1
    End Sub
    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Grid()
        DataLoad()
    End Sub

    ''' <summary>
    ''' Keeps IsRun as the prerequisite of the other flags. Because SetRowCellValue raises this
    ''' event again, each correction is checked again by these same rules.
    ''' </summary>
    Private Sub dgvList_CellValueChanged(ByVal sender As Object, ByVal e As CellValueChangedEventArgs) Handles dgvList.CellValueChanged
        With dgvList
            Select Case e.Column.Name
                Case "IsRun"
                    ' Clearing IsRun clears all four action flags for the row.
                    If Not .GetRowCellValue(e.RowHandle, "IsRun") Then
                        .SetRowCellValue(e.RowHandle, "IsAdd", False)
                        .SetRowCellValue(e.RowHandle, "IsEdit", False)
                        .SetRowCellValue(e.RowHandle, "IsDel", False)
                        .SetRowCellValue(e.RowHandle, "IsPrt", False)
                    End If
                Case "IsAdd"
                    ' A flag ticked on a row whose Can* value is False is reset. For example,
                    ' ticking IsAdd with CanAdd False resets it to False, so the next line finds
                    ' False and leaves IsRun unchanged.
                    If (Not .GetRowCellValue(e.RowHandle, "CanAdd") AndAlso .GetRowCellValue(e.RowHandle, "IsAdd")) Then .SetRowCellValue(e.RowHandle, "IsAdd", False)
                    ' Granting any action also grants IsRun.
                    If CBool(.GetRowCellValue(e.RowHandle, "IsAdd")) Then .SetRowCellValue(e.RowHandle, "IsRun", True)
                Case "IsEdit"
                    If (Not .GetRowCellValue(e.RowHandle, "CanEdit") AndAlso .GetRowCellValue(e.RowHandle, "IsEdit")) Then .SetRowCellValue(e.RowHandle, "IsEdit", False)
                    If CBool(.GetRowCellValue(e.RowHandle, "IsEdit")) Then .SetRowCellValue(e.RowHandle, "IsRun", True)
                Case "IsDel"
                    If (Not .GetRowCellValue(e.RowHandle, "CanDel") AndAlso .GetRowCellValue(e.RowHandle, "IsDel")) Then .SetRowCellValue(e.RowHandle, "IsDel", False)
                    If CBool(.GetRowCellValue(e.RowHandle, "IsDel")) Then .SetRowCellValue(e.RowHandle, "IsRun", True)
                Case "IsPrt"
                    If (Not .GetRowCellValue(e.RowHandle, "CanPrt") AndAlso .GetRowCellValue(e.RowHandle, "IsPrt")) Then .SetRowCellValue(e.RowHandle, "IsPrt", False)
                    If CBool(.GetRowCellValue(e.RowHandle, "IsPrt")) Then .SetRowCellValue(e.RowHandle, "IsRun", True)
            End Select

        End With
    End Sub

    ''' <summary>
    ''' In view mode this returns without cancelling, and the read-only grid blocks editing. In edit
    ''' mode it refuses the editor for a flag whose Can* value is False.
    ''' </summary>
    Private Sub dgvList_ShowingEditor(ByVal sender As Object, ByVal e As CancelEventArgs) Handles dgvList.ShowingEditor
        If iStatus <= 1 Then Exit Sub

        With dgvList
            ' Negative handles, such as the auto-filter row, are not data rows and are left
            ' editable.
            If .FocusedRowHandle < 0 Then Exit Sub

            Dim drv As DataRow = .GetDataRow(.FocusedRowHandle)
            Select Case .FocusedColumn.Name
                Case "IsAdd"
                    If Not drv("CanAdd") Then e.Cancel = True
                Case "IsEdit"
                    If Not drv("CanEdit") Then e.Cancel = True
                Case "IsDel"
                    If Not drv("CanDel") Then e.Cancel = True
                Case "IsPrt"
                    If Not drv("CanPrt") Then e.Cancel = True
                ' With Option Compare Text, this match ignores case. The iSPC column is guarded
                ' here and greyed out below, but CellValueChanged has no rule for it.
                Case "iSPC"
                    If Not drv("CanSPC") Then e.Cancel = True
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Greys out each flag cell whose Can* value is False, so the user can see which cells the
    ''' editor will refuse.
    ''' </summary>
    Private Sub dgvList_CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles dgvList.CustomDrawCell
        If e.Column Is Nothing Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub
        With dgvList
            Dim drv As DataRow = .GetDataRow(e.RowHandle)
            Select Case e.Column.Name
                Case "IsAdd"
                    If Not drv("CanAdd") Then
                        e.Appearance.BackColor = System.Drawing.Color.Gray
                        e.Appearance.BackColor2 = System.Drawing.Color.Gray
                    End If
                Case "IsEdit"
                    If Not drv("CanEdit") Then
                        e.Appearance.BackColor = System.Drawing.Color.Gray
                        e.Appearance.BackColor2 = System.Drawing.Color.Gray
                    End If
                Case "IsDel"
                    If Not drv("CanDel") Then
                        e.Appearance.BackColor = System.Drawing.Color.Gray
                        e.Appearance.BackColor2 = System.Drawing.Color.Gray
                    End If
                Case "IsPrt"
                    If Not drv("CanPrt") Then
                        e.Appearance.BackColor = System.Drawing.Color.Gray
                        e.Appearance.BackColor2 = System.Drawing.Color.Gray
                    End If
                Case "iSPC"
                    If Not drv("CanSPC") Then
                        e.Appearance.BackColor = System.Drawing.Color.Gray
                        e.Appearance.BackColor2 = System.Drawing.Color.Gray
                    End If
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Reloads the rows for the new branch, then also filters the grid on BranchID.
    ''' </summary>
    Private Sub cmbBranchID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBranchID.TextChanged
        DataLoad()
        dgvList.ActiveFilterCriteria = CriteriaOperator.Parse("[BranchID] Like ?", cmbBranchID.Text)
    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        Dim frm As New AD_frmMenuCopy
        With frm
            ' The dialog gets a clone, so changes made there do not alter this form's MenuAllow.
            ' The rows reload only when the dialog returns OK.
            .MenuAllow = Me.MenuAllow.Clone
            If .ShowDialog(Me) = DialogResult.OK Then
                DataLoad()
                JS_Funs.JS_SetStatus("Đã sao chép quyền chức năng thành công.")
            End If
        End With
    End Sub

    Private Sub JS_ActionBar1_ClickEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEdit
        ' Switches to edit mode. StatusChanged then unlocks the grid for editing.
        iStatus = 3
    End Sub

    Private Sub JS_ActionBar1_ClickPrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickPrint
        List.ListPrint()
    End Sub
    Private Sub JS_ActionBar1_ClickUndo(ByVal sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickUndo
        DataLoad()
    End Sub

    Private Sub JS_ActionBar1_ClickSave(ByVal sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSave
        ' Reloads only when the save succeeds. On failure the edits stay on screen in edit mode.
        If List.ListSave() Then DataLoad()
    End Sub

    ''' <summary>
    ''' Syncs the controls with iStatus. Editing is allowed only above 1, and sorting and the active
    ''' filter only in view mode. Sorting is cleared while editing so rows do not jump as values
    ''' change.
    ''' </summary>
    Private Sub JS_ActionBar1_StatusChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.StatusChanged
        cmbBranchID.Enabled = CanClose
        btnCopy.Enabled = CanClose And MenuAllow.IsEdit
        With dgvList
            .OptionsBehavior.ReadOnly = IIf(iStatus > 1, False, True)
            .OptionsView.ShowAutoFilterRow = True
            .OptionsCustomization.AllowSort = (iStatus <= 1)
            .ActiveFilterEnabled = (iStatus = 1)
            If iStatus > 1 Then .ClearSorting()
        End With
    End Sub


    'Hàm kiểm tra và thực hiện checkAll theo cột
    Private Sub dgvList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim dgv As GridView = CType(sender, GridView)
        ' Header check-all works only in edit mode.
        If dgv.OptionsBehavior.ReadOnly Then Exit Sub
        ' Hit-testing uses the current cursor position converted to grid coordinates.
        Dim pt As Point = dgv.GridControl.PointToClient(Control.MousePosition)
        Dim info As GridHitInfo = dgv.CalcHitInfo(pt)
        If (info.InColumn) Then
            ' Marks the header for repaint so CustomDrawColumnHeader shows the new state.
            dgv.InvalidateColumnHeader(info.Column)
            Dim IsCgeckAll As Boolean
            Select Case info.Column.Name
                Case "IsRun"
                    _IsRun = Not _IsRun
                    IsCgeckAll = _IsRun
                Case "IsAdd"
                    _IsAdd = Not _IsAdd
                    IsCgeckAll = _IsAdd
                Case "IsEdit"
                    _IsEdit = Not _IsEdit
                    IsCgeckAll = _IsEdit
                Case "IsDel"
                    _IsDel = Not _IsDel
                    IsCgeckAll = _IsDel
                Case "IsPrt"
                    _IsPrt = Not _IsPrt
                    IsCgeckAll = _IsPrt
                Case Else
                    Exit Sub
            End Select
            ' Writes the header state into each row, using indices 0 to RowCount-1 as row handles.
            ' Every write fires CellValueChanged. For example, checking all IsAdd also sets IsRun
            ' on rows with CanAdd True, while rows with CanAdd False revert to False.
            For i As Integer = 0 To dgv.RowCount - 1
                dgv.SetRowCellValue(i, info.Column.Name, IsCgeckAll)
            Next
        End If
    End Sub

    'Sự kiện xử lý CheckEdit tại column Header
    Private Sub CustomDrawColumnHeader(ByVal sender As Object, ByVal e As ColumnHeaderCustomDrawEventArgs)
        ' Replaces the default drawing of the five flag headers. All other columns return early
        ' and draw normally.
        If e.Column Is Nothing Then Exit Sub
        Dim IsDrawCheck As Boolean
        Select Case e.Column.Name
            Case "IsRun"
                IsDrawCheck = _IsRun
            Case "IsAdd"
                IsDrawCheck = _IsAdd
            Case "IsEdit"
                IsDrawCheck = _IsEdit
            Case "IsDel"
                IsDrawCheck = _IsDel
            Case "IsPrt"
                IsDrawCheck = _IsPrt
            Case Else
                Exit Sub
        End Select

        With e
            ' Removing the inner elements before DrawObject paints the header without its usual
            ' glyphs. Setting Handled stops the grid from painting it again over the checkbox.
            .Info.InnerElements.Clear()
            .Painter.DrawObject(.Info)
            .Handled = True
            ' The checkbox takes the rightmost 20 pixels at full header height. For example, a
            ' header at X=100 with width 80 gets a box from 160 to 180.
            Dim RectCheck As New Rectangle(.Bounds.X + .Bounds.Width - 20, .Bounds.Y, 20, .Bounds.Height)
            dgvList.DrawCheckBox(.Graphics, RectCheck, IsDrawCheck, _CheckEdit)
        End With
    End Sub

End Class
