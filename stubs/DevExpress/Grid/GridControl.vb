' Stand-in for DevExpress.XtraGrid.GridControl, the summary items and DevExpress.XtraGrid.Menu (not the vendor's code):
' a WinForms control that hosts a DataGridView (the rows of DataSource, laid out by its MainView), an auto filter row
' above it and a footer strip for the summaries.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraGrid

    Public Enum ColumnFilterMode
        Value = 0
        DisplayText = 1
    End Enum

    ''' <summary>The grid: DataSource, MainView and the views made for it. The view decides columns, editing and events.</summary>
    <ToolboxItem(True)>
    Public Class GridControl
        Inherits Control
        Implements ISupportInitialize

        Public Const InvalidRowHandle As Integer = Integer.MinValue
        Public Const NewItemRowHandle As Integer = Integer.MinValue + 1
        Public Const AutoFilterRowHandle As Integer = Integer.MinValue + 2

        Friend ReadOnly Grid As New GridDataGrid()
        Friend ReadOnly Footer As New GridFooter()
        Friend ReadOnly FilterRow As New GridFilterRow()
        Private fView As BaseView
        Private fSource As Object
        Private fInit As Integer

        Public Sub New()
            ' A BindingContext of its own lets the inner grid bind even before the control sits on a form.
            BindingContext = New BindingContext()
            Grid.Dock = DockStyle.Fill
            Footer.Dock = DockStyle.Bottom
            Footer.Visible = False
            FilterRow.Dock = DockStyle.Top
            FilterRow.Visible = False
            Controls.Add(Grid)
            Controls.Add(Footer)
            Controls.Add(FilterRow)
            Footer.Owner = Me
            FilterRow.Owner = Me
            AddHandler Grid.Click, Sub(s, e) OnClick(e)
            AddHandler Grid.DoubleClick, Sub(s, e) OnDoubleClick(e)
            AddHandler Grid.KeyDown, Sub(s, e) OnKeyDown(e)
            AddHandler Grid.MouseDown, Sub(s, e) OnMouseDown(e)
            AddHandler Grid.GotFocus, Sub(s, e) OnGotFocus(e)
        End Sub

        Public ReadOnly Property ViewCollection As New ViewRepositoryCollection()
        Public ReadOnly Property RepositoryItems As New DevExpress.XtraEditors.Repository.RepositoryItemCollection()
        Public Property UseEmbeddedNavigator As Boolean
        Public Property DataMember As String = ""

        Public Property MainView As BaseView
            Get
                Return fView
            End Get
            Set(value As BaseView)
                If value Is fView Then Return
                If fView IsNot Nothing Then fView.Detach()
                fView = value
                If value IsNot Nothing Then
                    If Not ViewCollection.Contains(value) Then ViewCollection.Add(value)
                    value.SetGridControl(Me)
                    ' A new main view binds the current data without a DataSourceChanged (designers set it first).
                    If fInit = 0 AndAlso fSource IsNot Nothing Then value.DataSourceSet(False)
                End If
            End Set
        End Property
        Public ReadOnly Property FocusedView As BaseView
            Get
                Return fView
            End Get
        End Property

        Public Property DataSource As Object
            Get
                Return fSource
            End Get
            Set(value As Object)
                fSource = value
                If fView IsNot Nothing AndAlso fInit = 0 Then fView.DataSourceSet()
            End Set
        End Property

        Public Sub RefreshDataSource()
            fView?.RefreshData()
        End Sub
        Public Sub ForceInitialize()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            fInit += 1
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If fInit > 0 Then fInit -= 1
            If fInit = 0 AndAlso fView IsNot Nothing AndAlso fSource IsNot Nothing Then fView.DataSourceSet()
        End Sub

        ''' <summary>Raises the control's KeyDown for keys the inner grid takes as dialog keys (Enter).</summary>
        Friend Sub RaiseGridKeyDown(e As KeyEventArgs)
            OnKeyDown(e)
        End Sub
        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            If Not Grid.Focused Then Grid.Focus()
        End Sub
    End Class

    ''' <summary>The views of a grid (designers fill it with AddRange).</summary>
    Public Class ViewRepositoryCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseView)
        Public Sub AddRange(views As BaseView())
            If views Is Nothing Then Return
            For Each v In views
                If Not Contains(v) Then Add(v)
            Next
        End Sub
    End Class

    ''' <summary>A summary: its type, field and display format; SummaryValue is filled in by the view.</summary>
    Public Class GridSummaryItem
        Public Sub New()
        End Sub
        Public Sub New(summaryType As DevExpress.Data.SummaryItemType, fieldName As String, displayFormat As String)
            Me.SummaryType = summaryType : Me.FieldName = fieldName : Me.DisplayFormat = displayFormat
        End Sub
        Public Property FieldName As String = ""
        Public Property SummaryType As DevExpress.Data.SummaryItemType = DevExpress.Data.SummaryItemType.None
        Public Property DisplayFormat As String = ""
        Public Property Tag As Object
        Public Property SummaryValue As Object
        Public Function GetDisplayText(value As Object) As String
            If SummaryType = DevExpress.Data.SummaryItemType.None Then Return ""
            Dim f = DisplayFormat
            If String.IsNullOrEmpty(f) Then
                f = If(SummaryType = DevExpress.Data.SummaryItemType.Count, "{0}", "{0:#,##0.##}")
            ElseIf Not f.Contains("{") Then
                f = "{0:" & f & "}"
            End If
            Try
                Return String.Format(f, value)
            Catch ex As FormatException
                Return Convert.ToString(value)
            End Try
        End Function
        ''' <summary>Computes the value over the given rows (Count counts them, Sum/Min/Max/Average use the field).</summary>
        Friend Sub Calculate(rows As IList(Of Object), getValue As Func(Of Object, Object))
            Dim nums As New List(Of Decimal)
            If SummaryType <> DevExpress.Data.SummaryItemType.Count Then
                For Each r In rows
                    Dim v = getValue(r)
                    If v IsNot Nothing AndAlso v IsNot DBNull.Value AndAlso IsNumeric(v) Then nums.Add(CDec(v))
                Next
            End If
            Select Case SummaryType
                Case DevExpress.Data.SummaryItemType.Count : SummaryValue = rows.Count
                Case DevExpress.Data.SummaryItemType.Sum : SummaryValue = nums.Sum()
                Case DevExpress.Data.SummaryItemType.Min : SummaryValue = If(nums.Count = 0, CObj(Nothing), nums.Min())
                Case DevExpress.Data.SummaryItemType.Max : SummaryValue = If(nums.Count = 0, CObj(Nothing), nums.Max())
                Case DevExpress.Data.SummaryItemType.Average : SummaryValue = If(nums.Count = 0, CObj(Nothing), nums.Average())
            End Select
        End Sub
    End Class

    Public Class GridColumnSummaryItem
        Inherits GridSummaryItem
        Public Sub New()
        End Sub
        Public Sub New(summaryType As DevExpress.Data.SummaryItemType, fieldName As String, displayFormat As String)
            MyBase.New(summaryType, fieldName, displayFormat)
        End Sub
        Public Sub New(summaryType As DevExpress.Data.SummaryItemType)
            Me.SummaryType = summaryType
        End Sub
    End Class

    Public Class GridGroupSummaryItem
        Inherits GridSummaryItem
        Public Sub New()
        End Sub
        Public Sub New(summaryType As DevExpress.Data.SummaryItemType, fieldName As String, showInColumn As GridColumn, displayFormat As String)
            MyBase.New(summaryType, fieldName, displayFormat)
            ShowInGroupColumnFooter = showInColumn
        End Sub
        Public Property ShowInGroupColumnFooter As GridColumn
        Public Property ShowInGroupColumnFooterName As String = ""
    End Class

    Public Class GridGroupSummaryItemCollection
        Inherits DevExpress.Utils.AddRangeCollection(Of GridSummaryItem)
        Public Overloads Function Add(summaryType As DevExpress.Data.SummaryItemType, fieldName As String, showInColumn As GridColumn, displayFormat As String) As GridGroupSummaryItem
            Dim it As New GridGroupSummaryItem(summaryType, fieldName, showInColumn, displayFormat)
            Add(it)
            Return it
        End Function
    End Class

    ''' <summary>The footer strip under the rows: each column's summary texts under the column.</summary>
    Friend Class GridFooter
        Inherits Panel
        Friend Owner As GridControl
        Public Sub New()
            Height = 22
            DoubleBuffered = True
            BackColor = SystemColors.Control
            BorderStyle = BorderStyle.FixedSingle
        End Sub
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim v = TryCast(Owner?.MainView, GridView)
            If v Is Nothing Then Return
            For Each c In v.FooterCells()
                Using b As New SolidBrush(ForeColor)
                    Dim r As New RectangleF(c.Item1.X + 2, 2, c.Item1.Width - 4, Height - 4)
                    Using sf As New StringFormat With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter}
                        e.Graphics.DrawString(c.Item2, Font, b, r, sf)
                    End Using
                End Using
            Next
        End Sub
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim v = TryCast(Owner?.MainView, GridView)
            If v IsNot Nothing AndAlso e.Button = MouseButtons.Right Then v.FooterMenu(e.Location)
        End Sub
    End Class

    ''' <summary>The auto filter row above the rows: a text box per column; typing filters the view.</summary>
    Friend Class GridFilterRow
        Inherits Panel
        Friend Owner As GridControl
        Private ReadOnly fBoxes As New Dictionary(Of GridColumn, TextBox)
        Public Sub New()
            Height = 22
        End Sub
        Friend Function Values() As List(Of KeyValuePair(Of GridColumn, String))
            Return fBoxes.Where(Function(b) b.Value.Text <> "").Select(Function(b) New KeyValuePair(Of GridColumn, String)(b.Key, b.Value.Text)).ToList()
        End Function
        Friend Sub Clear()
            For Each b In fBoxes.Values : b.Dispose() : Next
            fBoxes.Clear()
            Controls.Clear()
        End Sub
        ''' <summary>Puts a box under each shown column (made on first need).</summary>
        Friend Sub Arrange()
            If Not Visible Then Return
            Dim v = TryCast(Owner?.MainView, GridView)
            If v Is Nothing Then Return
            Dim g = Owner.Grid
            Dim shown As New HashSet(Of GridColumn)
            For Each c In v.VisibleColumns
                If c.DgvColumn Is Nothing OrElse c.DgvColumn.DataGridView Is Nothing OrElse Not c.OptionsFilter.AllowAutoFilter Then Continue For
                Dim r = g.GetColumnDisplayRectangle(c.DgvColumn.Index, False)
                If r.Width <= 0 Then Continue For
                Dim box As TextBox = Nothing
                If Not fBoxes.TryGetValue(c, box) Then
                    box = New TextBox With {.BorderStyle = BorderStyle.FixedSingle}
                    AddHandler box.TextChanged, Sub() v.AutoFilterChanged()
                    fBoxes(c) = box
                    Controls.Add(box)
                End If
                box.SetBounds(r.X, 0, r.Width, Height)
                box.Visible = True
                shown.Add(c)
            Next
            For Each kv In fBoxes
                If Not shown.Contains(kv.Key) Then kv.Value.Visible = False
            Next
        End Sub
    End Class

    ''' <summary>The inner DataGridView; Enter and the other dialog keys go to the view first.</summary>
    Friend Class GridDataGrid
        Inherits DataGridView
        Friend View As GridView
        Public Sub New()
            AutoGenerateColumns = False
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            AllowUserToResizeRows = False
            RowHeadersWidth = 25
            BackgroundColor = SystemColors.Window
            BorderStyle = BorderStyle.None
            EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            DoubleBuffered = True
            ShowCellToolTips = True
        End Sub
        ''' <summary>A new, shorter list: Mono's CurrencyManager keeps the old position, and the row reset that
        ''' follows would move to a row the list no longer has; the position is brought inside the list first.</summary>
        Protected Overrides Sub OnRowsRemoved(e As DataGridViewRowsRemovedEventArgs)
            Dim bs = TryCast(DataSource, BindingSource)
            If RowCount = 0 AndAlso bs IsNot Nothing AndAlso bs.Count > 0 AndAlso bs.Position >= bs.Count Then
                GetType(CurrencyManager).GetField("listposition", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(bs.CurrencyManager, bs.Count - 1)
            End If
            MyBase.OnRowsRemoved(e)
        End Sub
        Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean
            If View IsNot Nothing AndAlso View.HandleDialogKey(keyData) Then Return True
            Return MyBase.ProcessDialogKey(keyData)
        End Function
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Menu
    ''' <summary>The pop-up menu a grid view offers in PopupMenuShowing.</summary>
    Public Class GridViewMenu
        Inherits DevExpress.Utils.Menu.DXPopupMenu
        Public Sub New(view As GridView)
            Me.View = view
        End Sub
        Public ReadOnly Property View As GridView
    End Class
End Namespace
