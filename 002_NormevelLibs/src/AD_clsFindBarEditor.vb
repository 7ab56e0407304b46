''' <summary>
''' Edits the list of search fields for one find bar, identified by FindID, held in a DataTable
''' behind a BindingSource. ListLoad fills the table, and ListAdd appends rows locally. ListSave,
''' ListDel and ListIndex write single rows back through JS_Common.Js_Svr, while ListAuto passes
''' only FindID to its procedure. Rows are keyed by iRowID, rows added here start with iRowID 0, and
''' iRow holds each row's place in the order.
''' </summary>
Public Class AD_clsFindBarEditor
    '************************************************************************
    '*   PROPERTIES                                                         *
    '************************************************************************
    Public Property ListData As New DataTable
    ''' <summary>
    ''' ListLoad repoints this at each new table so bound controls follow the reload.
    ''' </summary>
    Public Property ListBind As New BindingSource
    ''' <summary>
    ''' Stamped on every new row and passed to the load, save and auto procedures.
    ''' </summary>
    Public Property FindID As String
    '************************************************************************
    '*   CONSTRUCTORS                                                       *
    '************************************************************************
    Public Sub New()
    End Sub
    '************************************************************************
    '*   METHODS                                                            *
    '************************************************************************
    Public Sub ListLoad()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spFindBar_Load"
            .SqlParaClear()
            .SqlParaAdd("@FindID", FindID)
            ListData = .ReturnDataTable
            ListBind.DataSource = ListData
        End With
    End Sub
    Public Sub ListAdd()
        Dim nRows As DataRow = ListData.NewRow
        ' With no current row (Position -1, as in an empty list) the new row gets blank texts,
        ' DataType 4 and DataFunc Like. Otherwise it copies the settings of the current row.
        If ListBind.Position < 0 Then
            With nRows
                .Item("iRowID") = 0
                .Item("FindID") = FindID
                .Item("DataFind") = ""
                .Item("DataField") = ""
                .Item("DataType") = 4
                .Item("DataCaption") = ""
                .Item("DataFunc") = "Like"
                ' iRow is one past the current row count, so with 3 rows loaded the new row gets
                ' 4.
                .Item("iRow") = ListCount() + 1
            End With
        Else
            ' The copy takes the field, type, caption and function of the current row, but gets
            ' iRowID 0 and the next iRow, so it is a separate entry placed last.
            Dim nList As DataRow = ListPosition()
            With nRows
                .Item("iRowID") = 0
                .Item("FindID") = FindID
                .Item("DataFind") = nList.Item("DataFind")
                .Item("DataField") = nList.Item("DataField")
                .Item("DataType") = nList.Item("DataType")
                .Item("DataCaption") = nList.Item("DataCaption")
                .Item("DataFunc") = nList.Item("DataFunc")
                .Item("iRow") = ListCount() + 1
            End With
        End If
        ' Only the local table changes here. Nothing reaches the database until ListSave.
        ListData.Rows.Add(nRows)
        ListBind.MoveLast()
    End Sub
    Public Function ListDel() As Boolean
        Dim nList As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            ' Deletes from the table directly by iRowID rather than through a procedure. FindID is
            ' not part of the condition.
            .SqlText = "DELETE FROM AD_tblFindBar WHERE (iRowID=@iRowID)"
            .SqlParaClear()
            .SqlParaAdd("@iRowID", nList.Item("iRowID"))
            Return .ExecNonQuery
        End With
    End Function
    Public Function ListSave() As Boolean
        Dim nList As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spFindBar_Save"
            .SqlParaClear()
            ' iRowID is sent with the values, so rows added by ListAdd go with 0. FindID comes
            ' from the property, not from the row.
            .SqlParaAdd("@iRowID", nList.Item("iRowID"))
            .SqlParaAdd("@FindID", FindID)
            .SqlParaAdd("@DataFind", nList.Item("DataFind"))
            .SqlParaAdd("@DataField", nList.Item("DataField"))
            .SqlParaAdd("@DataType", nList.Item("DataType"))
            .SqlParaAdd("@DataCaption", nList.Item("DataCaption"))
            .SqlParaAdd("@DataFunc", nList.Item("DataFunc"))
            .SqlParaAdd("@iRow", nList.Item("iRow"))
            Return .ExecNonQuery
        End With
    End Function
    Public Function ListAuto() As Boolean
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            ' Only FindID is sent and the table is not reloaded, so ListLoad is needed to show any
            ' change.
            .SqlText = "AD_spFindBar_Auto"
            .SqlParaClear()
            .SqlParaAdd("@FindID", FindID)
            Return .ExecNonQuery
        End With
    End Function
    Public Function ListIndex(ByVal iRowID As Integer, ByVal iRow As Integer) As Boolean
        ' Both values come from the arguments rather than the current row, so any row can be
        ' reordered. For example, iRowID 7 with iRow 2 sends those two numbers.
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spFindBar_Order"
            .SqlParaClear()
            .SqlParaAdd("@iRowID", iRowID)
            .SqlParaAdd("@iRow", iRow)
            Return .ExecNonQuery
        End With
    End Function
    Public Function ListPosition() As DataRow
        ' An empty table gives a detached NewRow. A Deleted or Detached current row triggers
        ' AcceptChanges and another lookup.
        If ListData.Rows.Count > 0 Then
            Dim nList As DataRow = CType(ListBind.Current, DataRowView).Row
            If nList.RowState = DataRowState.Deleted OrElse nList.RowState = DataRowState.Detached Then
                ListData.AcceptChanges()
                nList = ListPosition()
            End If
            Return nList
        Else
            Return ListData.NewRow
        End If
    End Function
    Public Sub ListRead()
        ' Copies row values into the bound controls after committing pending edits.
        ListBind.EndEdit()
        For Each ListBinding As Binding In ListBind.CurrencyManager.Bindings
            ListBinding.ReadValue()
        Next
    End Sub
    Public Sub ListWrite()
        ' Copies control values into the current row. Run it before ListSave so that typed values
        ' are sent.
        ListBind.EndEdit()
        For Each ListBinding As Binding In ListBind.CurrencyManager.Bindings
            ListBinding.WriteValue()
        Next
    End Sub
    Public Function ListCount() As Integer
        ' Guards against ListData having been set to Nothing.
        If ListData Is Nothing Then
            Return 0
        Else
            Return ListData.Rows.Count
        End If
    End Function
End Class
