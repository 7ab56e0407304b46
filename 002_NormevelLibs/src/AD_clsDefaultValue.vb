''' <summary>
''' Holds per-user default column values in ListData, filled by stored procedures on the shared
''' JS_Common.Js_Svr object. ListLoad fetches every default for the login, and DefaultGet fetches
''' those for one menu; each replaces ListData. ListSet copies matching defaults into another
''' table's row, and DefaultSave sends ListData back. Each call sets command type, text and
''' parameters on the shared object before running it.
''' </summary>
Public Class AD_clsDefaultValue
    Public Property ListData As DataTable = New DataTable
    Sub New()
    End Sub
    Sub ListLoad()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spDefaultValue_Load"
            .SqlParaClear()
            .SqlParaAdd("@UserID", JS_Common.JS_LoginID)
            ListData = .ReturnDataTable
        End With
    End Sub
    Private Function ListGet(_MenuID As String, _TableID As String) As DataTable
        ' Loads lazily: the initial empty table has no columns, so the first ListSet triggers
        ' ListLoad. A table already filled by DefaultGet is used as it is.
        If ListData.Columns.Count <= 0 Then
            ListLoad()
        End If
        Dim List = From row In ListData
                   Where row.Field(Of String)("MenuID").Equals(_MenuID) = True AndAlso
                       row.Field(Of String)("TableID").Equals(_TableID) = True
                   Select row
        Dim dt As DataTable = New DataTable
        dt = List.AsDataView.ToTable.Copy
        Return dt
    End Function
    Sub ListSet(_Row2 As DataRow, _MenuID As String, _TableID As String)
        Dim dt As DataTable = ListGet(_MenuID, _TableID)
        If dt.Rows.Count <= 0 Then Exit Sub
        For Each Row As DataRow In dt.Rows
            ' Empty defaults are skipped, and columns missing from the target row are ignored, so
            ' a default never adds columns.
            If Row.Item("DefaultValue").Equals("") Then Continue For
            If _Row2.Table.Columns.Contains(Row("ColumnID")) Then
                _Row2.Item(Row.Item("ColumnID")) = Row("DefaultValue")
            End If
        Next
    End Sub
    Public Sub DefaultGet(_MenuID As String)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spDefaultValue_Get"
            .SqlParaClear()
            .SqlParaAdd("@UserID", JS_Common.JS_LoginID)
            .SqlParaAdd("@MenuID", _MenuID)
            ListData = .ReturnDataTable
        End With
    End Sub
    Public Function DefaultSave() As Boolean
        ' Unchanged rows are marked Added so TableSave sends every non-deleted row, not only
        ' edited ones.
        For iCol As Integer = 0 To ListData.Rows.Count - 1
            If ListData.Rows(iCol).RowState = DataRowState.Deleted Then Continue For
            If ListData.Rows(iCol).RowState = DataRowState.Unchanged Then
                ListData.Rows(iCol).SetAdded()
            End If
            ListData.Rows(iCol).EndEdit()
        Next
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spDefaultValue_Save"
            .SqlParaClear()
            ' These parameters take their values from each row's MRowID and DefaultValue columns,
            ' with sizes 15 and 25.
            .SqlParaAdd("@MRowID", SqlDbType.VarChar, 15, "MRowID")
            .SqlParaAdd("@UserID", JS_Common.JS_LoginID)
            .SqlParaAdd("@DefaultValue", SqlDbType.VarChar, 25, "DefaultValue")
            Return .TableSave(ListData)
        End With
    End Function
End Class
