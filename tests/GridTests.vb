' Tests for the grid stand-in (stubs/DevExpress/Grid) with the project's JS_GridView/JS_GridControl/JS_GridLayout:
' a layout given as the two layout tables JS_GridInfoLoad would read from the database (set directly, no database),
' a DataTable shown in the configured columns, a cell edited into the table, the focused row read back; then the
' view's filter and the tree list built from key/parent fields.
Imports System.Data
Imports System.Linq
Imports System.Windows.Forms
Imports NUnit.Framework
Imports Normevel.Libs

<TestFixture, Apartment(Threading.ApartmentState.STA), NonParallelizable>
Public Class GridTests
    Private SavedList, SavedCols As DataTable

    <SetUp>
    Public Sub KeepLayoutCache()
        SavedList = JS_Common.JS_cbGridList : SavedCols = JS_Common.JS_cbGridCol
    End Sub
    <TearDown>
    Public Sub RestoreLayoutCache()
        JS_Common.JS_cbGridList = SavedList : JS_Common.JS_cbGridCol = SavedCols
    End Sub

    ''' <summary>The layout tables of grid "TGRID": ItemID and Qty shown (Qty summed in the footer), Memo hidden.</summary>
    Private Shared Sub LoadLayout()
        Dim list As New DataTable()
        For Each c In {"GridID", "ColCount"} : list.Columns.Add(c, GetType(String)) : Next
        For Each c In {"IsReadOnly", "IsShowFooter", "IsGroupPanel", "IsFilterRow", "IsCount"} : list.Columns.Add(c, GetType(Boolean)) : Next
        list.Rows.Add("TGRID", "ItemID", False, True, False, False, True)
        Dim cols As New DataTable()
        For Each c In {"GridID", "ColName", "ColCaption", "ColField", "ColFormat", "ColTips"} : cols.Columns.Add(c, GetType(String)) : Next
        For Each c In {"ColWidth", "ColType", "ColEditor", "NumMin", "NumMax"} : cols.Columns.Add(c, GetType(Integer)) : Next
        For Each c In {"IsFixedWidth", "IsVisible", "IsFixed", "IsAllowEdit", "IsMerge", "IsSum", "IsGroup"} : cols.Columns.Add(c, GetType(Boolean)) : Next
        cols.Rows.Add("TGRID", "ItemID", "Mã hàng", "ItemID", "", "", 120, 4, 0, 0, 0, False, True, True, False, False, False, False)
        cols.Rows.Add("TGRID", "Qty", "Số lượng", "Qty", "", "", 80, 2, 0, 0, 0, False, True, False, True, False, True, False)
        cols.Rows.Add("TGRID", "Memo", "Ghi chú", "Memo", "", "", 80, 4, 0, 0, 0, False, False, False, True, False, False, False)
        JS_Common.JS_cbGridList = list
        JS_Common.JS_cbGridCol = cols
    End Sub

    Private Shared Function Items() As DataTable
        Dim data As New DataTable()
        data.Columns.Add("ItemID", GetType(String))
        data.Columns.Add("Qty", GetType(Decimal))
        data.Columns.Add("Memo", GetType(String))
        data.Rows.Add("SP01", 2D, "a")
        data.Rows.Add("SP02", 5D, "b")
        data.Rows.Add("XX03", 1D, "c")
        data.AcceptChanges()
        Return data
    End Function

    ''' <summary>A shown form holding a JS_GridControl with a JS_GridView laid out as grid "TGRID" over data.</summary>
    Private Shared Function ShowGrid(data As DataTable, ByRef view As JS_GridView) As Form
        LoadLayout()
        Dim form As New Form With {.Width = 600, .Height = 300}
        Dim grid As New JS_GridControl With {.Dock = DockStyle.Fill}
        view = New JS_GridView()
        grid.MainView = view
        form.Controls.Add(grid)
        With New JS_GridLayout
            .GridID = "TGRID"
            .GridView = view
            .GridLayout()
        End With
        grid.DataSource = data
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    <Test>
    Public Sub GridViewShowsEditsAndFocusesRows()
        Dim data = Items()
        Dim view As JS_GridView = Nothing
        Using form = ShowGrid(data, view)
            Dim dgv = view.GridControl.Controls.OfType(Of DataGridView)().Single()
            ' Rows shown in the configured columns (Memo is hidden), with the Qty sum in the footer.
            Assert.AreEqual({"Mã hàng", "Số lượng"}, dgv.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText).ToArray())
            Assert.AreEqual(3, view.RowCount)
            Assert.AreEqual("SP02", dgv(0, 1).FormattedValue)
            Assert.AreEqual(8D, view.Columns("Qty").SummaryItem.SummaryValue)

            ' A cell typed in the grid's editor lands in the DataTable and raises CellValueChanged.
            Dim changed As String = Nothing
            AddHandler view.CellValueChanged, Sub(s, e) changed = e.Column.FieldName & "=" & Convert.ToString(e.Value)
            dgv.CurrentCell = dgv(1, 1)
            Assert.IsTrue(dgv.BeginEdit(True))
            dgv.EditingControl.Text = "9"
            dgv.NotifyCurrentCellDirty(True)
            Assert.IsTrue(dgv.EndEdit())
            Assert.IsTrue(view.UpdateCurrentRow())
            Assert.AreEqual(9D, data.Rows(1)("Qty"))
            Assert.AreEqual("Qty=9", changed)
            Assert.AreEqual(12D, view.Columns("Qty").SummaryItem.SummaryValue)

            ' The focused row and column read back.
            Assert.AreEqual(1, view.FocusedRowHandle)
            Assert.AreEqual("Qty", view.FocusedColumn.FieldName)
            Assert.AreSame(data.Rows(1), view.GetFocusedDataRow())
            view.FocusedRowHandle = 2
            Assert.AreEqual("XX03", view.GetRowCellValue(view.FocusedRowHandle, "ItemID"))
            Assert.AreEqual(2, dgv.CurrentCell.RowIndex)

            ' ItemID does not allow editing: the grid refuses to open an editor there.
            dgv.CurrentCell = dgv(0, 0)
            Assert.IsFalse(dgv.BeginEdit(True))
        End Using
    End Sub

    <Test>
    Public Sub FilterCriteriaLimitRowsAndHandles()
        Dim data = Items()
        Dim view As JS_GridView = Nothing
        Using form = ShowGrid(data, view)
            view.ActiveFilterCriteria = DevExpress.Data.Filtering.CriteriaOperator.Parse("[ItemID] Like ?", "SP%")
            Assert.AreEqual(2, view.RowCount)
            view.ActiveFilterCriteria = New DevExpress.Data.Filtering.FunctionOperator(DevExpress.Data.Filtering.FunctionOperatorType.Contains,
                New DevExpress.Data.Filtering.OperandProperty("ItemID"), "03")
            Assert.AreEqual(1, view.RowCount)
            Assert.AreSame(data.Rows(2), view.GetDataRow(0))
            view.ActiveFilterEnabled = False
            Assert.AreEqual(3, view.RowCount)
            view.ActiveFilterEnabled = True
            view.ActiveFilter.Clear()
            Assert.AreEqual(3, view.RowCount)
        End Using
    End Sub

    <Test>
    Public Sub TreeListNodesFollowKeyAndParent()
        Dim data As New DataTable()
        data.Columns.Add("MenuID") : data.Columns.Add("ParentID") : data.Columns.Add("MenuName")
        data.Rows.Add("AD", "AD", "Hệ thống")
        data.Rows.Add("AD01", "AD", "Người dùng")
        data.Rows.Add("AD02", "AD", "Chi nhánh")
        Dim bind As New BindingSource With {.DataSource = data}
        Using form As New Form()
            Dim tree As New DevExpress.XtraTreeList.TreeList With {.Dock = DockStyle.Fill}
            form.Controls.Add(tree)
            tree.KeyFieldName = "MenuID"
            tree.ParentFieldName = "ParentID"
            tree.DataSource = bind
            form.Show()
            Assert.AreEqual(1, tree.Nodes.Count)
            Dim root = tree.Nodes(0)
            Assert.AreEqual("AD", root("MenuID"))
            Assert.IsTrue(root.HasChildren)
            Assert.AreEqual({"AD01", "AD02"}, root.Nodes.Select(Function(n) CStr(n("MenuID"))).ToArray())
            Assert.IsNotNull(tree.Columns("MenuName"))
            ' Focusing a node moves the binding position (the editors bound to it follow), and back.
            tree.FocusedNode = root.Nodes(1)
            Assert.AreEqual(2, bind.Position)
            bind.Position = 1
            Assert.AreSame(root.Nodes(0), tree.FocusedNode)
        End Using
    End Sub
End Class
