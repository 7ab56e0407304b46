' Stand-in for DevExpress.XtraGrid.Columns (not the vendor's code): grid columns (field, caption, width, visibility,
' editor, display format, summaries) and their collections; changes are passed on to the owning view.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraGrid.Columns

    Public Enum FixedStyle
        None = 0
        Left = 1
        Right = 2
    End Enum
    Public Enum AutoFilterCondition
        [Default] = 0
        [Like] = 1
        Equals = 2
        Contains = 3
        BeginsWith = 4
    End Enum

    Public Class OptionsColumn
        Public Property AllowEdit As Boolean = True
        Public Property AllowFocus As Boolean = True
        Public Property AllowSort As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowMerge As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowMove As Boolean = True
        Public Property AllowSize As Boolean = True
        Public Property AllowGroup As DefaultBoolean = DefaultBoolean.Default
        Public Property FixedWidth As Boolean
        Public Property [ReadOnly] As Boolean
        Public Property ShowCaption As Boolean = True
    End Class
    Public Class OptionsColumnFilter
        Public Property AutoFilterCondition As AutoFilterCondition
        Public Property AllowFilter As Boolean = True
        Public Property AllowAutoFilter As Boolean = True
    End Class

    ''' <summary>A column of a grid view: shows the data field FieldName under Caption.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class GridColumn
        Inherits Component
        Private Shared fSeqNext As Integer
        Private fName As String = "", fCaption As String = "", fField As String = ""
        Private fWidth As Integer = 75, fVisible As Boolean, fIndex As Integer = -1, fFixed As FixedStyle
        Private fEdit As RepositoryItem, fTip As String = ""
        ''' <summary>Order in which the column became visible (columns without a VisibleIndex follow it).</summary>
        Friend Seq As Integer
        Friend View As GridView
        Friend DgvColumn As System.Windows.Forms.DataGridViewColumn

        Public Sub New()
            AddHandler DisplayFormat.Changed, Sub() View?.InvalidateGrid()
        End Sub

        Public Property Name As String
            Get
                Return fName
            End Get
            Set(value As String)
                fName = If(value, "")
            End Set
        End Property
        Public Property Caption As String
            Get
                Return fCaption
            End Get
            Set(value As String)
                fCaption = If(value, "")
                If DgvColumn IsNot Nothing Then DgvColumn.HeaderText = GetCaption()
            End Set
        End Property
        Public Function GetCaption() As String
            Return If(fCaption = "", fField, fCaption)
        End Function
        Public Property FieldName As String
            Get
                Return fField
            End Get
            Set(value As String)
                fField = If(value, "")
                View?.LayoutChanged()
            End Set
        End Property
        Public Property Width As Integer
            Get
                Return fWidth
            End Get
            Set(value As Integer)
                fWidth = value
                If DgvColumn IsNot Nothing AndAlso value > 0 Then DgvColumn.Width = value
            End Set
        End Property
        Public Property MinWidth As Integer = 20
        Public Property MaxWidth As Integer
        Public Property Visible As Boolean
            Get
                Return fVisible
            End Get
            Set(value As Boolean)
                If value = fVisible Then Return
                fVisible = value
                If value Then
                    fSeqNext += 1 : Seq = fSeqNext
                Else
                    fIndex = -1
                End If
                View?.LayoutChanged()
            End Set
        End Property
        ''' <summary>Position among the view's visible columns (-1 when hidden); setting it shows the column there.</summary>
        Public Property VisibleIndex As Integer
            Get
                If Not fVisible Then Return -1
                If View Is Nothing Then Return fIndex
                Return View.VisibleColumns.IndexOf(Me)
            End Get
            Set(value As Integer)
                fIndex = value
                If value < 0 Then
                    Visible = False
                ElseIf Not fVisible Then
                    Visible = True
                Else
                    View?.LayoutChanged()
                End If
            End Set
        End Property
        ''' <summary>VisibleIndex as last set (the sort key of the layout).</summary>
        Friend ReadOnly Property IndexKey As Integer
            Get
                Return fIndex
            End Get
        End Property
        Public Property Fixed As FixedStyle
            Get
                Return fFixed
            End Get
            Set(value As FixedStyle)
                fFixed = value
                View?.LayoutChanged()
            End Set
        End Property
        Public Property ColumnEdit As RepositoryItem
            Get
                Return fEdit
            End Get
            Set(value As RepositoryItem)
                fEdit = value
                View?.LayoutChanged()
            End Set
        End Property
        ''' <summary>The editor the cells use (ColumnEdit; Nothing means a text box).</summary>
        Public ReadOnly Property RealColumnEdit As RepositoryItem
            Get
                If fEdit Is Nothing Then fEdit = New RepositoryItemTextEdit()
                Return fEdit
            End Get
        End Property
        Public Property ToolTip As String
            Get
                Return fTip
            End Get
            Set(value As String)
                fTip = If(value, "")
                If DgvColumn IsNot Nothing Then DgvColumn.ToolTipText = fTip
            End Set
        End Property
        Public Property UnboundType As DevExpress.Data.UnboundColumnType
        Public Property UnboundExpression As String = ""
        Public Property FilterMode As ColumnFilterMode
        Public Property SortOrder As DevExpress.Data.ColumnSortOrder
        Public Property SortIndex As Integer = -1
        Public Property GroupIndex As Integer = -1
        Public Property Tag As Object
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property OptionsColumn As New OptionsColumn
        Public ReadOnly Property OptionsFilter As New OptionsColumnFilter
        Public ReadOnly Property AppearanceCell As New AppearanceObject
        Public ReadOnly Property AppearanceHeader As New AppearanceObject
        Public ReadOnly Property Summary As New GridColumnSummaryItemCollection(Me)
        ''' <summary>The column's first summary (made on first use).</summary>
        Public ReadOnly Property SummaryItem As GridColumnSummaryItem
            Get
                If Summary.Count = 0 Then Summary.Add(New GridColumnSummaryItem With {.FieldName = FieldName})
                Return DirectCast(Summary(0), GridColumnSummaryItem)
            End Get
        End Property
        Public ReadOnly Property AbsoluteIndex As Integer
            Get
                Return If(View Is Nothing, -1, View.Columns.IndexOf(Me))
            End Get
        End Property
        ''' <summary>Sizes the column to its contents.</summary>
        Public Sub BestFit()
            If DgvColumn Is Nothing OrElse DgvColumn.DataGridView Is Nothing Then Return
            DgvColumn.DataGridView.AutoResizeColumn(DgvColumn.Index, System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells)
            fWidth = DgvColumn.Width
        End Sub
        Public Overrides Function ToString() As String
            Return GetCaption()
        End Function
    End Class

    ''' <summary>The columns of a view; the string indexer finds a column by FieldName, then by Name.</summary>
    Public Class GridColumnCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridColumn)
        Private ReadOnly fView As GridView
        Public Sub New(view As GridView)
            fView = view
        End Sub
        Default Public Overloads ReadOnly Property Item(fieldName As String) As GridColumn
            Get
                Return If(ColumnByFieldName(fieldName), ColumnByName(fieldName))
            End Get
        End Property
        Public Function ColumnByName(name As String) As GridColumn
            Return Me.FirstOrDefault(Function(c) String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function
        Public Function ColumnByFieldName(fieldName As String) As GridColumn
            Return Me.FirstOrDefault(Function(c) String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase))
        End Function
        Public Overloads Function Add() As GridColumn
            Dim c = fView.CreateColumn()
            Add(c)
            Return c
        End Function
        Public Sub AddRange(columns As GridColumn())
            If columns Is Nothing Then Return
            fView.BeginUpdate()
            For Each c In columns : Add(c) : Next
            fView.EndUpdate()
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As GridColumn)
            MyBase.InsertItem(index, item)
            item.View = fView
            fView.ColumnAdded(item)
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            Dim c = Me(index)
            MyBase.RemoveItem(index)
            c.View = Nothing : c.DgvColumn = Nothing
            fView.LayoutChanged()
        End Sub
        Protected Overrides Sub ClearItems()
            For Each c In Me : c.View = Nothing : c.DgvColumn = Nothing : Next
            MyBase.ClearItems()
            fView.LayoutChanged()
        End Sub
    End Class

    ''' <summary>A read-only list of columns (VisibleColumns); an index out of range gives Nothing.</summary>
    Public Class GridColumnReadOnlyCollection
        Inherits System.Collections.ObjectModel.ReadOnlyCollection(Of GridColumn)
        Public Sub New(list As IList(Of GridColumn))
            MyBase.New(list)
        End Sub
        Default Public Overloads ReadOnly Property Item(index As Integer) As GridColumn
            Get
                If index < 0 OrElse index >= Count Then Return Nothing
                Return MyBase.Item(index)
            End Get
        End Property
    End Class

    Public Class GridColumnSummaryItemCollection
        Inherits DevExpress.Utils.AddRangeCollection(Of GridSummaryItem)
        Private ReadOnly fColumn As GridColumn
        Public Sub New(column As GridColumn)
            fColumn = column
        End Sub
        Public Overloads Function Add(summaryType As DevExpress.Data.SummaryItemType, fieldName As String, displayFormat As String) As GridColumnSummaryItem
            Dim it As New GridColumnSummaryItem(summaryType, fieldName, displayFormat)
            Add(it)
            Return it
        End Function
        Public Overloads Function Add(summaryType As DevExpress.Data.SummaryItemType) As GridColumnSummaryItem
            Return Add(summaryType, fColumn.FieldName, "")
        End Function
        Protected Overrides Sub InsertItem(index As Integer, item As GridSummaryItem)
            If String.IsNullOrEmpty(item.FieldName) Then item.FieldName = fColumn.FieldName
            MyBase.InsertItem(index, item)
            fColumn.View?.SummaryChanged()
        End Sub
    End Class

    Public Class GridColumnSortInfo
        Public Sub New(column As GridColumn, sortOrder As DevExpress.Data.ColumnSortOrder)
            Me.Column = column : Me.SortOrder = sortOrder
        End Sub
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property SortOrder As DevExpress.Data.ColumnSortOrder
    End Class

    ''' <summary>The sorted (and grouped) columns of a view, applied as the sort of the rows.</summary>
    Public Class GridColumnSortInfoCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridColumnSortInfo)
        Private ReadOnly fView As GridView
        Public Sub New(view As GridView)
            fView = view
        End Sub
        Public Property GroupCount As Integer
        Public Sub AddRange(sortInfos As GridColumnSortInfo(), Optional groupCount As Integer = 0)
            If sortInfos IsNot Nothing Then
                For Each i In sortInfos
                    If i IsNot Nothing AndAlso i.Column IsNot Nothing Then Items.Add(i)
                Next
            End If
            Me.GroupCount = Math.Min(Count, Me.GroupCount + groupCount)
            fView.ApplySort()
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As GridColumnSortInfo)
            MyBase.InsertItem(index, item)
            fView.ApplySort()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            GroupCount = 0
        End Sub
    End Class
End Namespace
