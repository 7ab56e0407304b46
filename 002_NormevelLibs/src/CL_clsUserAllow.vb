' Edits the per-user permission rows for one menu. ListGet loads the rows for MenuID into ListData
' and binds them through ListBind. ListRead and ListWrite move values between the bound controls
' and that source, and ListSave sends each row's read and write flags through a stored procedure.
' ListCopy copies one user's rights to another on the server. MenuID must be set before the load,
' save and copy calls.
Imports Normevel.Svr

Public Class CL_clsUserAllow
    Public Property ListData As New DataTable
    Public Property ListBind As New BindingSource
    Public Property MenuID As String
    Public Sub ListGet()
        With Js_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spUserAllow_Get"
            .SqlParaClear()
            .SqlParaAdd("@MenuID", MenuID)
            ' Replaces ListData with a new table, so ListBind is pointed at it on the next line.
            ' Rows taken from the old table no longer belong to the bound data.
            ListData = .ReturnDataTable()
            ListBind.DataSource = ListData
        End With
    End Sub
    Public Function ListSave() As Boolean
        ' Commits any pending row edits so TableSave sees the edited values.
        For i As Integer = 0 To ListData.Rows.Count - 1
            ListData.Rows(i).EndEdit()
        Next
        With Js_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spUserAllow_Save"
            .SqlParaClear()
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@UserID", SqlDbType.VarChar, 20, "UserID")
            .SqlParaAdd("@EntryID", SqlDbType.VarChar, 20, "EntryID")
            .SqlParaAdd("@IsRead", SqlDbType.Bit, 2, "IsRead")
            .SqlParaAdd("@IsWrite", SqlDbType.Bit, 2, "IsWrite")

            Return .TableSave(ListData)
        End With
    End Function
    Public Function ListCopy(ByVal _UserID1 As String, ByVal _UserID2 As String) As Boolean
        With Js_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spUserAllow_Copy"
            .SqlParaClear()
            .SqlParaAdd("@UserID1", _UserID1)
            .SqlParaAdd("@UserID2", _UserID2)
            .SqlParaAdd("@MenuID", MenuID)

            Return .ExecNonQuery()
        End With
    End Function
    Public Function ListPosition() As DataRow
        ' With no rows, a new detached row is returned; it is never added to ListData.
        If ListData.Rows.Count <= 0 Then Return ListData.NewRow()

        Dim Row As DataRow = CType(ListBind.Current, DataRowView).Row
        ' If the current row was deleted or detached, AcceptChanges removes deleted rows and the
        ' method retries on the new current row.
        If Row.RowState = DataRowState.Deleted OrElse Row.RowState = DataRowState.Detached Then
            ListData.AcceptChanges()
            Row = ListPosition()
        End If

        Return Row
    End Function
    Public Sub ListRead()
        ListBind.EndEdit()
        ' Pulls values from the data source into the bound controls; ListWrite does the reverse.
        For Each Bind As Binding In ListBind.CurrencyManager.Bindings
            Bind.ReadValue()
        Next
    End Sub
    Public Sub ListWrite()
        ListBind.EndEdit()
        For Each Bind As Binding In ListBind.CurrencyManager.Bindings
            Bind.WriteValue()
        Next
    End Sub
    ''' <summary>
    ''' Returns 0 when ListData is Nothing instead of throwing.
    ''' </summary>
    Public Function ListCount() As Integer
        If ListData Is Nothing Then Return 0
        Return ListData.Rows.Count
    End Function
    Public Sub ListPrint()
        Dim DataSource As New JS_ParaFR()
        DataSource.ReportID = "CLA"

        JS_Menu.JS_ReportShow(DataSource)
    End Sub
End Class
