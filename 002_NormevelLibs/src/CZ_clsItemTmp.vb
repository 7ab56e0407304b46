' Keeps a per-session list of temporary item rows in ListItem and mirrors it to CZ_tblItemTmp,
' keyed by SessionID. ListAdd and ListDel load the table's schema and the session's rows the first
' time they run, which they detect by ListItem having no columns. ListSave sends every current row
' to CZ_spItemTmp_Save through TableSave. ListDel empties both the local list and the stored rows
' for the session.
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports Normevel.Svr

Public Class CZ_clsItemTmp
    Public Property SessionID As String
    Public Property ListItem As New DataTable

    Private Sub ListGet()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT * FROM CZ_tblItemTmp WHERE (SessionID=@SessionID)"
            .SqlParaClear()
            .SqlParaAdd("@SessionID", Me.SessionID)
            ListItem = .ReturnDataTable
        End With
    End Sub

    Public Function ListAdd() As DataRow
        If ListItem.Columns.Count = 0 Then ListGet()

        Dim _Row As DataRow = ListItem.NewRow()
        With _Row
            .Item("SessionID") = Me.SessionID
            .Item("MRowID") = ""
            .Item("WRowID") = ""
            .Item("ItemID") = ""
            .Item("SeriID") = ""
            .Item("ItemQty") = 0
        End With
        ListItem.Rows.Add(_Row)
        ' Accepting at once leaves the new row Unchanged; ListSave relies on re-marking such rows
        ' rather than on their edit state.
        ListItem.AcceptChanges()
        Return _Row
    End Function

    Public Function ListSave() As Boolean
        ' After AcceptChanges the remaining rows are Unchanged, so each is re-marked Added and the
        ' whole list goes out as new rows, not only the edited ones.
        ListItem.AcceptChanges()
        For i As Integer = 0 To ListItem.Rows.Count - 1
            If ListItem.Rows(i).RowState = DataRowState.Deleted Then
                Continue For
            ElseIf ListItem.Rows(i).RowState = DataRowState.Unchanged Then
                ListItem.Rows(i).SetAdded()
            End If
            ListItem.Rows(i).EndEdit()
        Next

        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CZ_spItemTmp_Save"
            .SqlParaClear()
            .SqlParaAdd("@SessionID", Me.SessionID)
            ' These parameters are mapped to source columns by name, so TableSave takes each value
            ' from the row being sent, while @SessionID stays one fixed value for all rows.
            .SqlParaAdd("@MRowID", SqlDbType.VarChar, 15, "MRowID")
            .SqlParaAdd("@WRowID", SqlDbType.VarChar, 15, "WRowID")
            .SqlParaAdd("@ItemID", SqlDbType.VarChar, 25, "ItemID")
            .SqlParaAdd("@SeriID", SqlDbType.VarChar, 20, "SeriID")
            .SqlParaAdd("@ItemQty", SqlDbType.Decimal, 18, "ItemQty")
            Return .TableSave(ListItem)
        End With
    End Function

    Public Function ListDel() As Boolean
        If ListItem.Columns.Count = 0 Then ListGet()

        ListItem.Rows.Clear()
        ListItem.AcceptChanges()

        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "DELETE CZ_tblItemTmp WHERE (SessionID=@SessionID)"
            .SqlParaClear()
            .SqlParaAdd("@SessionID", Me.SessionID)
            Return .ExecNonQuery()
        End With
    End Function

End Class
