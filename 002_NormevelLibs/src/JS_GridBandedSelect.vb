Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.BandedGrid

''' <summary>
''' Check-box multi-selection for a grid (JS_GridBanded/JS_GridView.IsCustomSelection): adds a check column in front,
''' a click on its cell ticks or clears the row, a click on its header ticks or clears all shown rows.
''' SelectedRows/SelectedCount give the ticked data rows; CheckedChanged follows every change.
''' </summary>
Public Class JS_GridBandedSelect
    Public Event CheckedChanged As OnCheckedChanged
    Delegate Sub OnCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    Private ReadOnly View As GridView
    Private ReadOnly CheckColumn As GridColumn
    Private ReadOnly Selection As New List(Of DataRow)

    Public Sub New(ByVal _View As GridView)
        View = _View
        CheckColumn = View.Columns.Add()
        With CheckColumn
            .Name = "CheckMarkSelection"
            .FieldName = "CheckMarkSelection"
            .Caption = " "
            .UnboundType = DevExpress.Data.UnboundColumnType.Boolean
            .ColumnEdit = New RepositoryItemCheckEdit()
            .OptionsColumn.AllowEdit = False
            .OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
            .Width = 30
            .Fixed = FixedStyle.Left
            .VisibleIndex = 0
        End With
        Dim Banded As BandedGridView = TryCast(View, BandedGridView)
        If Banded IsNot Nothing AndAlso Banded.Bands.Count > 0 Then CType(CheckColumn, BandedGridColumn).OwnerBand = Banded.Bands(0)
        AddHandler View.CustomUnboundColumnData, AddressOf View_CustomUnboundColumnData
        AddHandler View.RowCellClick, AddressOf View_RowCellClick
        AddHandler View.MouseDown, AddressOf View_MouseDown
        AddHandler View.CustomDrawColumnHeader, AddressOf View_CustomDrawColumnHeader
        AddHandler View.DataSourceChanged, Sub() ClearSelection()
    End Sub

    Public ReadOnly Property SelectedCount As Integer
        Get
            Return Selection.Count
        End Get
    End Property
    ''' <summary>The ticked rows (a new list each call).</summary>
    Public ReadOnly Property SelectedRows As List(Of DataRow)
        Get
            Return New List(Of DataRow)(Selection)
        End Get
    End Property
    Public Function IsRowSelected(ByVal Row As DataRow) As Boolean
        Return Row IsNot Nothing AndAlso Selection.Contains(Row)
    End Function
    Public Sub SelectRow(ByVal Row As DataRow, ByVal IsSelect As Boolean)
        If Row Is Nothing OrElse IsRowSelected(Row) = IsSelect Then Exit Sub
        If IsSelect Then Selection.Add(Row) Else Selection.Remove(Row)
        View.Invalidate()
        RaiseEvent CheckedChanged(Me, EventArgs.Empty)
    End Sub
    Public Sub ClearSelection()
        If Selection.Count = 0 Then Exit Sub
        Selection.Clear()
        View.Invalidate()
        RaiseEvent CheckedChanged(Me, EventArgs.Empty)
    End Sub
    ''' <summary>Ticks every shown row.</summary>
    Public Sub SelectAll()
        For h As Integer = 0 To View.RowCount - 1
            Dim Row As DataRow = View.GetDataRow(h)
            If Row IsNot Nothing AndAlso Not Selection.Contains(Row) Then Selection.Add(Row)
        Next
        View.Invalidate()
        RaiseEvent CheckedChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>Draws a check box centred in r.</summary>
    Public Shared Sub DrawCheck(ByVal g As Graphics, ByVal r As Rectangle, ByVal Checked As Boolean)
        Dim Size As Integer = Math.Min(13, Math.Min(r.Width, r.Height))
        Dim Box As New Rectangle(r.X + (r.Width - Size) \ 2, r.Y + (r.Height - Size) \ 2, Size, Size)
        ControlPaint.DrawCheckBox(g, Box, If(Checked, ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
    End Sub

    Private Sub View_CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs)
        If e.Column IsNot CheckColumn Then Exit Sub
        Dim Row As DataRow = TryCast(e.Row, DataRowView)?.Row
        If e.IsGetData Then e.Value = IsRowSelected(Row) Else SelectRow(Row, CBool(e.Value))
    End Sub
    Private Sub View_RowCellClick(sender As Object, e As RowCellClickEventArgs)
        If e.Column IsNot CheckColumn OrElse e.Clicks > 1 Then Exit Sub
        Dim Row As DataRow = View.GetDataRow(e.RowHandle)
        SelectRow(Row, Not IsRowSelected(Row))
    End Sub
    Private Sub View_MouseDown(sender As Object, e As MouseEventArgs)
        Dim Info = View.CalcHitInfo(e.Location)
        If Not Info.InColumn OrElse Info.Column IsNot CheckColumn Then Exit Sub
        If SelectedCount = View.RowCount Then ClearSelection() Else SelectAll()
    End Sub
    Private Sub View_CustomDrawColumnHeader(sender As Object, e As ColumnHeaderCustomDrawEventArgs)
        If e.Column IsNot CheckColumn Then Exit Sub
        e.Info.InnerElements.Clear()
        e.Painter.DrawObject(e.Info)
        DrawCheck(e.Graphics, e.Bounds, View.RowCount > 0 AndAlso SelectedCount = View.RowCount)
        e.Handled = True
    End Sub
End Class
