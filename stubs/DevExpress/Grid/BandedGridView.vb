' Stand-in for DevExpress.XtraGrid.Views.BandedGrid (not the vendor's code): a grid view whose columns sit in bands;
' the columns show band by band (band order, then the band's column order); a band fixed left stays frozen.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraGrid.Views.BandedGrid

    Public Class BandedGridView
        Inherits GridView
        Public Sub New()
            Bands = New GridBandCollection(Me)
        End Sub
        Public ReadOnly Property Bands As GridBandCollection
        Protected Friend Overrides Function CreateColumn() As GridColumn
            Return New BandedGridColumn()
        End Function
        ''' <summary>Visible columns of visible bands: fixed-left bands first, then by band VisibleIndex.</summary>
        Protected Overrides Function OrderedVisibleColumns() As List(Of GridColumn)
            Dim list As New List(Of GridColumn)
            Dim bands = Me.Bands.Where(Function(b) b.Visible) _
                .OrderBy(Function(b) If(b.Fixed = FixedStyle.Left, 0, If(b.Fixed = FixedStyle.Right, 2, 1))) _
                .ThenBy(Function(b) If(b.VisibleIndex >= 0, b.VisibleIndex, Integer.MaxValue)).ThenBy(Function(b) Me.Bands.IndexOf(b))
            For Each b In bands
                Dim cols = b.Columns.Where(Function(c) c.Visible AndAlso c.View Is Me) _
                    .OrderBy(Function(c) If(c.IndexKey >= 0, c.IndexKey, Integer.MaxValue)).ThenBy(Function(c) b.Columns.IndexOf(c))
                list.AddRange(cols)
            Next
            ' Visible columns without a band follow (the vendor's view would hide them).
            list.AddRange(Columns.Where(Function(c) c.Visible AndAlso (TryCast(c, BandedGridColumn)?.OwnerBand Is Nothing)))
            Return list
        End Function
        Friend Overrides Function IsFixedLeft(c As GridColumn) As Boolean
            Dim b = TryCast(c, BandedGridColumn)?.OwnerBand
            Return MyBase.IsFixedLeft(c) OrElse (b IsNot Nothing AndAlso b.Fixed = FixedStyle.Left)
        End Function
    End Class

    Public Class BandedGridColumn
        Inherits GridColumn
        Private fBand As GridBand
        ''' <summary>The band the column shows in (a banded view shows no column without one).</summary>
        Public Property OwnerBand As GridBand
            Get
                Return fBand
            End Get
            Set(value As GridBand)
                If value Is fBand Then Return
                If fBand IsNot Nothing Then fBand.Columns.Remove(Me)
                fBand = value
                If value IsNot Nothing AndAlso Not value.Columns.Contains(Me) Then value.Columns.Add(Me)
                View?.LayoutChanged()
            End Set
        End Property
        Public Property RowIndex As Integer
        Public Property ColVIndex As Integer
        Public Property AutoFillDown As Boolean
    End Class

    ''' <summary>A band: a caption over a group of columns.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class GridBand
        Inherits Component
        Private fVisible As Boolean = True, fFixed As FixedStyle, fIndex As Integer = -1
        Friend View As BandedGridView
        Public Sub New()
            Columns = New GridBandColumnCollection(Me)
        End Sub
        Public Property Name As String = ""
        Public Property Caption As String = ""
        Public Property Width As Integer = 75
        Public Property AutoFillDown As Boolean
        Public Property Tag As Object
        Public Property Visible As Boolean
            Get
                Return fVisible
            End Get
            Set(value As Boolean)
                fVisible = value : View?.LayoutChanged()
            End Set
        End Property
        Public Property VisibleIndex As Integer
            Get
                Return fIndex
            End Get
            Set(value As Integer)
                fIndex = value : View?.LayoutChanged()
            End Set
        End Property
        Public Property Fixed As FixedStyle
            Get
                Return fFixed
            End Get
            Set(value As FixedStyle)
                fFixed = value : View?.LayoutChanged()
            End Set
        End Property
        Public ReadOnly Property AppearanceHeader As New AppearanceObject
        Public ReadOnly Property OptionsBand As New OptionsBand
        Public ReadOnly Property Columns As GridBandColumnCollection
        Public ReadOnly Property Children As New List(Of GridBand)
    End Class
    Public Class OptionsBand
        Public Property AllowMove As Boolean = True
        Public Property AllowSize As Boolean = True
        Public Property ShowCaption As Boolean = True
        Public Property FixedWidth As Boolean
    End Class

    Public Class GridBandColumnCollection
        Inherits DevExpress.Utils.AddRangeCollection(Of BandedGridColumn)
        Private ReadOnly fBand As GridBand
        Public Sub New(band As GridBand)
            fBand = band
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As BandedGridColumn)
            MyBase.InsertItem(index, item)
            If item.OwnerBand IsNot fBand Then item.OwnerBand = fBand
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            Dim c = Me(index)
            MyBase.RemoveItem(index)
            If c.OwnerBand Is fBand Then c.OwnerBand = Nothing
        End Sub
    End Class

    Public Class GridBandCollection
        Inherits DevExpress.Utils.AddRangeCollection(Of GridBand)
        Private ReadOnly fView As BandedGridView
        Public Sub New(view As BandedGridView)
            fView = view
        End Sub
        Default Public Overloads ReadOnly Property Item(name As String) As GridBand
            Get
                Return Me.FirstOrDefault(Function(b) b.Name = name)
            End Get
        End Property
        Public Overloads Function Add() As GridBand
            Dim b As New GridBand()
            Add(b)
            Return b
        End Function
        Protected Overrides Sub InsertItem(index As Integer, item As GridBand)
            MyBase.InsertItem(index, item)
            item.View = fView
            fView.LayoutChanged()
        End Sub
    End Class
End Namespace
