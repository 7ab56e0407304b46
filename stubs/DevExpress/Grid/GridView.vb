' Stand-in for DevExpress.XtraGrid.Views.Grid.GridView (not the vendor's code): shows the rows of the grid's data
' source in the configured columns through the GridControl's DataGridView, with row handles (= positions in the
' filtered/sorted list), a focused row and column, editing through repository editors, filter, sort, selection,
' footer summaries and the grid events the project handles.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo

Namespace DevExpress.XtraGrid.Views.Grid

    Public Class GridView
        Inherits ColumnView

        Public Event CellValueChanged As CellValueChangedEventHandler
        Public Event CellValueChanging As CellValueChangedEventHandler
        Public Event FocusedRowChanged As FocusedRowChangedEventHandler
        Public Event ShowingEditor As CancelEventHandler
        Public Event ValidateRow As ValidateRowEventHandler
        Public Event InitNewRow As InitNewRowEventHandler
        Public Event RowCellClick As RowCellClickEventHandler
        Public Event RowClick As RowClickEventHandler
        Public Event RowCellStyle As RowCellStyleEventHandler
        Public Event CustomDrawCell As RowCellCustomDrawEventHandler
        Public Event CustomRowCellEdit As CustomRowCellEditEventHandler
        Public Event CustomDrawColumnHeader As ColumnHeaderCustomDrawEventHandler
        Public Event CustomDrawRowIndicator As RowIndicatorCustomDrawEventHandler
        Public Event CustomUnboundColumnData As CustomColumnDataEventHandler
        Public Event PopupMenuShowing As PopupMenuShowingEventHandler
        Public Event SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs)

        Private fBs As BindingSource
        Private fHooked As GridDataGrid
        Private fLock As Integer, fDirty As Boolean, fRebuilding As Boolean
        Private fFocusedColumn As GridColumn
        Private fLastPos As Integer = GridControl.InvalidRowHandle
        Private fCriteria As DevExpress.Data.Filtering.CriteriaOperator
        Private fFilterEnabled As Boolean = True, fFilterSet As Boolean
        Private fIndicatorWidth As Integer = -1
        Private fOverlay As BaseEdit, fOverlayRow As Integer, fOverlayCol As GridColumn, fOverlayOld As Object
        Private fDownWasCurrent As Boolean

        Public Sub New()
            Columns = New GridColumnCollection(Me)
            SortInfo = New GridColumnSortInfoCollection(Me)
            OptionsBehavior = New GridOptionsBehavior(Me)
            OptionsView = New GridOptionsView(Me)
            OptionsSelection = New GridOptionsSelection(Me)
            OptionsCustomization = New GridOptionsCustomization(Me)
            ActiveFilter = New ViewFilter(Me)
        End Sub
        Public Sub New(grid As GridControl)
            Me.New()
            GridControl = grid
        End Sub

        Public ReadOnly Property Columns As GridColumnCollection
        Public ReadOnly Property SortInfo As GridColumnSortInfoCollection
        Public ReadOnly Property GroupSummary As New GridGroupSummaryItemCollection()
        Public ReadOnly Property OptionsBehavior As GridOptionsBehavior
        Public ReadOnly Property OptionsView As GridOptionsView
        Public ReadOnly Property OptionsSelection As GridOptionsSelection
        Public ReadOnly Property OptionsCustomization As GridOptionsCustomization
        Public ReadOnly Property OptionsNavigation As New GridOptionsNavigation()
        Public ReadOnly Property Appearance As New GridViewAppearances()
        Public ReadOnly Property ActiveFilter As ViewFilter
        Public Property HorzScrollVisibility As ScrollVisibility
        Public Property VertScrollVisibility As ScrollVisibility
        Public Property RowHeight As Integer = -1
        Public Property ViewCaption As String = ""
        Public Property IndicatorWidth As Integer
            Get
                Return fIndicatorWidth
            End Get
            Set(value As Integer)
                fIndicatorWidth = value : ApplyOptions()
            End Set
        End Property

        ' ---------------------------------------------------------------- grid link and layout
        Friend ReadOnly Property Dgv As GridDataGrid
            Get
                Dim g = GridControl
                If g Is Nothing OrElse g.MainView IsNot Me Then Return Nothing
                Return g.Grid
            End Get
        End Property
        Friend Overrides Sub SetGridControl(grid As GridControl)
            MyBase.SetGridControl(grid)
            If grid Is Nothing OrElse grid.MainView IsNot Me OrElse fHooked Is grid.Grid Then Return
            Dim g = grid.Grid
            fHooked = g
            g.View = Me
            AddHandler g.CellFormatting, AddressOf Dgv_CellFormatting
            AddHandler g.CellBeginEdit, AddressOf Dgv_CellBeginEdit
            AddHandler g.CellValueChanged, AddressOf Dgv_CellValueChanged
            AddHandler g.CurrentCellDirtyStateChanged, AddressOf Dgv_DirtyStateChanged
            AddHandler g.CellMouseDown, AddressOf Dgv_CellMouseDown
            AddHandler g.CellMouseClick, AddressOf Dgv_CellMouseClick
            AddHandler g.CellMouseDoubleClick, AddressOf Dgv_CellMouseDoubleClick
            AddHandler g.CellPainting, AddressOf Dgv_CellPainting
            AddHandler g.RowPostPaint, AddressOf Dgv_RowPostPaint
            AddHandler g.RowValidating, AddressOf Dgv_RowValidating
            AddHandler g.DataError, Sub(s, e) e.ThrowException = False
            ' Check-box row selection starts with no row ticked (the inner grid selects its first row on binding).
            AddHandler g.VisibleChanged, Sub(s, e) If OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect Then g.ClearSelection()
            AddHandler g.SelectionChanged, Sub(s, e) If Active() Then RaiseSelectionChanged(New DevExpress.Data.SelectionChangedEventArgs())
            AddHandler g.CurrentCellChanged, Sub(s, e) If Active() AndAlso g.CurrentCell IsNot Nothing Then fFocusedColumn = ColumnAt(g.CurrentCell.ColumnIndex)
            AddHandler g.ColumnWidthChanged, Sub(s, e)
                                                 Dim c = ColumnAt(e.Column.Index)
                                                 If c IsNot Nothing AndAlso Not fRebuilding Then c.Width = e.Column.Width
                                                 grid.Footer.Invalidate()
                                                 grid.FilterRow.Arrange()
                                             End Sub
            AddHandler g.Scroll, Sub(s, e)
                                     grid.Footer.Invalidate()
                                     grid.FilterRow.Arrange()
                                 End Sub
            AddHandler g.Click, Sub(s, e) If Active() Then RaiseClick(e)
            AddHandler g.DoubleClick, Sub(s, e) If Active() Then RaiseDoubleClick(e)
            AddHandler g.KeyDown, Sub(s, e)
                                      If Not Active() Then Return
                                      RaiseKeyDown(e)
                                      Dim c = If(g.CurrentCell Is Nothing, Nothing, ColumnAt(g.CurrentCell.ColumnIndex))
                                      If Not e.Handled AndAlso e.KeyCode = Keys.Space AndAlso c IsNot Nothing AndAlso IsCheckColumn(c) Then
                                          ToggleCheck(g.CurrentCell.RowIndex, c) : e.Handled = True
                                      End If
                                  End Sub
            AddHandler g.KeyUp, Sub(s, e) If Active() Then RaiseKeyUp(e)
            AddHandler g.KeyPress, Sub(s, e) If Active() Then RaiseKeyPress(e)
            AddHandler g.MouseDown, Sub(s, e) If Active() Then RaiseMouseDown(ToGrid(e))
            AddHandler g.MouseUp, AddressOf Dgv_MouseUp
            AddHandler g.GotFocus, Sub(s, e) If Active() Then RaiseGotFocus(e)
            AddHandler g.LostFocus, Sub(s, e) If Active() Then RaiseLostFocus(e)
            ApplyOptions()
            LayoutChanged()
        End Sub
        Private Function Active() As Boolean
            Return Dgv IsNot Nothing AndAlso Not fRebuilding
        End Function
        Private Function ColumnAt(index As Integer) As GridColumn
            Dim g = Dgv
            If g Is Nothing OrElse index < 0 OrElse index >= g.Columns.Count Then Return Nothing
            Return TryCast(g.Columns(index).Tag, GridColumn)
        End Function

        Public Sub BeginUpdate()
            fLock += 1
        End Sub
        Public Sub EndUpdate()
            If fLock > 0 Then fLock -= 1
            If fLock = 0 AndAlso fDirty Then LayoutChanged()
        End Sub
        Public Overrides Sub EndInit()
            MyBase.EndInit()
            If fInit = 0 Then LayoutChanged()
        End Sub

        Protected Friend Overridable Function CreateColumn() As GridColumn
            Return New GridColumn()
        End Function
        Friend Sub ColumnAdded(c As GridColumn)
            LayoutChanged()
        End Sub

        ''' <summary>The visible columns in display order: fixed-left first, then by VisibleIndex, then by when they
        ''' became visible.</summary>
        Public ReadOnly Property VisibleColumns As GridColumnReadOnlyCollection
            Get
                Return New GridColumnReadOnlyCollection(OrderedVisibleColumns())
            End Get
        End Property
        Protected Overridable Function OrderedVisibleColumns() As List(Of GridColumn)
            Return Columns.Where(Function(c) c.Visible) _
                .OrderBy(Function(c) If(c.Fixed = FixedStyle.Left, 0, If(c.Fixed = FixedStyle.Right, 2, 1))) _
                .ThenBy(Function(c) If(c.IndexKey >= 0, c.IndexKey, Integer.MaxValue)) _
                .ThenBy(Function(c) c.Seq).ThenBy(Function(c) Columns.IndexOf(c)).ToList()
        End Function
        Friend Overridable Function IsFixedLeft(c As GridColumn) As Boolean
            Return c.Fixed = FixedStyle.Left
        End Function

        ''' <summary>Rebuilds the grid's columns from the view's columns (deferred inside BeginUpdate/BeginInit).</summary>
        Public Sub LayoutChanged()
            If fLock > 0 OrElse fInit > 0 Then fDirty = True : Return
            fDirty = False
            Dim g = Dgv
            If g Is Nothing Then Return
            HideEditor()
            fRebuilding = True
            Try
                Dim curRow = If(g.CurrentCell Is Nothing, -1, g.CurrentCell.RowIndex)
                Dim curCol = fFocusedColumn
                g.Columns.Clear()
                For Each c In Columns : c.DgvColumn = Nothing : Next
                Dim props = If(fBs Is Nothing, Nothing, fBs.GetItemProperties(Nothing))
                Dim lastFixed As DataGridViewColumn = Nothing
                For Each c In OrderedVisibleColumns()
                    Dim pd = If(props Is Nothing OrElse c.FieldName = "", Nothing, props.Find(c.FieldName, True))
                    Dim col As DataGridViewColumn
                    col = New DataGridViewTextBoxColumn()
                    col.Name = If(c.Name = "", "col" & c.FieldName, c.Name)
                    col.HeaderText = c.GetCaption()
                    col.Width = Math.Max(c.Width, 5)
                    col.FillWeight = Math.Max(c.Width, 5)
                    col.ToolTipText = c.ToolTip
                    col.Tag = c
                    If pd IsNot Nothing Then col.DataPropertyName = pd.Name
                    c.DgvColumn = col
                    g.Columns.Add(col)
                    If IsFixedLeft(c) Then lastFixed = col
                Next
                If lastFixed IsNot Nothing Then lastFixed.Frozen = True
                ApplyOptions()
                If curCol IsNot Nothing AndAlso curCol.DgvColumn IsNot Nothing AndAlso curRow >= 0 AndAlso curRow < g.Rows.Count Then
                    Try
                        g.CurrentCell = g(curCol.DgvColumn.Index, curRow)
                    Catch ex As InvalidOperationException
                    End Try
                End If
            Finally
                fRebuilding = False
            End Try
            GridControl.Footer.Invalidate()
        End Sub
        ''' <summary>Applies the option settings to the inner grid.</summary>
        Friend Sub ApplyOptions()
            Dim g = Dgv
            If g Is Nothing OrElse OptionsView Is Nothing OrElse OptionsSelection Is Nothing Then Return
            g.RowHeadersVisible = OptionsView.ShowIndicator AndAlso fIndicatorWidth <> 0
            If fIndicatorWidth > 4 Then g.RowHeadersWidth = fIndicatorWidth
            g.ColumnHeadersVisible = OptionsView.ShowColumnHeaders
            g.MultiSelect = OptionsSelection.MultiSelect
            Dim rowMode = OptionsSelection.MultiSelect AndAlso OptionsSelection.MultiSelectMode <> GridMultiSelectMode.CellSelect
            g.SelectionMode = If(rowMode, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.CellSelect)
            Try
                g.AutoSizeColumnsMode = If(OptionsView.ColumnAutoWidth, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
            Catch ex As InvalidOperationException ' frozen columns cannot fill
                g.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            End Try
            g.AllowUserToOrderColumns = False
            g.ScrollBars = ScrollBars.Both
            GridControl.Footer.Visible = OptionsView.ShowFooter
            If GridControl.FilterRow.Visible <> OptionsView.ShowAutoFilterRow Then
                GridControl.FilterRow.Visible = OptionsView.ShowAutoFilterRow
                If Not OptionsView.ShowAutoFilterRow Then GridControl.FilterRow.Clear()
            End If
            GridControl.FilterRow.Arrange()
            For Each col As DataGridViewColumn In g.Columns
                Dim c = TryCast(col.Tag, GridColumn)
                If c Is Nothing Then Continue For
                col.ReadOnly = Not CanEdit(c) OrElse IsCheckColumn(c)
                col.SortMode = If(OptionsCustomization.AllowSort AndAlso c.OptionsColumn.AllowSort <> DefaultBoolean.False AndAlso col.DataPropertyName <> "",
                                  DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
            Next
        End Sub
        Private Function CanEdit(c As GridColumn) As Boolean
            Return OptionsBehavior.Editable AndAlso Not OptionsBehavior.ReadOnly AndAlso c IsNot Nothing AndAlso
                c.OptionsColumn.AllowEdit AndAlso Not c.OptionsColumn.ReadOnly
        End Function
        Friend Sub InvalidateGrid()
            Dgv?.Invalidate()
        End Sub

        ' ---------------------------------------------------------------- data source
        Friend Overrides Sub DataSourceSet(Optional raise As Boolean = True)
            Bind()
            If raise Then RaiseDataSourceChanged()
        End Sub
        Private Sub Bind()
            HideEditor()
            If fBs IsNot Nothing Then
                RemoveHandler fBs.PositionChanged, AddressOf Bs_PositionChanged
                RemoveHandler fBs.ListChanged, AddressOf Bs_ListChanged
                If fFilterSet Then fBs.RemoveFilter()
            End If
            fBs = Nothing : fFilterSet = False
            Dim g = Dgv
            Dim ds = DataSource
            If g IsNot Nothing Then g.DataSource = Nothing
            If ds Is Nothing Then LayoutChanged() : Return
            If TypeOf ds Is BindingSource Then
                fBs = DirectCast(ds, BindingSource)
            ElseIf TypeOf ds Is DataTable Then
                fBs = New BindingSource(New DataView(DirectCast(ds, DataTable)), "")
            ElseIf TypeOf ds Is DataSet Then
                Dim dset = DirectCast(ds, DataSet)
                Dim m = GridControl.DataMember
                fBs = New BindingSource(New DataView(If(m <> "" AndAlso dset.Tables.Contains(m), dset.Tables(m), dset.Tables(0))), "")
            Else
                fBs = New BindingSource(ds, If(GridControl.DataMember, ""))
            End If
            AddHandler fBs.PositionChanged, AddressOf Bs_PositionChanged
            AddHandler fBs.ListChanged, AddressOf Bs_ListChanged
            If Columns.Count = 0 AndAlso OptionsBehavior.AutoPopulateColumns Then PopulateColumns()
            ApplyFilter()
            ApplySort()
            LayoutChanged()
            If g IsNot Nothing Then g.DataSource = fBs
            If g IsNot Nothing AndAlso OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect Then g.ClearSelection()
            fLastPos = FocusedRowHandle
            UpdateTotalSummary()
        End Sub
        ''' <summary>Makes one visible column per field of the data source.</summary>
        Public Sub PopulateColumns()
            If fBs Is Nothing Then Return
            BeginUpdate()
            Try
                For Each pd As PropertyDescriptor In fBs.GetItemProperties(Nothing)
                    If Columns.ColumnByFieldName(pd.Name) IsNot Nothing Then Continue For
                    Dim c = CreateColumn()
                    c.FieldName = pd.Name : c.Name = "col" & pd.Name : c.Caption = pd.Name : c.Visible = True
                    Columns.Add(c)
                Next
            Finally
                EndUpdate()
            End Try
        End Sub
        Private Sub Bs_PositionChanged(sender As Object, e As EventArgs)
            Dim cur = FocusedRowHandle
            If cur = fLastPos Then Return
            Dim prev = fLastPos
            fLastPos = cur
            RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(prev, cur))
        End Sub
        Private Sub Bs_ListChanged(sender As Object, e As ListChangedEventArgs)
            UpdateTotalSummary()
        End Sub
        Public Overrides Sub RefreshData()
            fBs?.ResetBindings(False)
            UpdateTotalSummary()
            InvalidateGrid()
        End Sub

        ' ---------------------------------------------------------------- rows and cells
        ''' <summary>Number of rows shown (after filter).</summary>
        Public ReadOnly Property RowCount As Integer
            Get
                Return If(fBs Is Nothing, 0, fBs.Count)
            End Get
        End Property
        Public ReadOnly Property DataRowCount As Integer
            Get
                Return RowCount
            End Get
        End Property
        Public Function IsValidRowHandle(rowHandle As Integer) As Boolean
            Return rowHandle >= 0 AndAlso rowHandle < RowCount
        End Function
        Public Function IsNewItemRow(rowHandle As Integer) As Boolean
            If rowHandle = GridControl.NewItemRowHandle Then Return True
            Dim drv = TryCast(GetRow(rowHandle), DataRowView)
            Return drv IsNot Nothing AndAlso drv.IsNew
        End Function
        ''' <summary>The list object behind a row (a DataRowView for tables).</summary>
        Public Function GetRow(rowHandle As Integer) As Object
            If Not IsValidRowHandle(rowHandle) Then Return Nothing
            Return fBs(rowHandle)
        End Function
        Public Function GetDataRow(rowHandle As Integer) As DataRow
            Dim drv = TryCast(GetRow(rowHandle), DataRowView)
            Return If(drv Is Nothing, Nothing, drv.Row)
        End Function
        Public Function GetFocusedDataRow() As DataRow
            Return GetDataRow(FocusedRowHandle)
        End Function

        Private Function FindColumn(name As String) As GridColumn
            Return Columns(name)
        End Function
        ''' <summary>Field of a column or of a name (a data field first, then a column's Name).</summary>
        Private Function FieldOf(name As String) As String
            If fBs IsNot Nothing AndAlso fBs.GetItemProperties(Nothing).Find(name, True) IsNot Nothing Then Return name
            Dim c = FindColumn(name)
            Return If(c Is Nothing, name, c.FieldName)
        End Function

        Public Function GetRowCellValue(rowHandle As Integer, column As GridColumn) As Object
            If column Is Nothing Then Return Nothing
            Dim row = GetRow(rowHandle)
            If row Is Nothing Then Return Nothing
            Dim pd = If(column.FieldName = "", Nothing, fBs.GetItemProperties(Nothing).Find(column.FieldName, True))
            If pd IsNot Nothing Then Return pd.GetValue(row)
            Dim e As New CustomColumnDataEventArgs(column, rowHandle, row, Nothing, True)
            RaiseEvent CustomUnboundColumnData(Me, e)
            Return e.Value
        End Function
        Public Function GetRowCellValue(rowHandle As Integer, fieldName As String) As Object
            Dim row = GetRow(rowHandle)
            If row Is Nothing Then Return Nothing
            Dim pd = fBs.GetItemProperties(Nothing).Find(FieldOf(fieldName), True)
            If pd IsNot Nothing Then Return pd.GetValue(row)
            Return GetRowCellValue(rowHandle, FindColumn(fieldName))
        End Function
        Public ReadOnly Property FocusedValue As Object
            Get
                Return GetRowCellValue(FocusedRowHandle, FocusedColumn)
            End Get
        End Property

        ''' <summary>Writes a cell into the data source and raises CellValueChanged.</summary>
        Public Sub SetRowCellValue(rowHandle As Integer, column As GridColumn, value As Object)
            If column Is Nothing Then Return
            Dim row = GetRow(rowHandle)
            If row Is Nothing Then Return
            Dim pd = If(column.FieldName = "", Nothing, fBs.GetItemProperties(Nothing).Find(column.FieldName, True))
            If pd IsNot Nothing Then
                Dim drv = TryCast(row, DataRowView)
                If drv IsNot Nothing Then
                    drv.Row(pd.Name) = If(value, DBNull.Value)
                Else
                    pd.SetValue(row, value)
                End If
            Else
                RaiseEvent CustomUnboundColumnData(Me, New CustomColumnDataEventArgs(column, rowHandle, row, value, False))
            End If
            InvalidateRow(rowHandle)
            RaiseEvent CellValueChanged(Me, New CellValueChangedEventArgs(rowHandle, column, value))
        End Sub
        Public Sub SetRowCellValue(rowHandle As Integer, fieldName As String, value As Object)
            Dim c = FindColumn(fieldName)
            If c Is Nothing AndAlso GetRow(rowHandle) IsNot Nothing Then
                c = New GridColumn With {.FieldName = FieldOf(fieldName), .Name = fieldName}
            End If
            SetRowCellValue(rowHandle, c, value)
        End Sub

        ''' <summary>The editor a cell uses (ColumnEdit, or what CustomRowCellEdit picks).</summary>
        Public Function GetRowCellRepositoryItem(rowHandle As Integer, column As GridColumn) As RepositoryItem
            If column Is Nothing Then Return Nothing
            Dim e As New CustomRowCellEditEventArgs(rowHandle, column, column.ColumnEdit)
            RaiseEvent CustomRowCellEdit(Me, e)
            Return e.RepositoryItem
        End Function
        Public Function GetRowCellDisplayText(rowHandle As Integer, column As GridColumn) As String
            Return DisplayTextOf(rowHandle, column, GetRowCellValue(rowHandle, column))
        End Function
        Public Function GetRowCellDisplayText(rowHandle As Integer, fieldName As String) As String
            Return GetRowCellDisplayText(rowHandle, FindColumn(fieldName))
        End Function
        Public Function GetFocusedDisplayText() As String
            Return GetRowCellDisplayText(FocusedRowHandle, FocusedColumn)
        End Function
        Private Function DisplayTextOf(rowHandle As Integer, c As GridColumn, value As Object) As String
            If c Is Nothing Then Return Convert.ToString(value)
            If c.DisplayFormat.FormatType <> FormatType.None AndAlso c.DisplayFormat.FormatString <> "" Then Return c.DisplayFormat.GetDisplayText(value)
            Dim item = GetRowCellRepositoryItem(rowHandle, c)
            If item IsNot Nothing Then Return item.GetDisplayText(value)
            If value Is Nothing OrElse value Is DBNull.Value Then Return ""
            If TypeOf value Is Date Then
                Dim d = CDate(value)
                Return If(d.TimeOfDay = TimeSpan.Zero, d.ToShortDateString(), d.ToString())
            End If
            Return Convert.ToString(value)
        End Function

        ' ---------------------------------------------------------------- focus
        Public Property FocusedRowHandle As Integer
            Get
                If fBs Is Nothing OrElse fBs.Count = 0 Then Return GridControl.InvalidRowHandle
                Return fBs.Position
            End Get
            Set(value As Integer)
                If fBs Is Nothing OrElse Not IsValidRowHandle(value) Then Return
                CloseEditor()
                fBs.Position = value
                Dim g = Dgv
                If g IsNot Nothing AndAlso value < g.Rows.Count Then
                    Dim c = If(FocusedColumn?.DgvColumn, If(g.Columns.Count > 0, g.Columns(0), Nothing))
                    If c IsNot Nothing AndAlso (g.CurrentCell Is Nothing OrElse g.CurrentCell.RowIndex <> value) Then
                        Try
                            g.CurrentCell = g(c.Index, value)
                        Catch ex As InvalidOperationException
                        End Try
                    End If
                End If
            End Set
        End Property
        Public Property FocusedColumn As GridColumn
            Get
                Dim g = Dgv
                If g IsNot Nothing AndAlso g.CurrentCell IsNot Nothing Then
                    Dim c = ColumnAt(g.CurrentCell.ColumnIndex)
                    If c IsNot Nothing Then Return c
                End If
                If fFocusedColumn IsNot Nothing AndAlso fFocusedColumn.View Is Me Then Return fFocusedColumn
                Return VisibleColumns(0)
            End Get
            Set(value As GridColumn)
                CloseEditor()
                fFocusedColumn = value
                Dim g = Dgv
                If g Is Nothing OrElse value Is Nothing OrElse value.DgvColumn Is Nothing Then Return
                Dim r = If(g.CurrentCell Is Nothing, FocusedRowHandle, g.CurrentCell.RowIndex)
                If r >= 0 AndAlso r < g.Rows.Count Then
                    Try
                        g.CurrentCell = g(value.DgvColumn.Index, r)
                    Catch ex As InvalidOperationException
                    End Try
                End If
            End Set
        End Property

        ' ---------------------------------------------------------------- editing
        Public ReadOnly Property IsEditing As Boolean
            Get
                Return fOverlay IsNot Nothing OrElse (Dgv IsNot Nothing AndAlso Dgv.IsCurrentCellInEditMode)
            End Get
        End Property
        Public ReadOnly Property ActiveEditor As BaseEdit
            Get
                Return fOverlay
            End Get
        End Property
        ''' <summary>Opens the editor of the focused cell.</summary>
        Public Sub ShowEditor()
            Dim g = Dgv
            If g Is Nothing OrElse g.CurrentCell Is Nothing Then Return
            g.BeginEdit(True)
        End Sub
        ''' <summary>Writes the active editor's value into the row.</summary>
        Public Function PostEditor() As Boolean
            If fOverlay IsNot Nothing Then
                Dim v = fOverlay.EditValue
                If Not SameValue(v, fOverlayOld) Then
                    fOverlayOld = v
                    SetRowCellValue(fOverlayRow, fOverlayCol, v)
                End If
                Return True
            End If
            Dim g = Dgv
            If g IsNot Nothing AndAlso g.IsCurrentCellInEditMode Then Return g.EndEdit()
            Return True
        End Function
        ''' <summary>Closes the active editor without writing its value.</summary>
        Public Sub HideEditor()
            If fOverlay IsNot Nothing Then
                Dim ed = fOverlay
                fOverlay = Nothing
                ed.Parent?.Controls.Remove(ed)
                ed.Dispose()
                Dim g = Dgv
                If g IsNot Nothing AndAlso g.CanFocus Then g.Focus()
                Return
            End If
            Dim dg = Dgv
            If dg IsNot Nothing AndAlso dg.IsCurrentCellInEditMode Then dg.CancelEdit() : dg.EndEdit()
        End Sub
        Public Sub CloseEditor()
            PostEditor()
            HideEditor()
        End Sub
        ''' <summary>Posts the editor and ends the focused row's edit (ValidateRow may refuse it).</summary>
        Public Function UpdateCurrentRow() As Boolean
            CloseEditor()
            Dim h = FocusedRowHandle
            If Not IsValidRowHandle(h) Then Return True
            Dim e As New ValidateRowEventArgs(h, GetRow(h))
            RaiseEvent ValidateRow(Me, e)
            If Not e.Valid Then Return False
            Dim g = Dgv
            If g IsNot Nothing Then g.EndEdit()
            fBs.EndEdit()
            Return True
        End Function
        ''' <summary>Adds a row to the data source, focuses it and raises InitNewRow.</summary>
        Public Sub AddNewRow()
            If fBs Is Nothing OrElse Not fBs.AllowNew Then Return
            CloseEditor()
            Dim item = fBs.AddNew()
            Dim h = fBs.IndexOf(item)
            RaiseEvent InitNewRow(Me, New InitNewRowEventArgs(h))
            Try
                fBs.EndEdit()
            Catch ex As Exception When TypeOf ex Is DataException OrElse TypeOf ex Is ArgumentException
                fBs.CancelEdit()
                Return
            End Try
            FocusedRowHandle = fBs.IndexOf(item)
        End Sub
        Public Sub DeleteRow(rowHandle As Integer)
            Dim row = GetRow(rowHandle)
            If row Is Nothing Then Return
            CloseEditor()
            Dim drv = TryCast(row, DataRowView)
            If drv IsNot Nothing Then drv.Delete() Else fBs.RemoveAt(rowHandle)
        End Sub
        Public Sub DeleteSelectedRows()
            For Each h In GetSelectedRows().OrderByDescending(Function(x) x)
                DeleteRow(h)
            Next
        End Sub
        Private Shared Function SameValue(a As Object, b As Object) As Boolean
            If a Is DBNull.Value Then a = Nothing
            If b Is DBNull.Value Then b = Nothing
            If a Is Nothing OrElse b Is Nothing Then Return a Is b OrElse (a Is Nothing AndAlso b Is Nothing)
            If a.Equals(b) Then Return True
            Return Convert.ToString(a) = Convert.ToString(b) AndAlso a.GetType() Is b.GetType()
        End Function

        Private Sub Dgv_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs)
            If Not Active() OrElse e.RowIndex < 0 Then Return
            If fOverlay IsNot Nothing Then e.Cancel = True : Return
            Dim c = ColumnAt(e.ColumnIndex)
            If Not CanEdit(c) Then e.Cancel = True : Return
            Dim ce As New CancelEventArgs()
            RaiseEvent ShowingEditor(Me, ce)
            If ce.Cancel Then e.Cancel = True : Return
            Dim item = GetRowCellRepositoryItem(e.RowIndex, c)
            If item Is Nothing OrElse item.GetType() Is GetType(RepositoryItemTextEdit) Then Return
            If TypeOf item Is RepositoryItemCheckEdit AndAlso IsCheckColumn(c) Then Return
            Dim ed = item.CreateEditor()
            If ed Is Nothing Then Return
            e.Cancel = True
            ShowOverlay(ed, e.RowIndex, c)
        End Sub
        ''' <summary>Puts a repository editor over the cell; Enter, Tab or leaving it writes its value back.</summary>
        Private Sub ShowOverlay(ed As BaseEdit, row As Integer, c As GridColumn)
            Dim g = Dgv
            fOverlayRow = row : fOverlayCol = c
            fOverlayOld = GetRowCellValue(row, c)
            ed.EditValue = fOverlayOld
            ed.Bounds = g.GetCellDisplayRectangle(c.DgvColumn.Index, row, False)
            fOverlay = ed
            g.Controls.Add(ed)
            ed.BringToFront()
            ed.Focus()
            AddHandler ed.Leave, Sub()
                                     If fOverlay Is ed Then CloseEditor()
                                 End Sub
        End Sub
        Private Sub Dgv_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
            If Not Active() OrElse e.RowIndex < 0 Then Return
            Dim c = ColumnAt(e.ColumnIndex)
            If c Is Nothing Then Return
            Dim v As Object
            If c.DgvColumn.DataPropertyName = "" Then
                v = Dgv(e.ColumnIndex, e.RowIndex).Value
                RaiseEvent CustomUnboundColumnData(Me, New CustomColumnDataEventArgs(c, e.RowIndex, GetRow(e.RowIndex), v, False))
            Else
                v = GetRowCellValue(e.RowIndex, c)
            End If
            RaiseEvent CellValueChanged(Me, New CellValueChangedEventArgs(e.RowIndex, c, v))
        End Sub
        Private Sub Dgv_DirtyStateChanged(sender As Object, e As EventArgs)
            Dim g = Dgv
            If Not Active() OrElse g.CurrentCell Is Nothing OrElse Not g.IsCurrentCellDirty Then Return
            Dim c = ColumnAt(g.CurrentCell.ColumnIndex)
            RaiseEvent CellValueChanging(Me, New CellValueChangedEventArgs(g.CurrentCell.RowIndex, c, g.CurrentCell.EditedFormattedValue))
            ' Check boxes write at once, as the vendor's grid does.
            If TypeOf g.CurrentCell Is DataGridViewCheckBoxCell Then g.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub
        Private Sub Dgv_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs)
            If Not Active() OrElse e.RowIndex < 0 OrElse e.RowIndex >= RowCount Then Return
            Dim v As New ValidateRowEventArgs(e.RowIndex, GetRow(e.RowIndex))
            RaiseEvent ValidateRow(Me, v)
            If Not v.Valid Then e.Cancel = True
        End Sub

        ''' <summary>Enter/Tab/Escape from the inner grid: close the editor, let KeyDown handlers act, then move on.</summary>
        Friend Function HandleDialogKey(keyData As Keys) As Boolean
            If Not Active() Then Return False
            Dim key = keyData And Keys.KeyCode
            If key = Keys.Escape AndAlso fOverlay IsNot Nothing Then HideEditor() : Return True
            If key <> Keys.Enter AndAlso key <> Keys.Tab Then Return False
            If key = Keys.Tab AndAlso Not OptionsNavigation.UseTabKey Then Return False
            CloseEditor()
            Dim g = Dgv
            If key = Keys.Enter Then
                Dim before = g.CurrentCell
                Dim e As New KeyEventArgs(keyData)
                GridControl.RaiseGridKeyDown(e)
                If Not e.Handled Then RaiseKeyDown(e)
                If e.Handled OrElse g.CurrentCell IsNot before Then Return True
                If Not OptionsNavigation.EnterMoveNextColumn Then Return False
            End If
            MoveNextCell((keyData And Keys.Shift) = Keys.Shift)
            Return True
        End Function
        Private Sub MoveNextCell(back As Boolean)
            Dim cols = VisibleColumns.Where(Function(c) c.OptionsColumn.AllowFocus AndAlso c.DgvColumn IsNot Nothing).ToList()
            If cols.Count = 0 OrElse RowCount = 0 Then Return
            Dim i = cols.IndexOf(FocusedColumn), r = FocusedRowHandle
            i += If(back, -1, 1)
            If i >= cols.Count Then
                If r >= RowCount - 1 Then Return
                i = 0 : r += 1
            ElseIf i < 0 Then
                If r <= 0 Then Return
                i = cols.Count - 1 : r -= 1
            End If
            FocusedRowHandle = r
            FocusedColumn = cols(i)
        End Sub

        ' ---------------------------------------------------------------- drawing
        Private Sub Dgv_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs)
            If Not Active() OrElse e.RowIndex < 0 OrElse e.RowIndex >= RowCount Then Return
            Dim c = ColumnAt(e.ColumnIndex)
            If c Is Nothing Then Return
            Dim isCheck = IsCheckColumn(c)
            Dim value = If(c.DgvColumn.DataPropertyName = "", GetRowCellValue(e.RowIndex, c), e.Value)
            Dim app As New AppearanceObject()
            RaiseEvent RowCellStyle(Me, New RowCellStyleEventArgs(e.RowIndex, c, value, app))
            Dim text As String = If(isCheck, Nothing, DisplayTextOf(e.RowIndex, c, value))
            Dim d As New RowCellCustomDrawEventArgs(e.RowIndex, c, value, text, app, Nothing, Rectangle.Empty)
            RaiseEvent CustomDrawCell(Me, d)
            If Not app.BackColor.IsEmpty Then e.CellStyle.BackColor = app.BackColor
            If Not app.ForeColor.IsEmpty Then e.CellStyle.ForeColor = app.ForeColor
            If app.Options.UseFont Then e.CellStyle.Font = app.Font
            e.Value = If(isCheck, "", d.DisplayText)
            e.FormattingApplied = True
        End Sub
        Private Sub Dgv_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
            If Not Active() OrElse e.ColumnIndex < 0 Then Return
            If e.RowIndex >= 0 Then
                Dim cc = ColumnAt(e.ColumnIndex)
                If Not IsCheckColumn(cc) OrElse e.RowIndex >= RowCount Then Return
                Dim selected = (e.State And DataGridViewElementStates.Selected) <> 0
                Using b As New SolidBrush(If(selected, e.CellStyle.SelectionBackColor, e.CellStyle.BackColor))
                    e.Graphics.FillRectangle(b, e.CellBounds)
                End Using
                Using p As New Pen(Dgv.GridColor)
                    e.Graphics.DrawLine(p, e.CellBounds.Left, e.CellBounds.Bottom - 1, e.CellBounds.Right - 1, e.CellBounds.Bottom - 1)
                    e.Graphics.DrawLine(p, e.CellBounds.Right - 1, e.CellBounds.Top, e.CellBounds.Right - 1, e.CellBounds.Bottom - 1)
                End Using
                Dim size = Math.Min(13, Math.Min(e.CellBounds.Width, e.CellBounds.Height) - 2)
                Dim box As New Rectangle(e.CellBounds.X + (e.CellBounds.Width - size) \ 2, e.CellBounds.Y + (e.CellBounds.Height - size) \ 2, size, size)
                ControlPaint.DrawCheckBox(e.Graphics, box, If(IsChecked(cc, GetRowCellValue(e.RowIndex, cc)), ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
                e.Handled = True
                Return
            End If
            If e.RowIndex <> -1 Then Return
            Dim a As New ColumnHeaderCustomDrawEventArgs(ColumnAt(e.ColumnIndex), e)
            RaiseEvent CustomDrawColumnHeader(Me, a)
            If a.Handled Then e.Handled = True
        End Sub
        Private Sub Dgv_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs)
            If Not Active() OrElse Not Dgv.RowHeadersVisible Then Return
            Dim a As New RowIndicatorCustomDrawEventArgs(e.RowIndex, e.Graphics, New Rectangle(e.RowBounds.Left, e.RowBounds.Top, Dgv.RowHeadersWidth, e.RowBounds.Height))
            RaiseEvent CustomDrawRowIndicator(Me, a)
            If String.IsNullOrEmpty(a.Info.DisplayText) Then Return
            Dim flags = TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or
                If(a.Info.Appearance.TextOptions.HAlignment = HorzAlignment.Far, TextFormatFlags.Right, If(a.Info.Appearance.TextOptions.HAlignment = HorzAlignment.Center, TextFormatFlags.HorizontalCenter, TextFormatFlags.Left))
            Dim r = a.Bounds
            r.Inflate(-3, 0)
            TextRenderer.DrawText(e.Graphics, a.Info.DisplayText, Dgv.RowHeadersDefaultCellStyle.Font, r, Dgv.RowHeadersDefaultCellStyle.ForeColor, flags)
        End Sub
        Public Sub InvalidateRow(rowHandle As Integer)
            Dim g = Dgv
            If g IsNot Nothing AndAlso rowHandle >= 0 AndAlso rowHandle < g.Rows.Count Then g.InvalidateRow(rowHandle)
        End Sub
        Public Sub InvalidateColumnHeader(column As GridColumn)
            Dim g = Dgv
            If g IsNot Nothing AndAlso column?.DgvColumn IsNot Nothing Then g.InvalidateCell(column.DgvColumn.Index, -1)
        End Sub
        Public Sub BestFitColumns()
            Dim g = Dgv
            If g Is Nothing OrElse OptionsView.ColumnAutoWidth Then Return
            g.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
        End Sub
        Public Sub ExpandAllGroups()
        End Sub

        ' ---------------------------------------------------------------- mouse
        Private Sub Dgv_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs)
            Dim g = Dgv
            fDownWasCurrent = g IsNot Nothing AndAlso g.CurrentCell IsNot Nothing AndAlso g.CurrentCell.RowIndex = e.RowIndex AndAlso g.CurrentCell.ColumnIndex = e.ColumnIndex
        End Sub
        ''' <summary>A column shown as check boxes (its editor is a check editor); the view paints and toggles them.</summary>
        Private Shared Function IsCheckColumn(c As GridColumn) As Boolean
            Return c IsNot Nothing AndAlso TypeOf c.ColumnEdit Is RepositoryItemCheckEdit
        End Function
        ''' <summary>Whether a check-box cell value counts as checked (ValueChecked of the column's check editor).</summary>
        Private Shared Function IsChecked(c As GridColumn, value As Object) As Boolean
            If value Is Nothing OrElse value Is DBNull.Value Then Return False
            Dim ck = TryCast(c.ColumnEdit, RepositoryItemCheckEdit)
            If ck IsNot Nothing AndAlso ck.ValueChecked IsNot Nothing AndAlso Not TypeOf ck.ValueChecked Is Boolean Then
                Return Convert.ToString(value) = Convert.ToString(ck.ValueChecked)
            End If
            If TypeOf value Is Boolean Then Return CBool(value)
            Return IsNumeric(value) AndAlso CDec(value) <> 0
        End Function
        ''' <summary>Flips a check-box cell (ShowingEditor may refuse) and writes ValueChecked/ValueUnchecked.</summary>
        Private Sub ToggleCheck(rowHandle As Integer, c As GridColumn)
            If Not CanEdit(c) Then Return
            Dim ce As New CancelEventArgs()
            RaiseEvent ShowingEditor(Me, ce)
            If ce.Cancel Then Return
            Dim ck = TryCast(c.ColumnEdit, RepositoryItemCheckEdit)
            Dim isOn = Not IsChecked(c, GetRowCellValue(rowHandle, c))
            Dim v As Object = isOn
            If ck IsNot Nothing AndAlso ck.ValueChecked IsNot Nothing AndAlso Not TypeOf ck.ValueChecked Is Boolean Then v = If(isOn, ck.ValueChecked, ck.ValueUnchecked)
            SetRowCellValue(rowHandle, c, v)
        End Sub
        Private Sub Dgv_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
            If Not Active() OrElse e.RowIndex < 0 Then Return
            Dim cc = ColumnAt(e.ColumnIndex)
            If e.Button = MouseButtons.Left AndAlso cc IsNot Nothing AndAlso IsCheckColumn(cc) Then ToggleCheck(e.RowIndex, cc)
            RaiseRowClicks(e, 1)
            If e.Button = MouseButtons.Left AndAlso fDownWasCurrent AndAlso e.ColumnIndex >= 0 AndAlso fOverlay Is Nothing Then ShowEditor()
        End Sub
        Private Sub Dgv_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs)
            If Not Active() OrElse e.RowIndex < 0 Then Return
            RaiseRowClicks(e, 2)
        End Sub
        Private Sub RaiseRowClicks(e As DataGridViewCellMouseEventArgs, clicks As Integer)
            Dim g = Dgv
            Dim r = If(e.ColumnIndex >= 0, g.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False), g.GetRowDisplayRectangle(e.RowIndex, False))
            Dim c = ColumnAt(e.ColumnIndex)
            Dim hi = CalcHitInfo(New Point(r.X + e.X + g.Left, r.Y + e.Y + g.Top))
            If c IsNot Nothing Then
                RaiseEvent RowCellClick(Me, New RowCellClickEventArgs(e.Button, clicks, r.X + e.X, r.Y + e.Y, e.RowIndex, c, GetRowCellValue(e.RowIndex, c), hi))
            End If
            RaiseEvent RowClick(Me, New RowClickEventArgs(e.Button, clicks, r.X + e.X, r.Y + e.Y, e.RowIndex, hi))
        End Sub
        Private Sub Dgv_MouseUp(sender As Object, e As MouseEventArgs)
            If Not Active() Then Return
            RaiseMouseUp(ToGrid(e))
            If e.Button <> MouseButtons.Right Then Return
            Dim hi = CalcHitInfo(ToGrid(e).Location)
            Dim mt As GridMenuType = If(hi.InRow, GridMenuType.Row, If(hi.InColumn, GridMenuType.Column, GridMenuType.User))
            ShowMenu(mt, hi, Dgv, e.Location)
        End Sub
        Friend Sub FooterMenu(pt As Point)
            Dim hi As New GridHitInfo With {.HitTest = GridHitTest.Footer}
            For Each c In VisibleColumns
                If c.DgvColumn Is Nothing OrElse c.Summary.Count = 0 Then Continue For
                Dim r = Dgv.GetColumnDisplayRectangle(c.DgvColumn.Index, False)
                If pt.X >= r.Left AndAlso pt.X < r.Right Then hi.Column = c : hi.FooterCell = New GridFooterCellInfo(c, c.Summary(0))
            Next
            ShowMenu(GridMenuType.Summary, hi, GridControl.Footer, pt)
        End Sub
        Private Sub ShowMenu(mt As GridMenuType, hi As GridHitInfo, c As Control, pt As Point)
            Dim e As New PopupMenuShowingEventArgs(mt, New GridViewMenu(Me), hi, pt)
            RaisePopupMenuShowing(e)
            If e.Allow AndAlso e.Menu IsNot Nothing AndAlso e.Menu.Items.Any(Function(i) i.Visible) Then e.Menu.ShowPopup(c, pt)
        End Sub
        Protected Overridable Sub RaisePopupMenuShowing(e As PopupMenuShowingEventArgs)
            RaiseEvent PopupMenuShowing(Me, e)
        End Sub
        Protected Overridable Sub RaiseSelectionChanged(e As DevExpress.Data.SelectionChangedEventArgs)
            RaiseEvent SelectionChanged(Me, e)
        End Sub

        ''' <summary>Mouse arguments of the inner grid in grid-control coordinates.</summary>
        Private Function ToGrid(e As MouseEventArgs) As MouseEventArgs
            Dim g = Dgv
            Return New MouseEventArgs(e.Button, e.Clicks, e.X + g.Left, e.Y + g.Top, e.Delta)
        End Function
        ''' <summary>What is under a point of the grid control.</summary>
        Public Function CalcHitInfo(pt As Point) As GridHitInfo
            Dim hi As New GridHitInfo()
            Dim g = Dgv
            If g Is Nothing Then Return hi
            Dim t = g.HitTest(pt.X - g.Left, pt.Y - g.Top)
            hi.Column = ColumnAt(t.ColumnIndex)
            Select Case t.Type
                Case DataGridViewHitTestType.Cell
                    hi.RowHandle = t.RowIndex : hi.HitTest = GridHitTest.RowCell
                Case DataGridViewHitTestType.RowHeader
                    hi.RowHandle = t.RowIndex : hi.HitTest = GridHitTest.RowIndicator
                Case DataGridViewHitTestType.ColumnHeader
                    hi.HitTest = GridHitTest.Column
                Case Else
                    hi.HitTest = GridHitTest.EmptyRow
            End Select
            Return hi
        End Function

        ' ---------------------------------------------------------------- selection
        Public Function GetSelectedRows() As Integer()
            Dim g = Dgv
            If g Is Nothing OrElse RowCount = 0 Then Return New Integer() {}
            If Not OptionsSelection.MultiSelect Then
                Return If(IsValidRowHandle(FocusedRowHandle), New Integer() {FocusedRowHandle}, New Integer() {})
            End If
            Dim rows As New SortedSet(Of Integer)
            If g.SelectionMode = DataGridViewSelectionMode.FullRowSelect Then
                For Each r As DataGridViewRow In g.SelectedRows : rows.Add(r.Index) : Next
            Else
                For Each c As DataGridViewCell In g.SelectedCells : rows.Add(c.RowIndex) : Next
            End If
            Return rows.Where(Function(r) r >= 0).ToArray()
        End Function
        Public ReadOnly Property SelectedRowsCount As Integer
            Get
                Return GetSelectedRows().Length
            End Get
        End Property
        Public Function IsRowSelected(rowHandle As Integer) As Boolean
            Return GetSelectedRows().Contains(rowHandle)
        End Function
        Public Function GetSelectedCells() As GridCell()
            Dim g = Dgv
            If g Is Nothing Then Return New GridCell() {}
            Return g.SelectedCells.Cast(Of DataGridViewCell)().Where(Function(c) c.RowIndex >= 0 AndAlso TypeOf c.OwningColumn.Tag Is GridColumn) _
                .OrderBy(Function(c) c.RowIndex).ThenBy(Function(c) c.OwningColumn.DisplayIndex) _
                .Select(Function(c) New GridCell(c.RowIndex, DirectCast(c.OwningColumn.Tag, GridColumn))).ToArray()
        End Function
        Public Function GetSelectedCells(rowHandle As Integer) As GridColumn()
            Return GetSelectedCells().Where(Function(c) c.RowHandle = rowHandle).Select(Function(c) c.Column).ToArray()
        End Function
        Public Sub SelectRow(rowHandle As Integer)
            SelectRows(rowHandle, rowHandle)
        End Sub
        Public Sub SelectRows(startRowHandle As Integer, endRowHandle As Integer)
            Dim g = Dgv
            If g Is Nothing Then Return
            For r = Math.Max(0, Math.Min(startRowHandle, endRowHandle)) To Math.Min(g.Rows.Count - 1, Math.Max(startRowHandle, endRowHandle))
                If g.SelectionMode = DataGridViewSelectionMode.FullRowSelect Then
                    g.Rows(r).Selected = True
                Else
                    For Each c As DataGridViewCell In g.Rows(r).Cells : c.Selected = True : Next
                End If
            Next
        End Sub

        ' ---------------------------------------------------------------- filter and sort
        Public Property ActiveFilterCriteria As DevExpress.Data.Filtering.CriteriaOperator
            Get
                Return fCriteria
            End Get
            Set(value As DevExpress.Data.Filtering.CriteriaOperator)
                fCriteria = value : ApplyFilter()
            End Set
        End Property
        Public Property ActiveFilterString As String
            Get
                Return If(fCriteria Is Nothing, "", fCriteria.ToString())
            End Get
            Set(value As String)
                ActiveFilterCriteria = If(String.IsNullOrEmpty(value), Nothing, DevExpress.Data.Filtering.CriteriaOperator.Parse(value))
            End Set
        End Property
        Public Property ActiveFilterEnabled As Boolean
            Get
                Return fFilterEnabled
            End Get
            Set(value As Boolean)
                fFilterEnabled = value : ApplyFilter()
            End Set
        End Property
        ''' <summary>Applies the filter as the RowFilter of the rows shown.</summary>
        Private Sub ApplyFilter()
            If fBs Is Nothing OrElse Not fBs.SupportsFiltering Then Return
            Dim f = If(fFilterEnabled AndAlso fCriteria IsNot Nothing, GridFilter.ToRowFilter(fCriteria), Nothing)
            Dim auto = If(OptionsView.ShowAutoFilterRow, AutoFilterText(), "")
            If auto <> "" Then f = If(String.IsNullOrEmpty(f), auto, "(" & f & ") AND " & auto)
            If String.IsNullOrEmpty(f) AndAlso Not fFilterSet Then Return
            CloseEditor()
            Try
                fBs.Filter = f
                fFilterSet = Not String.IsNullOrEmpty(f)
            Catch ex As Exception When TypeOf ex Is EvaluateException OrElse TypeOf ex Is SyntaxErrorException OrElse TypeOf ex Is ArgumentException
                fBs.RemoveFilter()
                fFilterSet = False
            End Try
            UpdateTotalSummary()
        End Sub
        ''' <summary>The auto filter row's conditions (typed text per column) as RowFilter text.</summary>
        Private Function AutoFilterText() As String
            Dim parts As New List(Of String)
            Dim props = fBs.GetItemProperties(Nothing)
            For Each kv In GridControl.FilterRow.Values()
                Dim pd = If(kv.Key.FieldName = "", Nothing, props.Find(kv.Key.FieldName, True))
                If pd Is Nothing OrElse kv.Value = "" Then Continue For
                Dim num = pd.PropertyType IsNot GetType(String) AndAlso IsNumeric(kv.Value)
                Dim cond = kv.Key.OptionsFilter.AutoFilterCondition
                If num AndAlso cond = AutoFilterCondition.Equals Then
                    parts.Add("[" & pd.Name & "] = " & CDec(kv.Value).ToString(Globalization.CultureInfo.InvariantCulture))
                Else
                    Dim v = kv.Value.Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]")
                    parts.Add("Convert([" & pd.Name & "], 'System.String') LIKE '" & If(cond = AutoFilterCondition.Equals OrElse cond = AutoFilterCondition.BeginsWith, "", "%") & v & "%'")
                End If
            Next
            Return String.Join(" AND ", parts)
        End Function
        Friend Sub AutoFilterChanged()
            ApplyFilter()
        End Sub
        ''' <summary>Applies SortInfo as the sort of the rows shown.</summary>
        Friend Sub ApplySort()
            If fBs Is Nothing OrElse Not fBs.SupportsSorting OrElse SortInfo.Count = 0 Then Return
            Dim props = fBs.GetItemProperties(Nothing)
            Dim parts = SortInfo.Where(Function(s) s.SortOrder <> DevExpress.Data.ColumnSortOrder.None AndAlso props.Find(s.Column.FieldName, True) IsNot Nothing) _
                .Select(Function(s) s.Column.FieldName & If(s.SortOrder = DevExpress.Data.ColumnSortOrder.Descending, " DESC", " ASC"))
            Dim sort = String.Join(", ", parts)
            If sort <> "" Then fBs.Sort = sort
        End Sub
        Public Sub ClearSorting()
            SortInfo.Clear()
            If fBs IsNot Nothing AndAlso fBs.SupportsSorting AndAlso Not String.IsNullOrEmpty(fBs.Sort) Then fBs.RemoveSort()
        End Sub

        ' ---------------------------------------------------------------- summaries
        ''' <summary>Recomputes the footer summaries over the rows shown.</summary>
        Public Sub UpdateTotalSummary()
            If fBs Is Nothing Then Return
            Dim rows = fBs.Cast(Of Object)().ToList()
            Dim props = fBs.GetItemProperties(Nothing)
            For Each c In Columns
                For Each s In c.Summary
                    Dim pd = If(String.IsNullOrEmpty(s.FieldName), Nothing, props.Find(s.FieldName, True))
                    s.Calculate(rows, Function(r) If(pd Is Nothing, Nothing, pd.GetValue(r)))
                Next
            Next
            GridControl?.Footer.Invalidate()
        End Sub
        Friend Sub SummaryChanged()
            UpdateTotalSummary()
        End Sub
        Friend Iterator Function FooterCells() As IEnumerable(Of Tuple(Of Rectangle, String))
            Dim g = Dgv
            If g Is Nothing Then Return
            For Each c In Columns
                If c.DgvColumn Is Nothing OrElse c.Summary.Count = 0 OrElse c.DgvColumn.DataGridView Is Nothing Then Continue For
                Dim r = g.GetColumnDisplayRectangle(c.DgvColumn.Index, False)
                If r.Width <= 0 Then Continue For
                Yield Tuple.Create(r, String.Join("  ", c.Summary.Select(Function(s) s.GetDisplayText(s.SummaryValue))))
            Next
        End Function

        ' ---------------------------------------------------------------- export
        ''' <summary>Writes the shown rows and columns as a one-sheet .xlsx workbook.</summary>
        Public Sub ExportToXlsx(filePath As String)
            GridExport.WriteXlsx(filePath, ExportTable())
        End Sub
        ''' <summary>Writes the shown rows and columns as a simple PDF table listing.</summary>
        Public Sub ExportToPdf(filePath As String)
            GridExport.WritePdf(filePath, ExportTable())
        End Sub
        Private Function ExportTable() As List(Of String())
            Dim cols = VisibleColumns.ToList()
            Dim t As New List(Of String()) From {cols.Select(Function(c) c.GetCaption()).ToArray()}
            For h = 0 To RowCount - 1
                Dim r = h
                t.Add(cols.Select(Function(c) GetRowCellDisplayText(r, c)).ToArray())
            Next
            Return t
        End Function
    End Class

    ' ==================================================================== options
    Public Enum GridMultiSelectMode
        RowSelect = 0
        CellSelect = 1
        CheckBoxRowSelect = 2
    End Enum
    Public Enum GridEditingMode
        [Default] = 0
        Inplace = 1
        EditForm = 2
        EditFormInplace = 3
        EditFormInplaceHideCurrentRow = 4
    End Enum
    Public Enum GridMenuType
        User = 0
        Summary = 1
        Column = 2
        Group = 3
        Row = 4
    End Enum
    Public Enum NewItemRowPosition
        None = 0
        Top = 1
        Bottom = 2
    End Enum

    Public Class GridOptionsBehavior
        Private ReadOnly fView As GridView
        Private fEditable As Boolean = True, fReadOnly As Boolean
        Public Sub New(view As GridView)
            fView = view
        End Sub
        Public Property Editable As Boolean
            Get
                Return fEditable
            End Get
            Set(value As Boolean)
                fEditable = value : fView.ApplyOptions()
            End Set
        End Property
        Public Property [ReadOnly] As Boolean
            Get
                Return fReadOnly
            End Get
            Set(value As Boolean)
                fReadOnly = value : fView.ApplyOptions()
            End Set
        End Property
        Public Property AllowAddRows As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowDeleteRows As DefaultBoolean = DefaultBoolean.Default
        Public Property AutoPopulateColumns As Boolean = True
        Public Property AutoSelectAllInEditor As Boolean = True
        Public Property AutoExpandAllGroups As Boolean
        Public Property ImmediateUpdateRowPosition As Boolean = True
        Public Property KeepFocusedRowOnUpdate As Boolean = True
        Public Property EditingMode As GridEditingMode
        Public Property EditorShowMode As EditorShowMode
        Public Property FocusLeaveOnTab As Boolean
        Public Property AllowIncrementalSearch As Boolean
        Public Property CopyToClipboardWithColumnHeaders As Boolean = True
    End Class
    Public Class GridOptionsView
        Private ReadOnly fView As GridView
        Private fFooter As Boolean, fAutoWidth As Boolean = True, fIndicator As Boolean = True, fHeaders As Boolean = True, fFilterRow As Boolean
        Public Sub New(view As GridView)
            fView = view
        End Sub
        Public Property ShowFooter As Boolean
            Get
                Return fFooter
            End Get
            Set(value As Boolean)
                fFooter = value : fView.ApplyOptions()
            End Set
        End Property
        Public Property ColumnAutoWidth As Boolean
            Get
                Return fAutoWidth
            End Get
            Set(value As Boolean)
                fAutoWidth = value : fView.ApplyOptions()
            End Set
        End Property
        Public Property ShowIndicator As Boolean
            Get
                Return fIndicator
            End Get
            Set(value As Boolean)
                fIndicator = value : fView.ApplyOptions()
            End Set
        End Property
        Public Property ShowColumnHeaders As Boolean
            Get
                Return fHeaders
            End Get
            Set(value As Boolean)
                fHeaders = value : fView.ApplyOptions()
            End Set
        End Property
        Public Property ShowGroupPanel As Boolean = True
        Public Property ShowAutoFilterRow As Boolean
            Get
                Return fFilterRow
            End Get
            Set(value As Boolean)
                fFilterRow = value : fView.ApplyOptions()
            End Set
        End Property
        Public Property AllowCellMerge As Boolean
        Public Property ShowGroupedColumns As Boolean
        Public Property EnableAppearanceEvenRow As Boolean
        Public Property EnableAppearanceOddRow As Boolean
        Public Property ShowDetailButtons As Boolean = True
        Public Property ShowHorizontalLines As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowVerticalLines As DefaultBoolean = DefaultBoolean.Default
        Public Property RowAutoHeight As Boolean
        Public Property NewItemRowPosition As NewItemRowPosition
        Public Property ShowBands As Boolean = True
    End Class
    Public Class GridOptionsSelection
        Private ReadOnly fView As GridView
        Private fMulti As Boolean, fMode As GridMultiSelectMode
        Public Sub New(view As GridView)
            fView = view
        End Sub
        Public Property MultiSelect As Boolean
            Get
                Return fMulti
            End Get
            Set(value As Boolean)
                fMulti = value : fView.ApplyOptions()
            End Set
        End Property
        Public Property MultiSelectMode As GridMultiSelectMode
            Get
                Return fMode
            End Get
            Set(value As GridMultiSelectMode)
                fMode = value : fView.ApplyOptions()
            End Set
        End Property
        Public Property CheckBoxSelectorColumnWidth As Integer
        Public Property ShowCheckBoxSelectorInColumnHeader As DefaultBoolean = DefaultBoolean.Default
        Public Property EnableAppearanceFocusedCell As Boolean = True
        Public Property EnableAppearanceFocusedRow As Boolean = True
        Public Property EnableAppearanceHideSelection As Boolean = True
        Public Property InvertSelection As Boolean
    End Class
    Public Class GridOptionsCustomization
        Private ReadOnly fView As GridView
        Private fSort As Boolean = True
        Public Sub New(view As GridView)
            fView = view
        End Sub
        Public Property AllowSort As Boolean
            Get
                Return fSort
            End Get
            Set(value As Boolean)
                fSort = value : fView.ApplyOptions()
            End Set
        End Property
        Public Property AllowFilter As Boolean = True
        Public Property AllowGroup As Boolean = True
        Public Property AllowColumnMoving As Boolean = True
        Public Property AllowColumnResizing As Boolean = True
        Public Property AllowQuickHideColumns As Boolean = True
        Public Property AllowBandMoving As Boolean = True
        Public Property AllowBandResizing As Boolean = True
    End Class
    Public Class GridOptionsNavigation
        Public Property EnterMoveNextColumn As Boolean
        Public Property UseTabKey As Boolean = True
        Public Property AutoFocusNewRow As Boolean
        Public Property AutoMoveRowFocus As Boolean = True
    End Class
    Public Class GridViewAppearances
        Public ReadOnly Property Row As New AppearanceObject
        Public ReadOnly Property FocusedRow As New AppearanceObject
        Public ReadOnly Property FocusedCell As New AppearanceObject
        Public ReadOnly Property SelectedRow As New AppearanceObject
        Public ReadOnly Property HeaderPanel As New AppearanceObject
        Public ReadOnly Property FooterPanel As New AppearanceObject
        Public ReadOnly Property GroupRow As New AppearanceObject
        Public ReadOnly Property GroupPanel As New AppearanceObject
        Public ReadOnly Property EvenRow As New AppearanceObject
        Public ReadOnly Property OddRow As New AppearanceObject
        Public ReadOnly Property Empty As New AppearanceObject
        Public ReadOnly Property ViewCaption As New AppearanceObject
        Public ReadOnly Property BandPanel As New AppearanceObject
    End Class

    ''' <summary>The view's filter (ActiveFilter): Clear() drops it.</summary>
    Public Class ViewFilter
        Private ReadOnly fView As GridView
        Public Sub New(view As GridView)
            fView = view
        End Sub
        Public Sub Clear()
            If fView.ActiveFilterCriteria IsNot Nothing Then fView.ActiveFilterCriteria = Nothing
        End Sub
        Public ReadOnly Property Criteria As DevExpress.Data.Filtering.CriteriaOperator
            Get
                Return fView.ActiveFilterCriteria
            End Get
        End Property
        Public ReadOnly Property IsEmpty As Boolean
            Get
                Return fView.ActiveFilterCriteria Is Nothing
            End Get
        End Property
    End Class

    ' ==================================================================== event arguments
    Public Class RowClickEventArgs
        Inherits DXMouseEventArgs
        Public Sub New(button As MouseButtons, clicks As Integer, x As Integer, y As Integer, rowHandle As Integer, hitInfo As GridHitInfo)
            MyBase.New(button, clicks, x, y, 0)
            Me.RowHandle = rowHandle : Me.HitInfo = hitInfo
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property HitInfo As GridHitInfo
    End Class
    Public Delegate Sub RowClickEventHandler(sender As Object, e As RowClickEventArgs)
    Public Class RowCellClickEventArgs
        Inherits RowClickEventArgs
        Public Sub New(button As MouseButtons, clicks As Integer, x As Integer, y As Integer, rowHandle As Integer, column As GridColumn, cellValue As Object, hitInfo As GridHitInfo)
            MyBase.New(button, clicks, x, y, rowHandle, hitInfo)
            Me.Column = column : Me.CellValue = cellValue
        End Sub
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property CellValue As Object
    End Class
    Public Delegate Sub RowCellClickEventHandler(sender As Object, e As RowCellClickEventArgs)

    Public Class RowCellStyleEventArgs
        Inherits EventArgs
        Public Sub New(rowHandle As Integer, column As GridColumn, cellValue As Object, appearance As AppearanceObject)
            Me.RowHandle = rowHandle : Me.Column = column : Me.CellValue = cellValue : Me.Appearance = appearance
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property CellValue As Object
        Public ReadOnly Property Appearance As AppearanceObject
    End Class
    Public Delegate Sub RowCellStyleEventHandler(sender As Object, e As RowCellStyleEventArgs)

    Public Class CustomRowCellEditEventArgs
        Inherits EventArgs
        Public Sub New(rowHandle As Integer, column As GridColumn, repositoryItem As RepositoryItem)
            Me.RowHandle = rowHandle : Me.Column = column : Me.RepositoryItem = repositoryItem
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public Property RepositoryItem As RepositoryItem
    End Class
    Public Delegate Sub CustomRowCellEditEventHandler(sender As Object, e As CustomRowCellEditEventArgs)

    Public Class InitNewRowEventArgs
        Inherits EventArgs
        Public Sub New(rowHandle As Integer)
            Me.RowHandle = rowHandle
        End Sub
        Public ReadOnly Property RowHandle As Integer
    End Class
    Public Delegate Sub InitNewRowEventHandler(sender As Object, e As InitNewRowEventArgs)

    ''' <summary>Row indicator painting: set Info.DisplayText to write into the indicator cell.</summary>
    Public Class RowIndicatorCustomDrawEventArgs
        Inherits EventArgs
        Public Sub New(rowHandle As Integer, graphics As Graphics, bounds As Rectangle)
            Me.RowHandle = rowHandle : Me.Graphics = graphics : Me.Bounds = bounds
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property Bounds As Rectangle
        Public ReadOnly Property Info As New IndicatorObjectInfoArgs()
        Public Property Handled As Boolean
    End Class
    Public Delegate Sub RowIndicatorCustomDrawEventHandler(sender As Object, e As RowIndicatorCustomDrawEventArgs)
    Public Class IndicatorObjectInfoArgs
        Inherits DevExpress.Utils.Drawing.ObjectInfoArgs
        Public Property DisplayText As String = ""
        Public ReadOnly Property Appearance As New AppearanceObject
    End Class

    ''' <summary>Column header painting; Painter.DrawObject(Info) paints the default header.</summary>
    Public Class ColumnHeaderCustomDrawEventArgs
        Inherits EventArgs
        Public Sub New(column As GridColumn, e As DataGridViewCellPaintingEventArgs)
            Me.Column = column
            Graphics = e.Graphics : Bounds = e.CellBounds
            Info = New DevExpress.Utils.Drawing.HeaderObjectInfoArgs With {.Caption = If(column Is Nothing, "", column.GetCaption()), .Bounds = e.CellBounds, .Graphics = e.Graphics}
        End Sub
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property Bounds As Rectangle
        Public ReadOnly Property Info As DevExpress.Utils.Drawing.HeaderObjectInfoArgs
        Public ReadOnly Property Painter As New DevExpress.Utils.Drawing.ObjectPainter()
        Public Property Handled As Boolean
    End Class
    Public Delegate Sub ColumnHeaderCustomDrawEventHandler(sender As Object, e As ColumnHeaderCustomDrawEventArgs)

    Public Class PopupMenuShowingEventArgs
        Inherits EventArgs
        Public Sub New(menuType As GridMenuType, menu As GridViewMenu, hitInfo As GridHitInfo, point As Point)
            Me.MenuType = menuType : Me.Menu = menu : Me.HitInfo = hitInfo : Me.Point = point
        End Sub
        Public ReadOnly Property MenuType As GridMenuType
        Public Property Menu As GridViewMenu
        Public ReadOnly Property HitInfo As GridHitInfo
        Public ReadOnly Property Point As Point
        Public Property Allow As Boolean = True
    End Class
    Public Delegate Sub PopupMenuShowingEventHandler(sender As Object, e As PopupMenuShowingEventArgs)
End Namespace

Namespace DevExpress.XtraGrid.Views.Grid.ViewInfo
    Public Enum GridHitTest
        None = 0
        RowCell = 1
        RowIndicator = 2
        Column = 3
        Footer = 4
        EmptyRow = 5
    End Enum
    ''' <summary>What is at a point of a grid view (CalcHitInfo, PopupMenuShowingEventArgs.HitInfo).</summary>
    Public Class GridHitInfo
        Public Property HitTest As GridHitTest
        Public Property Column As GridColumn
        Public Property RowHandle As Integer = GridControl.InvalidRowHandle
        Public Property FooterCell As GridFooterCellInfo
        Public ReadOnly Property InColumn As Boolean
            Get
                Return HitTest = GridHitTest.Column
            End Get
        End Property
        Public ReadOnly Property InRow As Boolean
            Get
                Return HitTest = GridHitTest.RowCell OrElse HitTest = GridHitTest.RowIndicator
            End Get
        End Property
        Public ReadOnly Property InRowCell As Boolean
            Get
                Return HitTest = GridHitTest.RowCell
            End Get
        End Property
        Public ReadOnly Property InFooter As Boolean
            Get
                Return HitTest = GridHitTest.Footer
            End Get
        End Property
        Public ReadOnly Property IsValid As Boolean
            Get
                Return HitTest <> GridHitTest.None
            End Get
        End Property
    End Class
    Public Class GridFooterCellInfo
        Public Sub New(column As GridColumn, summaryItem As GridSummaryItem)
            Me.Column = column : Me.SummaryItem = summaryItem
        End Sub
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property SummaryItem As GridSummaryItem
    End Class
End Namespace
