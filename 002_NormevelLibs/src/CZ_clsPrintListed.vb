' Stores a print selection for one list under a session ID created per instance. ListLoad fetches
' candidate rows through CZ_spPrintListed_Find. ListSave stores either a single print ID or every
' row flagged IsSelected, depending on iSelected. ListDel removes what was stored for ListID in
' this session. An empty FilterID is replaced with ListID during these calls.
Imports Normevel.Svr

Public Class CZ_clsPrintListed
    Public Property SessionID As String
    Public Property MenuID As String
    Public Property ListID As String
    Public Property FilterID As String
    Public Property Except As String
    Public Property iSelected As Byte
    Public Property ListData As New DataTable
    Public Sub New()
        SessionID = JS_Funs.JS_NewID()
        MenuID = ""
        ListID = ""
        FilterID = ""
        Except = ""
        ' A value of 1 makes ListSave take the single-ID path.
        iSelected = 1
    End Sub
    Public Sub ListLoad(ByVal _Where As String)
        With Js_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CZ_spPrintListed_Find"
            .SqlParaClear()
            .SqlParaAdd("@FilterID", FilterID)
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@UserID", Js_Common.JS_LoginID)
            .SqlParaAdd("@Where", _Where)

            ListData = .ReturnDataTable()
        End With

        ' The fallback runs after the query. The first load with an empty FilterID sends an empty
        ' string, and later loads send ListID.
        If FilterID.Equals("") Then FilterID = ListID
    End Sub
    Public Sub ListDel()
        If FilterID.Equals("") Then FilterID = ListID
        With Js_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CZ_spPrintListed_Del"
            .SqlParaClear()
            .SqlParaAdd("@ListID", ListID)
            .SqlParaAdd("@SessionID", SessionID)

            .ExecNonQuery()
        End With
    End Sub
    Public Function ListSave(ByVal _PrintID As String) As Boolean
        Dim Result As Boolean = False
        If FilterID.Equals("") Then FilterID = ListID

        ' With iSelected set to 1, one call stores _PrintID with IsSelected 0. Any other value
        ' saves per-row data from ListData.
        If iSelected = 1 Then
            With Js_Common.Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "CZ_spPrintListed_Save"
                .SqlParaClear()
                .SqlParaAdd("@SessionID", SessionID)
                .SqlParaAdd("@UserID", Js_Common.JS_LoginID)
                .SqlParaAdd("@MenuID", MenuID)
                .SqlParaAdd("@ListID", ListID)
                .SqlParaAdd("@PrintID", _PrintID)
                .SqlParaAdd("@iSelected", iSelected)
                .SqlParaAdd("@IsSelected", 0)
                Result = .ExecNonQuery()
            End With
        Else
            ' After AcceptChanges only rows with IsSelected true become Added, and the rest stay
            ' Unchanged. A DBNull in IsSelected makes CBool throw.
            ListData.AcceptChanges()
            For i As Integer = 0 To ListData.Rows.Count - 1
                If ListData.Rows(i).RowState = DataRowState.Deleted Then Continue For
                If CBool(ListData.Rows(i).Item("IsSelected")) Then ListData.Rows(i).SetAdded()
                ListData.Rows(i).EndEdit()
            Next
            With Js_Common.Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "CZ_spPrintListed_Save"
                .SqlParaClear()
                .SqlParaAdd("@SessionID", SessionID)
                .SqlParaAdd("@UserID", Js_Common.JS_LoginID)
                .SqlParaAdd("@MenuID", MenuID)
                .SqlParaAdd("@ListID", ListID)
                ' On this path PrintID comes from each row, and the _PrintID argument is not used.
                .SqlParaAdd("@PrintID", SqlDbType.VarChar, 30, "PrintID")
                .SqlParaAdd("@iSelected", iSelected)
                .SqlParaAdd("@IsSelected", SqlDbType.Bit, 2, "IsSelected")

                Result = .TableSave(ListData)
            End With
        End If

        Return Result
    End Function
End Class
