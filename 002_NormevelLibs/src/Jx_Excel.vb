' Loads an Excel workbook into a DevExpress spreadsheet control, lists its worksheets, and copies
' each chosen sheet into a new database table. ListSheetGet must run before Import, because
' DataGet reads the document that ListSheetGet loaded. For each sheet, Import exports the cells to
' a DataTable and saves the column names under a fresh SessionID. It then reads back column
' definitions to build and run a CREATE TABLE, and saves the rows into that table. SessionID,
' SheetName and TempName are reset for each sheet and read by the helpers. Option Compare Text
' makes the string comparisons here case-insensitive.
Option Compare Text
Imports DevExpress.Spreadsheet
Imports DevExpress.Spreadsheet.Export
Imports DevExpress.XtraSpreadsheet

Public Class Jx_Excel
    Property ExcelFile As String
    ''' <summary>
    ''' Each name must match a worksheet in the loaded workbook, since DataGet looks sheets up by
    ''' name.
    ''' </summary>
    Property Sheeted As List(Of String)
    '//----------------------------------------
    Private Property Spreadsheet As SpreadsheetControl
    '//----------------------------------------
    Private Property SessionID As String
    Private Property SheetName As String
    Private Property TempName As String
    '//----------------------------------------
    Public Function ListSheetGet() As DataTable
        ' Disposing the previous control before loading again keeps repeated calls from holding
        ' several documents.
        If Spreadsheet IsNot Nothing Then Spreadsheet.Dispose()
        Spreadsheet = New SpreadsheetControl
        Spreadsheet.LoadDocument(ExcelFile)
        '//------------------
        Dim xWorkbook As IWorkbook = Spreadsheet.Document
        Dim Result As DataTable = Jx_TableCreate({"SheetName"}, New Byte() {4})
        ' Result gets one row per worksheet, in workbook order.
        For Each xSheet As Worksheet In xWorkbook.Worksheets
            Dim nRow = Result.NewRow
            nRow(0) = xSheet.Name
            Result.Rows.Add(nRow)
        Next
        Return Result
        '//------------------
    End Function
    ''' <summary>
    ''' Stops at the first failing step and returns False, leaving sheets already handled in place.
    ''' It returns True when every sheet succeeds, including when Sheeted is empty.
    ''' </summary>
    Public Function Import() As Boolean
        For Each vSheet In Sheeted
            SessionID = JS_NewID()
            SheetName = vSheet
            ' For example, if JS_OutputName is "AB" and the sheet is "Sales", the target table is
            ' "zAB_Sales".
            TempName = "z" & JS_OutputName & "_" & SheetName
            Dim tblData = DataGet(SheetName)
            '----------------------------------
            If Not ExcelField_Save(tblData, vSheet) Then Return False
            If Not ExcelField_Get(TempName) Then Return False
            If Not JS_Common.Js_Svr.TableSave(tblData, TempName) Then Return False
            '----------------------------------
        Next
        Return True
    End Function
    Private Function DataGet(sheetName As String) As DataTable
        Dim xWorkbook As IWorkbook = Spreadsheet.Document
        Dim xSheet As Worksheet = xWorkbook.Worksheets(sheetName)
        ' GetDataRange covers the used cells. With True, CreateDataTable takes the first row of
        ' that range as column names.
        Dim range As CellRange = xSheet.GetDataRange()

        Dim dataTable As DataTable = xSheet.CreateDataTable(range, True)

        Dim exporter As DataTableExporter = xSheet.CreateDataTableExporter(range, dataTable, True)
        AddHandler exporter.CellValueConversionError, AddressOf Exporter_CellValueConversionError
        ' Specify export options here.
        With exporter.Options
            .ConvertEmptyCells = True
            .DefaultCellValueToColumnTypeConverter.SkipErrorValues = False
        End With

        ' An export exception is only shown to the user, and the table is still returned with
        ' whatever rows were filled.
        Try
            exporter.Export()
        Catch ex As Exception
            JS_MsgBox(ex.Message, MsgBoxStyle.Exclamation, JS_MsgImage.Warning, JS_MsgButton.OKOnly)
        End Try
        Return dataTable
    End Function
    ''' <summary>
    ''' Puts DBNull in place of an unconvertible cell and continues, logging the cell's A1
    ''' reference, so one bad cell does not stop the export.
    ''' </summary>
    Private Sub Exporter_CellValueConversionError(ByVal sender As Object, ByVal e As CellValueConversionErrorEventArgs)
        e.DataTableValue = DBNull.Value
        e.Action = DataTableExporterAction.Continue
        JS_LogText("Excel have error in cell: " & e.Cell.GetReferenceA1())
    End Sub
    '//--------------------------------------------------
    Private Function ExcelField_Save(dt As DataTable, sheet As String) As Boolean
        Dim B As Boolean = True
        For Each Col As DataColumn In dt.Columns
            With Js_Common.Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "YX_spExcelField_Save"
                .SqlParaClear()
                .SqlParaAdd("@SessionID", SessionID)
                .SqlParaAdd("@LoginID", JS_LoginID)
                .SqlParaAdd("@SheetName", sheet)
                .SqlParaAdd("@ColName", Col.ColumnName)
                If Not .ExecNonTrans Then B = False
            End With
        Next
        Return B
    End Function
    Private Function ExcelField_Get(tblName As String) As Boolean
        Dim tbl = New DataTable
        With Js_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "YX_spExcelField_Get"
            .SqlParaClear()
            .SqlParaAdd("@SessionID", SessionID)
            .SqlParaAdd("@TempName", tblName)
            tbl = .ReturnDataTable()
        End With
        ' With no definitions returned, no table is built and the import of this sheet fails.
        If tbl.Rows.Count <= 0 Then Return False
        '//--------------------------------------
        Dim vSql = ""
        For Each vRow As DataRow In tbl.Rows
            Dim vType = vRow("ColType")
            ' Doubling "]" keeps the bracketed name valid, so a column "a]b" becomes [a]]b].
            Dim vName = Replace(vRow("ColName").ToString(), "]", "]]")
            ' For example, varchar with ColLength 50 gives ", [Name] [varchar](50)", and decimal
            ' with 18 and 2 gives "[decimal](18,2)".
            If vType = "varchar" OrElse vType = "nvarchar" Then
                vSql &= ", [" & vName & "] [" & vRow("ColType") & "]" & "(" & vRow("ColLength") & ")"
            ElseIf vType = "decimal" Then
                vSql &= ", [" & vName & "] [" & vRow("ColType") & "]" & "(" & vRow("ColLength") & "," & vRow("ColScale") & ")"
            Else
                vSql &= ", [" & vName & "] [" & vRow("ColType") & "]"
            End If
        Next
        ' Drops the comma in front of the first column. At least one column exists here, because
        ' empty results returned earlier.
        If Left(vSql, 1) = "," Then vSql = Right(vSql, Len(vSql) - 1)
        vSql = "CREATE TABLE [" & Replace(tblName, "]", "]]") & "]( " & vSql & " )"
        '//--------------------------------------
        With Js_Common.Js_Svr
            ' Clearing parameters keeps the earlier procedure's values from being sent with this
            ' text command.
            .SqlParaClear()
            .SqlCmdType = CommandType.Text
            .SqlText = vSql
            Return .ExecNonTrans()
        End With
    End Function
End Class
