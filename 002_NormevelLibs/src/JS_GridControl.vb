Imports System.ComponentModel
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid

''' <summary>
''' The grid control of the list and entry forms. SetAddRow asks the form for a new blank line when the user goes on
''' past the last line (Down, or Enter in the last column) or focuses an empty grid; SetFocus puts the focus into the
''' grid on the SetFocusCol column (the last line when the JS_GridView's IsEnterFocus is set).
''' </summary>
<ToolboxItem(True)>
Public Class JS_GridControl
    Inherits GridControl

    Public Event SetAddRow()

    Public Sub SetFocus()
        Me.Focus()
        Dim View As GridView = TryCast(Me.MainView, GridView)
        If View Is Nothing Then Exit Sub
        If View.RowCount <= 0 AndAlso IsEditable(View) Then RaiseEvent SetAddRow()
        If View.RowCount <= 0 Then Exit Sub
        Dim nCol As Integer = 0
        Dim JsView As JS_GridView = TryCast(View, JS_GridView)
        If JsView IsNot Nothing Then
            nCol = JsView.SetFocusCol
            If JsView.IsEnterFocus Then
                View.FocusedRowHandle = View.RowCount - 1
                JsView.IsEnterFocus = False
            End If
        End If
        If View.FocusedRowHandle < 0 Then View.FocusedRowHandle = 0
        If View.VisibleColumns(nCol) IsNot Nothing Then View.FocusedColumn = View.VisibleColumns(nCol)
    End Sub

    Private Shared Function IsEditable(View As GridView) As Boolean
        Return View.OptionsBehavior.Editable AndAlso Not View.OptionsBehavior.ReadOnly
    End Function

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        Dim View As GridView = TryCast(Me.MainView, GridView)
        If e.Handled OrElse View Is Nothing OrElse Not IsEditable(View) Then Exit Sub
        If View.FocusedRowHandle <> View.RowCount - 1 Then Exit Sub
        Dim IsLast As Boolean = e.KeyCode = Keys.Down
        If e.KeyCode = Keys.Enter AndAlso e.Modifiers = Keys.None Then
            Dim Cols = View.VisibleColumns.Where(Function(c) c.OptionsColumn.AllowFocus).ToList()
            IsLast = Cols.Count = 0 OrElse View.FocusedColumn Is Cols(Cols.Count - 1)
        End If
        If Not IsLast Then Exit Sub
        ' Past the last line: the form may add a blank line, which then takes the focus.
        Dim nRows As Integer = View.RowCount
        RaiseEvent SetAddRow()
        If View.RowCount > nRows Then
            Dim nCol As Integer = If(TypeOf View Is JS_GridView, CType(View, JS_GridView).SetFocusCol, 0)
            View.FocusedRowHandle = View.RowCount - 1
            If View.VisibleColumns(nCol) IsNot Nothing Then View.FocusedColumn = View.VisibleColumns(nCol)
            e.Handled = True
        End If
    End Sub
End Class
