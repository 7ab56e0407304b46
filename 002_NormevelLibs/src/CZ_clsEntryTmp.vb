' Keeps temporary entry rows in CZ_tblEntryTmp, grouped by SessionID. ListEntry is loaded on first
' use by ListAdd or ListDel, while it still has no columns. ListAdd appends rows stamped with the
' session, creator and menu. ListSave sends the whole table through a stored procedure, and
' ListDel clears both the local copy and the server rows for the session.
Imports Normevel.Svr

Public Class CZ_clsEntryTmp
    Public Property SessionID As String
    Public Property MenuID As String
    Public Property ListEntry As New DataTable
    Private Sub ListGet()
        With Js_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT * FROM CZ_tblEntryTmp WHERE (SessionID=@SessionID)"
            .SqlParaClear()
            .SqlParaAdd("@SessionID", SessionID)

            ListEntry = .ReturnDataTable()
        End With
    End Sub
    Public Function ListAdd() As DataRow
        ' Loads the table only on first use, which also gives ListEntry its columns before NewRow
        ' is called.
        If ListEntry.Columns.Count = 0 Then ListGet()

        Dim NewRow As DataRow = ListEntry.NewRow
        With NewRow
            .Item("SessionID") = SessionID
            .Item("CreatorID") = Js_Common.JS_LoginID
            .Item("MenuID") = MenuID
            .Item("MRowID") = ""
        End With
        ListEntry.Rows.Add(NewRow)
        ' Leaves the new row Unchanged; ListSave later flips it to Added.
        ListEntry.AcceptChanges()
        Return NewRow
    End Function
    Public Function ListSave() As Boolean
        ' AcceptChanges removes deleted rows and makes every other row Unchanged. The loop then
        ' marks each remaining row Added, so the whole table is sent on every save, not just the
        ' edits.
        ListEntry.AcceptChanges()
        For i As Integer = 0 To ListEntry.Rows.Count - 1
            If ListEntry.Rows(i).RowState = DataRowState.Deleted Then Continue For
            If ListEntry.Rows(i).RowState = DataRowState.Unchanged Then ListEntry.Rows(i).SetAdded()
            ListEntry.Rows(i).EndEdit()
        Next
        With Js_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CZ_spEntryTmp_Save"
            .SqlParaClear()
            .SqlParaAdd("@SessionID", SessionID)
            .SqlParaAdd("@CreatorID", SqlDbType.VarChar, 20, "CreatorID")
            .SqlParaAdd("@MenuID", SqlDbType.VarChar, 5, "MenuID")
            .SqlParaAdd("@MRowID", SqlDbType.VarChar, 25, "MRowID")

            Return .TableSave(ListEntry)
        End With
    End Function
    Public Function ListDel() As Boolean
        If ListEntry.Columns.Count = 0 Then ListGet()
        ' Clears the local rows first, so the table keeps its columns and later ListAdd calls skip
        ' reloading it.
        ListEntry.Rows.Clear()
        ListEntry.AcceptChanges()

        With Js_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "DELETE CZ_tblEntryTmp WHERE (SessionID=@SessionID)"
            .SqlParaClear()
            .SqlParaAdd("@SessionID", SessionID)

            Return .ExecNonQuery
        End With
    End Function
End Class
