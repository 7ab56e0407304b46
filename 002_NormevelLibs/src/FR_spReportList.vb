' Manages report definitions on the server through stored procedures: a list of reports loaded for
' ReportID and the logged-in user (ListData/ListBind), and the SQL data sources of one report
' (SqlData/SqlBind). Save, delete and get calls act on whichever row the binding source currently
' points at, found through ListPosition or SqlPosition, so callers must position the binding
' first. The add methods only create local rows; nothing reaches the server until a save call.
' ListFile chains ListGet, writes the stored file bytes to disk, then loads that report's SQL
' rows.
Imports System.Data.SqlClient
Imports SV
Public Class FR_spReportList
    Public Property ListData As New DataTable
    Public Property ListBind As New BindingSource
    Public Property SqlData As New DataTable
    Public Property SqlBind As New BindingSource
    Public Property RptRow As DataRow
    Public Property ReportID As String
    Public Property RptFile As String
    Public Property RptSource As Byte()

    Public Sub ListLoad()
        Dim _sqlSvr As SqlSvr = Js_Svr
        With _sqlSvr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "FR_spFastReport_List"
            .SqlParaClear()
            .SqlParaAdd("@ReportID", ReportID)
            .SqlParaAdd("@UserID", JS_LoginID)
            ' The flag is true only when Js_UserRoles equals 9.
            .SqlParaAdd("@IsWelvotro", Js_UserRoles = 9)
            ' Each load replaces ListData with a new table and rebinds it, so any local unsaved
            ' rows are dropped.
            ListData = .ReturnDataTable
            ListBind.DataSource = ListData
        End With
        _sqlSvr = Nothing
    End Sub

    Public Function ListAdd() As DataRow
        Dim _row As DataRow = ListData.NewRow
        ' With a current row, the new row copies that row's report fields and gets a new MRowID,
        ' an empty CZID and the next iRow (current iRow 3 gives 4). With no current row, it gets
        ' ReportID, blank text fields and iRow 1.
        If ListBind.Position >= 0 Then
            Dim _curr As DataRow = ListPosition()
            With _row
                .Item("MRowID") = JS_NewID()
                .Item("ReportID") = _curr.Item("ReportID")
                .Item("ReportName") = _curr.Item("ReportName")
                .Item("ReportTitle") = _curr.Item("ReportTitle")
                .Item("FolderName") = _curr.Item("FolderName")
                .Item("FileName") = _curr.Item("FileName")
                .Item("CZID") = ""
                .Item("iRow") = _curr.Item("iRow") + 1
            End With
        Else
            With _row
                .Item("MRowID") = JS_NewID()
                .Item("ReportID") = ReportID
                .Item("ReportName") = ""
                .Item("ReportTitle") = ""
                .Item("FolderName") = ""
                .Item("FileName") = ""
                .Item("CZID") = ""
                .Item("iRow") = 1
            End With
        End If
        ListData.Rows.Add(_row)
        ' Moving to the last item lets a following ListSave pick up the added row through
        ' ListPosition, provided the view is not sorted.
        ListBind.MoveLast()
        Return _row
    End Function

    Public Function ListCopy() As DataRow
        Dim _row As DataRow = JS_CopyRow(ListData, ListBind.Position)
        With _row
            .Item("MRowID") = JS_NewID()
            ' iRow comes from the table's row count, not from the source row: with 4 rows in
            ' ListData, iRow becomes 5.
            .Item("iRow") = ListData.Rows.Count + 1
        End With
        ListBind.MoveLast()
        Return _row
    End Function

    ''' <summary>
    ''' Deletes only the server record for the current row's MRowID. The row stays in ListData until
    ''' the list is reloaded or accepted.
    ''' </summary>
    Public Function ListDel() As Boolean
        Dim _row As DataRow = ListPosition()
        Dim _sqlSvr As SqlSvr = Js_Svr
        With _sqlSvr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "FR_spFastReport_Del"
            .SqlParaClear()
            .SqlParaAdd("@MRowID", _row.Item("MRowID"))
            ListDel = .ExecNonQuery
        End With
        _sqlSvr = Nothing
    End Function

    ''' <summary>
    ''' Sends every field of the current list row plus RptSource. _IsUpdate is passed to the
    ''' procedure unchanged.
    ''' </summary>
    Public Function ListSave(_IsUpdate As Boolean) As Boolean
        Dim _row As DataRow = ListPosition()
        Dim _sqlSvr As SqlSvr = Js_Svr
        With _sqlSvr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "FR_spFastReport_Save"
            .SqlParaClear()
            .SqlParaAdd("@MRowID", _row.Item("MRowID"))
            .SqlParaAdd("@ReportID", _row.Item("ReportID"))
            .SqlParaAdd("@ReportName", _row.Item("ReportName"))
            .SqlParaAdd("@ReportTitle", _row.Item("ReportTitle"))
            .SqlParaAdd("@FolderName", _row.Item("FolderName"))
            .SqlParaAdd("@FileName", _row.Item("FileName"))
            ' A missing RptSource is sent as SqlBinary.Null, so the parameter carries a database
            ' null. IIf evaluates both branches, which is harmless here.
            .SqlParaAdd("@FileSource", IIf(RptSource Is Nothing, SqlTypes.SqlBinary.Null, RptSource))
            .SqlParaAdd("@CZID", _row.Item("CZID"))
            .SqlParaAdd("@iRow", _row.Item("iRow"))
            .SqlParaAdd("@IsUpdate", _IsUpdate)
            ListSave = .ExecNonQuery
        End With
        _sqlSvr = Nothing
    End Function

    ''' <summary>
    ''' Links the current report row to the logged-in user on the server.
    ''' </summary>
    Public Function UserSave() As Boolean
        Dim _row As DataRow = ListPosition()
        Dim _sqlSvr As SqlSvr = Js_Svr
        With _sqlSvr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "FR_spFastReportUser_Save"
            .SqlParaClear()
            .SqlParaAdd("@ReportID", _row.Item("ReportID"))
            .SqlParaAdd("@MRowID", _row.Item("MRowID"))
            .SqlParaAdd("@UserID", JS_LoginID)
            UserSave = .ExecNonQuery
        End With
        _sqlSvr = Nothing
    End Function

    ''' <summary>
    ''' Fetches the full server record for the current list row. RptRow is set to Nothing when no
    ''' table or no row comes back, and callers test for that.
    ''' </summary>
    Public Sub ListGet()
        Dim _row As DataRow = ListPosition()
        Dim _sqlSvr As SqlSvr = Js_Svr
        With _sqlSvr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "FR_spFastReport_Get"
            .SqlParaClear()
            .SqlParaAdd("@MRowID", _row.Item("MRowID"))
            .SqlParaAdd("@UserID", JS_LoginID)
            Dim _table As DataTable = .ReturnDataTable
            If _table Is Nothing Then
                RptRow = Nothing
                Exit Sub
            End If
            If _table.Rows.Count <= 0 Then
                RptRow = Nothing
                Exit Sub
            End If
            RptRow = _table.Rows(0)
        End With
        _sqlSvr = Nothing
    End Sub

    ''' <summary>
    ''' The file path is built as the application folder, then Report, FolderName and FileName. For
    ''' example, folder "Sales" and file "A.frx" give ...\Report\Sales\A.frx. The method returns
    ''' False if there is no record or the file is missing after writing. Otherwise it loads the SQL
    ''' rows of RptRow.
    ''' </summary>
    Public Function ListFile() As Boolean
        ListGet()
        If RptRow Is Nothing Then Return False
        RptFile = My.Application.Info.DirectoryPath & "\Report\" & RptRow.Item("FolderName") & "\" & RptRow.Item("FileName")
        JS_Byte2File(RptRow.Item("FileSource"), RptFile)
        If JS_FileExists(RptFile) = False Then Return False
        SqlLoad(False)
        Return True
    End Function

    ''' <summary>
    ''' An empty table yields a new detached row that is never added, so its columns hold defaults
    ''' or DBNull. If the current row is deleted or detached, AcceptChanges removes deleted rows and
    ''' the method calls itself to read the new current row.
    ''' </summary>
    Public Function ListPosition() As DataRow
        If ListData.Rows.Count <= 0 Then Return ListData.NewRow()
        Dim _row As DataRow = CType(ListBind.Current, DataRowView).Row
        If _row.RowState = DataRowState.Deleted OrElse _row.RowState = DataRowState.Detached Then
            ListData.AcceptChanges()
            _row = ListPosition()
        End If
        Return _row
    End Function

    ''' <summary>
    ''' IsEditor picks where MRowID comes from: the current list row in the editor, or RptRow after
    ''' ListFile. If neither gives a value, an empty string is sent.
    ''' </summary>
    Public Sub SqlLoad(IsEditor As Boolean)
        Dim _MRowID As String = ""
        If IsEditor Then
            Dim _row As DataRow = ListPosition()
            If Not (_row Is Nothing) Then
                _MRowID = JS_IsNull(_row.Item("MRowID"), "")
            End If
        Else
            If Not (RptRow Is Nothing) Then
                _MRowID = JS_IsNull(RptRow.Item("MRowID"), "")
            End If
        End If

        Dim _sqlSvr As SqlSvr = Js_Svr
        With _sqlSvr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "FR_spFastReportSql_Load"
            .SqlParaClear()
            .SqlParaAdd("@MRowID", _MRowID)
            SqlData = .ReturnDataTable
            SqlBind.DataSource = SqlData
        End With
        _sqlSvr = Nothing
    End Sub

    ''' <summary>
    ''' The new SQL row belongs to the current list row's MRowID and has iRowID 0 and IsPivot 0.
    ''' With a current SQL row, it copies that row's query and numbers DataID by count, so 2
    ''' existing rows give DT3. With none, it gets DT1 and an empty query.
    ''' </summary>
    Public Function SqlAdd() As DataRow
        Dim _currList As DataRow = ListPosition()
        Dim _row As DataRow = SqlData.NewRow()
        If SqlBind.Position >= 0 Then
            Dim _currSql As DataRow = SqlPosition()
            With _row
                .Item("iRowID") = 0
                .Item("MRowID") = _currList.Item("MRowID")
                .Item("DataID") = "DT" & (SqlData.Rows.Count + 1).ToString
                .Item("SQLQuery") = _currSql.Item("SQLQuery")
                .Item("IsPivot") = 0
            End With
        Else
            With _row
                .Item("iRowID") = 0
                .Item("MRowID") = _currList.Item("MRowID")
                .Item("DataID") = "DT1"
                .Item("SQLQuery") = ""
                .Item("IsPivot") = 0
            End With
        End If
        SqlData.Rows.Add(_row)
        SqlBind.MoveLast()
        Return _row
    End Function

    Public Function SqlDel() As Boolean
        ' Unlike the other methods, this reads SqlBind.Current directly rather than through
        ' SqlPosition, then deletes by iRowID with inline SQL. The local row remains in SqlData.
        Dim _row As DataRow = CType(SqlBind.Current, DataRowView).Row
        Dim _sqlSvr As SqlSvr = Js_Svr
        With _sqlSvr
            .SqlCmdType = CommandType.Text
            .SqlText = "DELETE FROM FR_tblFastReportSQL WHERE (iRowID=@iRowID)"
            .SqlParaClear()
            .SqlParaAdd("@iRowID", _row.Item("iRowID"))
            SqlDel = .ExecNonQuery
        End With
        _sqlSvr = Nothing
    End Function

    Public Function SqlSave() As Boolean
        ' Sends the current SQL row's fields as they are, including an iRowID of 0 for rows made
        ' by SqlAdd.
        Dim _row As DataRow = SqlPosition()
        Dim _sqlSvr As SqlSvr = Js_Svr
        With _sqlSvr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "FR_spFastReportSql_Save"
            .SqlParaClear()
            .SqlParaAdd("@iRowID", _row.Item("iRowID"))
            .SqlParaAdd("@MRowID", _row.Item("MRowID"))
            .SqlParaAdd("@DataID", _row.Item("DataID"))
            .SqlParaAdd("@SQLQuery", _row.Item("SQLQuery"))
            .SqlParaAdd("@IsPivot", _row.Item("IsPivot"))
            SqlSave = .ExecNonQuery
        End With
        _sqlSvr = Nothing
    End Function

    ''' <summary>
    ''' Mirrors ListPosition for SqlData: it returns an unattached new row when the table is empty,
    ''' and accepts changes and retries when the current row is deleted or detached.
    ''' </summary>
    Public Function SqlPosition() As DataRow
        If SqlData.Rows.Count <= 0 Then Return SqlData.NewRow
        Dim _row As DataRow = CType(SqlBind.Current, DataRowView).Row
        If _row.RowState = DataRowState.Deleted OrElse _row.RowState = DataRowState.Detached Then
            SqlData.AcceptChanges()
            _row = SqlPosition()
        End If
        Return _row
    End Function
End Class
