' Stand-in for DevExpress.XtraGrid.Views.Base (not the vendor's code): the view base classes (a Component bound to a
' GridControl) and the cell event arguments the project handles.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns

Namespace DevExpress.XtraGrid.Views.Base

    Public Enum ScrollVisibility
        Auto = 0
        Always = 1
        Never = 2
    End Enum

    ''' <summary>A view of a GridControl's data. GridView does the work; this keeps the control link and the common events.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Public Event DataSourceChanged As EventHandler
        Public Event Click As EventHandler
        Public Event DoubleClick As EventHandler
        Public Event KeyDown As KeyEventHandler
        Public Event KeyUp As KeyEventHandler
        Public Event KeyPress As KeyPressEventHandler
        Public Event MouseDown As MouseEventHandler
        Public Event MouseUp As MouseEventHandler
        Public Event GotFocus As EventHandler
        Public Event LostFocus As EventHandler

        Private fGrid As GridControl
        Protected fInit As Integer

        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property DetailHeight As Integer = 350

        ''' <summary>The grid control that shows this view.</summary>
        Public Property GridControl As GridControl
            Get
                Return fGrid
            End Get
            Set(value As GridControl)
                If value Is fGrid Then Return
                SetGridControl(value)
                If value IsNot Nothing AndAlso value.MainView Is Nothing Then value.MainView = Me
            End Set
        End Property
        Friend Overridable Sub SetGridControl(grid As GridControl)
            fGrid = grid
        End Sub
        ''' <summary>The grid's data source (what the view shows).</summary>
        Public ReadOnly Property DataSource As Object
            Get
                Return fGrid?.DataSource
            End Get
        End Property

        ''' <summary>Called by the grid when its data source or main view changes: rebind, then DataSourceChanged.</summary>
        Friend Overridable Sub DataSourceSet(Optional raise As Boolean = True)
            If raise Then RaiseDataSourceChanged()
        End Sub
        Friend Overridable Sub Detach()
        End Sub
        Public Overridable Sub RefreshData()
        End Sub
        Protected Overridable Sub RaiseDataSourceChanged()
            RaiseEvent DataSourceChanged(Me, EventArgs.Empty)
        End Sub
        Protected Friend Sub RaiseClick(e As EventArgs)
            RaiseEvent Click(Me, e)
        End Sub
        Protected Friend Sub RaiseDoubleClick(e As EventArgs)
            RaiseEvent DoubleClick(Me, e)
        End Sub
        Protected Friend Sub RaiseKeyDown(e As KeyEventArgs)
            RaiseEvent KeyDown(Me, e)
        End Sub
        Protected Friend Sub RaiseKeyUp(e As KeyEventArgs)
            RaiseEvent KeyUp(Me, e)
        End Sub
        Protected Friend Sub RaiseKeyPress(e As KeyPressEventArgs)
            RaiseEvent KeyPress(Me, e)
        End Sub
        Protected Friend Sub RaiseMouseDown(e As MouseEventArgs)
            RaiseEvent MouseDown(Me, e)
        End Sub
        Protected Friend Sub RaiseMouseUp(e As MouseEventArgs)
            RaiseEvent MouseUp(Me, e)
        End Sub
        Protected Friend Sub RaiseGotFocus(e As EventArgs)
            RaiseEvent GotFocus(Me, e)
        End Sub
        Protected Friend Sub RaiseLostFocus(e As EventArgs)
            RaiseEvent LostFocus(Me, e)
        End Sub

        Public Overridable Sub BeginInit() Implements ISupportInitialize.BeginInit
            fInit += 1
        End Sub
        Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
            If fInit > 0 Then fInit -= 1
        End Sub
        Public Sub Focus()
            fGrid?.Focus()
        End Sub
        Public Sub Invalidate()
            fGrid?.Invalidate(True)
        End Sub
    End Class

    Public Class ColumnView
        Inherits BaseView
    End Class

    Public Class GridCell
        Public Sub New(rowHandle As Integer, column As GridColumn)
            Me.RowHandle = rowHandle : Me.Column = column
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
    End Class

    Public Class CellValueChangedEventArgs
        Inherits EventArgs
        Public Sub New(rowHandle As Integer, column As GridColumn, value As Object)
            Me.RowHandle = rowHandle : Me.Column = column : Me.Value = value
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property Value As Object
    End Class
    Public Delegate Sub CellValueChangedEventHandler(sender As Object, e As CellValueChangedEventArgs)

    Public Class FocusedRowChangedEventArgs
        Inherits EventArgs
        Public Sub New(prevFocusedRowHandle As Integer, focusedRowHandle As Integer)
            Me.PrevFocusedRowHandle = prevFocusedRowHandle : Me.FocusedRowHandle = focusedRowHandle
        End Sub
        Public ReadOnly Property PrevFocusedRowHandle As Integer
        Public ReadOnly Property FocusedRowHandle As Integer
    End Class
    Public Delegate Sub FocusedRowChangedEventHandler(sender As Object, e As FocusedRowChangedEventArgs)

    Public Class ValidateRowEventArgs
        Inherits EventArgs
        Public Sub New(rowHandle As Integer, row As Object)
            Me.RowHandle = rowHandle : Me.Row = row
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Row As Object
        Public Property Valid As Boolean = True
        Public Property ErrorText As String = ""
    End Class
    Public Delegate Sub ValidateRowEventHandler(sender As Object, e As ValidateRowEventArgs)

    Public Class CustomColumnDataEventArgs
        Inherits EventArgs
        Public Sub New(column As GridColumn, listSourceRowIndex As Integer, row As Object, value As Object, isGet As Boolean)
            Me.Column = column : Me.ListSourceRowIndex = listSourceRowIndex : Me.Row = row : Me.Value = value : IsGetData = isGet
        End Sub
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property ListSourceRowIndex As Integer
        Public ReadOnly Property Row As Object
        Public Property Value As Object
        Public ReadOnly Property IsGetData As Boolean
        Public ReadOnly Property IsSetData As Boolean
            Get
                Return Not IsGetData
            End Get
        End Property
    End Class
    Public Delegate Sub CustomColumnDataEventHandler(sender As Object, e As CustomColumnDataEventArgs)

    ''' <summary>Arguments of CustomDrawCell: the handler may change DisplayText and Appearance colours.</summary>
    Public Class RowCellCustomDrawEventArgs
        Inherits EventArgs
        Public Sub New(rowHandle As Integer, column As GridColumn, cellValue As Object, displayText As String, appearance As AppearanceObject, graphics As Graphics, bounds As Rectangle)
            Me.RowHandle = rowHandle : Me.Column = column : Me.CellValue = cellValue : Me.DisplayText = displayText
            Me.Appearance = appearance : Me.Graphics = graphics : Me.Bounds = bounds
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property CellValue As Object
        Public Property DisplayText As String
        Public ReadOnly Property Appearance As AppearanceObject
        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property Bounds As Rectangle
        Public Property Handled As Boolean
    End Class
    Public Delegate Sub RowCellCustomDrawEventHandler(sender As Object, e As RowCellCustomDrawEventArgs)

    Public Class CellValueChangingEventArgs
        Inherits CellValueChangedEventArgs
        Public Sub New(rowHandle As Integer, column As GridColumn, value As Object)
            MyBase.New(rowHandle, column, value)
        End Sub
    End Class
End Namespace
