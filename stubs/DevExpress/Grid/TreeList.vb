' Stand-in for DevExpress.XtraTreeList (not the vendor's code): a tree of the data source's rows built from
' KeyFieldName/ParentFieldName, shown in a WinForms TreeView (each node's text = its visible column values); the
' focused node follows the data source's position and moves it.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes

Namespace DevExpress.XtraTreeList

    Public Enum DragNodesMode
        None = 0
        [Single] = 1
        Multiple = 2
    End Enum
    Public Enum DropNodesMode
        [Default] = 0
        Standard = 1
        Advanced = 2
    End Enum
    Public Enum TreeListMultiSelectMode
        RowSelect = 0
        CellSelect = 1
    End Enum

    Public Class TreeListOptionsBehavior
        Public Property [ReadOnly] As Boolean
        Public Property Editable As Boolean = True
        Public Property AllowExpandOnDblClick As Boolean = True
        Public Property PopulateServiceColumns As Boolean
    End Class
    Public Class TreeListOptionsView
        Public Property AutoWidth As Boolean = True
        Public Property ShowIndicator As Boolean = True
        Public Property ShowColumns As Boolean = True
        Public Property ShowHorzLines As Boolean = True
        Public Property ShowVertLines As Boolean = True
    End Class
    Public Class TreeListOptionsSelection
        Public Property MultiSelect As Boolean
        Public Property MultiSelectMode As TreeListMultiSelectMode
        Public Property KeepSelectedOnClick As Boolean = True
        Public Property EnableAppearanceFocusedCell As Boolean = True
    End Class
    Public Class TreeListOptionsDragAndDrop
        Public Property DragNodesMode As DragNodesMode
        Public Property DropNodesMode As DropNodesMode
    End Class

    Public Class FocusedNodeChangedEventArgs
        Inherits EventArgs
        Public Sub New(oldNode As TreeListNode, node As TreeListNode)
            Me.OldNode = oldNode : Me.Node = node
        End Sub
        Public ReadOnly Property OldNode As TreeListNode
        Public ReadOnly Property Node As TreeListNode
    End Class
    Public Delegate Sub FocusedNodeChangedEventHandler(sender As Object, e As FocusedNodeChangedEventArgs)

    ''' <summary>The tree list control.</summary>
    Public Class TreeList
        Inherits Control
        Implements ISupportInitialize

        Public Event FocusedNodeChanged As FocusedNodeChangedEventHandler

        Private ReadOnly fTree As New TreeView With {.Dock = DockStyle.Fill, .HideSelection = False, .FullRowSelect = True}
        Private fSource As Object, fBs As BindingSource
        Private fKey As String = "", fParent As String = ""
        Private fLock As Integer, fBuilding As Boolean
        Private fFocused As TreeListNode

        Public Sub New()
            BindingContext = New BindingContext()
            Controls.Add(fTree)
            Nodes = New TreeListNodes(Me, Nothing)
            Columns = New TreeListColumnCollection(Me)
            AddHandler fTree.AfterSelect, AddressOf Tree_AfterSelect
            AddHandler fTree.Click, Sub(s, e) OnClick(e)
            AddHandler fTree.DoubleClick, Sub(s, e) OnDoubleClick(e)
            AddHandler fTree.KeyDown, Sub(s, e) OnKeyDown(e)
            AddHandler fTree.MouseDown, Sub(s, e) OnMouseDown(e)
        End Sub

        Public ReadOnly Property Nodes As TreeListNodes
        Public ReadOnly Property Columns As TreeListColumnCollection
        Public ReadOnly Property OptionsBehavior As New TreeListOptionsBehavior
        Public ReadOnly Property OptionsView As New TreeListOptionsView
        Public ReadOnly Property OptionsSelection As New TreeListOptionsSelection
        Public ReadOnly Property OptionsDragAndDrop As New TreeListOptionsDragAndDrop
        Public ReadOnly Property Appearance As New AppearanceObject

        Public Property DataSource As Object
            Get
                Return fSource
            End Get
            Set(value As Object)
                If fBs IsNot Nothing Then
                    RemoveHandler fBs.ListChanged, AddressOf Bs_ListChanged
                    RemoveHandler fBs.PositionChanged, AddressOf Bs_PositionChanged
                End If
                fSource = value : fBs = Nothing
                If TypeOf value Is BindingSource Then
                    fBs = DirectCast(value, BindingSource)
                ElseIf TypeOf value Is DataTable Then
                    fBs = New BindingSource(New DataView(DirectCast(value, DataTable)), "")
                ElseIf value IsNot Nothing Then
                    fBs = New BindingSource(value, "")
                End If
                If fBs IsNot Nothing Then
                    AddHandler fBs.ListChanged, AddressOf Bs_ListChanged
                    AddHandler fBs.PositionChanged, AddressOf Bs_PositionChanged
                    If Columns.Count = 0 Then PopulateColumns()
                End If
                RefreshDataSource()
            End Set
        End Property
        Public Property KeyFieldName As String
            Get
                Return fKey
            End Get
            Set(value As String)
                fKey = If(value, "") : RefreshDataSource()
            End Set
        End Property
        Public Property ParentFieldName As String
            Get
                Return fParent
            End Get
            Set(value As String)
                fParent = If(value, "") : RefreshDataSource()
            End Set
        End Property

        Public Sub PopulateColumns()
            If fBs Is Nothing Then Return
            Columns.Clear()
            For Each pd As PropertyDescriptor In fBs.GetItemProperties(Nothing)
                If String.Equals(pd.Name, fKey, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(pd.Name, fParent, StringComparison.OrdinalIgnoreCase) Then Continue For
                Columns.Add(New TreeListColumn With {.FieldName = pd.Name, .Caption = pd.Name, .Name = "col" & pd.Name, .Visible = True})
            Next
        End Sub

        ''' <summary>Rebuilds the nodes from the rows: a row whose parent value matches another row's key is its child.</summary>
        Public Sub RefreshDataSource()
            If fLock > 0 Then Return
            fBuilding = True
            Try
                fTree.BeginUpdate()
                fTree.Nodes.Clear()
                Nodes.ClearItems()
                fFocused = Nothing
                If fBs Is Nothing Then Return
                Dim props = fBs.GetItemProperties(Nothing)
                Dim kp = If(fKey = "", Nothing, props.Find(fKey, True)), pp = If(fParent = "", Nothing, props.Find(fParent, True))
                Dim all As New List(Of TreeListNode), byKey As New Dictionary(Of String, TreeListNode)
                For i = 0 To fBs.Count - 1
                    Dim n As New TreeListNode(Me, fBs(i), i)
                    all.Add(n)
                    If kp IsNot Nothing Then
                        Dim k = Convert.ToString(kp.GetValue(fBs(i)))
                        If Not byKey.ContainsKey(k) Then byKey(k) = n
                    End If
                Next
                For Each n In all
                    Dim parent As TreeListNode = Nothing
                    If pp IsNot Nothing Then
                        Dim pk = Convert.ToString(pp.GetValue(n.Row))
                        If byKey.TryGetValue(pk, parent) AndAlso (parent Is n OrElse IsAncestor(n, parent)) Then parent = Nothing
                    End If
                    If parent Is Nothing Then Nodes.AddNode(n) Else parent.Nodes.AddNode(n)
                Next
                For Each n In Nodes : AddViewNode(fTree.Nodes, n) : Next
            Finally
                fTree.EndUpdate()
                fBuilding = False
            End Try
            Bs_PositionChanged(Nothing, EventArgs.Empty)
        End Sub
        Private Shared Function IsAncestor(node As TreeListNode, candidate As TreeListNode) As Boolean
            Dim p = candidate.ParentNode
            While p IsNot Nothing
                If p Is node Then Return True
                p = p.ParentNode
            End While
            Return False
        End Function
        Private Sub AddViewNode(target As TreeNodeCollection, n As TreeListNode)
            n.ViewNode = New TreeNode(NodeText(n)) With {.Tag = n}
            target.Add(n.ViewNode)
            For Each c In n.Nodes : AddViewNode(n.ViewNode.Nodes, c) : Next
        End Sub
        Friend Function NodeText(n As TreeListNode) As String
            Dim cols = Columns.Where(Function(c) c.Visible).OrderBy(Function(c) If(c.VisibleIndex >= 0, c.VisibleIndex, Integer.MaxValue)).ThenBy(Function(c) Columns.IndexOf(c))
            Return String.Join(" | ", cols.Select(Function(c) Convert.ToString(n.GetValue(c.FieldName))))
        End Function
        Friend Sub RefreshTexts()
            For Each n In Nodes.AllNodes()
                If n.ViewNode IsNot Nothing Then n.ViewNode.Text = NodeText(n)
            Next
        End Sub

        Private Sub Bs_ListChanged(sender As Object, e As ListChangedEventArgs)
            If fBuilding Then Return
            If e.ListChangedType = ListChangedType.ItemChanged Then RefreshTexts() Else RefreshDataSource()
        End Sub
        Private Sub Bs_PositionChanged(sender As Object, e As EventArgs)
            If fBs Is Nothing OrElse fBuilding Then Return
            Dim n = Nodes.AllNodes().FirstOrDefault(Function(x) x.ListIndex = fBs.Position)
            If n IsNot Nothing AndAlso n IsNot fFocused Then FocusedNode = n
        End Sub
        Private Sub Tree_AfterSelect(sender As Object, e As TreeViewEventArgs)
            If fBuilding Then Return
            Dim n = TryCast(e.Node?.Tag, TreeListNode)
            If n Is Nothing OrElse n Is fFocused Then Return
            FocusedNode = n
        End Sub

        ''' <summary>The focused node; setting it selects the node and moves the data source's position to its row.</summary>
        Public Property FocusedNode As TreeListNode
            Get
                Return fFocused
            End Get
            Set(value As TreeListNode)
                If value Is fFocused Then Return
                Dim old = fFocused
                fFocused = value
                If value IsNot Nothing Then
                    If value.ViewNode IsNot Nothing AndAlso fTree.SelectedNode IsNot value.ViewNode Then fTree.SelectedNode = value.ViewNode
                    If fBs IsNot Nothing AndAlso fBs.Position <> value.ListIndex AndAlso value.ListIndex < fBs.Count Then fBs.Position = value.ListIndex
                End If
                RaiseEvent FocusedNodeChanged(Me, New FocusedNodeChangedEventArgs(old, value))
            End Set
        End Property

        Public Sub ExpandAll()
            fTree.ExpandAll()
        End Sub
        Public Sub BestFitColumns()
            For Each c In Columns : c.BestFit() : Next
        End Sub
        Public Sub BeginUpdate()
            fLock += 1
        End Sub
        Public Sub EndUpdate()
            If fLock > 0 Then fLock -= 1
            If fLock = 0 Then RefreshDataSource()
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            BeginUpdate()
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            EndUpdate()
        End Sub
        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            fTree.Focus()
        End Sub
        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            fTree.Font = Font
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraTreeList.Columns
    ''' <summary>A column of a tree list (a field shown in each node's text).</summary>
    Public Class TreeListColumn
        Private fVisible As Boolean = True, fWidth As Integer = 75
        Friend Owner As TreeList
        Public Property Name As String = ""
        Public Property FieldName As String = ""
        Public Property Caption As String = ""
        Public Property VisibleIndex As Integer = -1
        Public Property Visible As Boolean
            Get
                Return fVisible
            End Get
            Set(value As Boolean)
                fVisible = value
                Owner?.RefreshTexts()
            End Set
        End Property
        Public Property Width As Integer
            Get
                Return fWidth
            End Get
            Set(value As Integer)
                fWidth = value
            End Set
        End Property
        Public ReadOnly Property OptionsColumn As New DevExpress.XtraGrid.Columns.OptionsColumn
        Public ReadOnly Property AppearanceCell As New AppearanceObject
        Public ReadOnly Property AbsoluteIndex As Integer
            Get
                Return If(Owner Is Nothing, -1, Owner.Columns.IndexOf(Me))
            End Get
        End Property
        ''' <summary>Sizes the column to the widest value.</summary>
        Public Sub BestFit()
            If Owner Is Nothing Then Return
            Dim w = TextRenderer.MeasureText(Caption, Owner.Font).Width
            For Each n In Owner.Nodes.AllNodes()
                w = Math.Max(w, TextRenderer.MeasureText(Convert.ToString(n.GetValue(FieldName)), Owner.Font).Width)
            Next
            fWidth = w + 10
        End Sub
    End Class

    ''' <summary>The columns of a tree list; the string indexer finds a column by FieldName, then by Name.</summary>
    Public Class TreeListColumnCollection
        Inherits DevExpress.Utils.AddRangeCollection(Of TreeListColumn)
        Private ReadOnly fOwner As TreeList
        Public Sub New(owner As TreeList)
            fOwner = owner
        End Sub
        Default Public Overloads ReadOnly Property Item(fieldName As String) As TreeListColumn
            Get
                Return If(Me.FirstOrDefault(Function(c) String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase)),
                          Me.FirstOrDefault(Function(c) String.Equals(c.Name, fieldName, StringComparison.OrdinalIgnoreCase)))
            End Get
        End Property
        Public Function ColumnByFieldName(fieldName As String) As TreeListColumn
            Return Me.FirstOrDefault(Function(c) String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase))
        End Function
        Protected Overrides Sub InsertItem(index As Integer, item As TreeListColumn)
            MyBase.InsertItem(index, item)
            item.Owner = fOwner
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraTreeList.Nodes
    ''' <summary>A node: one row of the data source; node("Field") reads the row's field.</summary>
    Public Class TreeListNode
        Friend ViewNode As TreeNode
        Friend Sub New(owner As TreeList, row As Object, listIndex As Integer)
            TreeList = owner : Me.Row = row : Me.ListIndex = listIndex
            Nodes = New TreeListNodes(owner, Me)
        End Sub
        Public ReadOnly Property TreeList As TreeList
        Friend ReadOnly Property Row As Object
        Friend ReadOnly Property ListIndex As Integer
        Public ReadOnly Property Nodes As TreeListNodes
        Public Property ParentNode As TreeListNode
        Public Property Tag As Object
        Public ReadOnly Property Id As Integer
            Get
                Return ListIndex
            End Get
        End Property
        Public ReadOnly Property HasChildren As Boolean
            Get
                Return Nodes.Count > 0
            End Get
        End Property
        Public ReadOnly Property Level As Integer
            Get
                Return If(ParentNode Is Nothing, 0, ParentNode.Level + 1)
            End Get
        End Property
        Public Property Expanded As Boolean
            Get
                Return ViewNode IsNot Nothing AndAlso ViewNode.IsExpanded
            End Get
            Set(value As Boolean)
                If ViewNode Is Nothing Then Return
                If value Then ViewNode.Expand() Else ViewNode.Collapse()
            End Set
        End Property
        Public Property Checked As Boolean
        Public Property Selected As Boolean
            Get
                Return TreeList.FocusedNode Is Me
            End Get
            Set(value As Boolean)
                If value Then TreeList.FocusedNode = Me
            End Set
        End Property
        Public Function GetValue(fieldName As String) As Object
            If Row Is Nothing OrElse String.IsNullOrEmpty(fieldName) Then Return Nothing
            Dim drv = TryCast(Row, DataRowView)
            If drv IsNot Nothing Then Return If(drv.Row.Table.Columns.Contains(fieldName), drv(fieldName), Nothing)
            Dim pd = TypeDescriptor.GetProperties(Row).Find(fieldName, True)
            Return If(pd Is Nothing, Nothing, pd.GetValue(Row))
        End Function
        Public Function GetValue(column As TreeListColumn) As Object
            Return GetValue(column?.FieldName)
        End Function
        Public Sub SetValue(fieldName As String, value As Object)
            Dim drv = TryCast(Row, DataRowView)
            If drv IsNot Nothing Then drv.Row(fieldName) = If(value, DBNull.Value)
        End Sub
        Public Function GetDisplayText(fieldName As String) As String
            Return Convert.ToString(GetValue(fieldName))
        End Function
        Default Public Property Item(fieldName As String) As Object
            Get
                Return GetValue(fieldName)
            End Get
            Set(value As Object)
                SetValue(fieldName, value)
            End Set
        End Property
        Default Public Property Item(column As TreeListColumn) As Object
            Get
                Return GetValue(column)
            End Get
            Set(value As Object)
                SetValue(column?.FieldName, value)
            End Set
        End Property
        Public Sub ExpandAll()
            ViewNode?.ExpandAll()
        End Sub
    End Class

    ''' <summary>The child nodes of a node (or the root nodes of a tree list).</summary>
    Public Class TreeListNodes
        Implements IEnumerable(Of TreeListNode)
        Private ReadOnly fList As New List(Of TreeListNode)
        Private ReadOnly fParent As TreeListNode
        Friend Sub New(owner As TreeList, parent As TreeListNode)
            TreeList = owner : fParent = parent
        End Sub
        Public ReadOnly Property TreeList As TreeList
        Public ReadOnly Property ParentNode As TreeListNode
            Get
                Return fParent
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return fList.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As TreeListNode
            Get
                Return fList(index)
            End Get
        End Property
        Public ReadOnly Property FirstNode As TreeListNode
            Get
                Return fList.FirstOrDefault()
            End Get
        End Property
        Public ReadOnly Property LastNode As TreeListNode
            Get
                Return fList.LastOrDefault()
            End Get
        End Property
        Friend Sub AddNode(n As TreeListNode)
            n.ParentNode = fParent
            fList.Add(n)
        End Sub
        Friend Sub ClearItems()
            fList.Clear()
        End Sub
        Friend Iterator Function AllNodes() As IEnumerable(Of TreeListNode)
            For Each n In fList
                Yield n
                For Each c In n.Nodes.AllNodes() : Yield c : Next
            Next
        End Function
        Public Function GetEnumerator() As IEnumerator(Of TreeListNode) Implements IEnumerable(Of TreeListNode).GetEnumerator
            Return fList.GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return fList.GetEnumerator()
        End Function
    End Class
End Namespace
