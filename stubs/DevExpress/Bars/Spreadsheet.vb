' Stand-in for DevExpress Spreadsheet (not the vendor's code): DevExpress.XtraSpreadsheet.SpreadsheetControl,
' DevExpress.Spreadsheet (IWorkbook, Worksheet, CellRange, Cell) and DevExpress.Spreadsheet.Export
' (DataTableExporter and its conversion-error event), as Jx_Excel uses them. A workbook (.xlsx, .xls) is read
' whole into memory through the ExcelDataReader package; sheets become DataTables through CreateDataTable and
' the exporter.
Imports System.Globalization
Imports System.IO
Imports ExcelDataReader
Imports DevExpress.Spreadsheet
Imports DevExpress.Spreadsheet.Export

Namespace DevExpress.XtraSpreadsheet
    ''' <summary>Holds one workbook; LoadDocument reads it from a file.</summary>
    Public Class SpreadsheetControl
        Inherits Control

        Private _document As New Workbook

        Public ReadOnly Property Document As IWorkbook
            Get
                Return _document
            End Get
        End Property

        Public Function LoadDocument(fileName As String) As Boolean
            _document = Workbook.Read(fileName)
            Return True
        End Function
    End Class
End Namespace

Namespace DevExpress.Spreadsheet
    Public Interface IWorkbook
        ReadOnly Property Worksheets As WorksheetCollection
    End Interface

    Friend Class Workbook
        Implements IWorkbook

        Private ReadOnly _sheets As New WorksheetCollection

        Public ReadOnly Property Worksheets As WorksheetCollection Implements IWorkbook.Worksheets
            Get
                Return _sheets
            End Get
        End Property

        ''' <summary>Reads every sheet's cell values (Double, String, Boolean, DateTime or Nothing).</summary>
        Friend Shared Function Read(fileName As String) As Workbook
            Dim book As New Workbook
            Using stream As New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Using reader As IExcelDataReader = ExcelReaderFactory.CreateReader(stream)
                    Do
                        Dim sheet As New Worksheet(reader.Name)
                        While reader.Read()
                            Dim row(reader.FieldCount - 1) As Object
                            For i As Integer = 0 To reader.FieldCount - 1
                                row(i) = reader.GetValue(i)
                            Next
                            sheet.Rows.Add(row)
                        End While
                        book._sheets.Add(sheet)
                    Loop While reader.NextResult()
                End Using
            End Using
            Return book
        End Function
    End Class

    Public Class WorksheetCollection
        Implements IEnumerable(Of Worksheet)

        Private ReadOnly _list As New List(Of Worksheet)

        Friend Sub Add(sheet As Worksheet)
            _list.Add(sheet)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Worksheet
            Get
                Return _list(index)
            End Get
        End Property

        ''' <summary>The sheet of that name (case-insensitive, as in the spreadsheet application).</summary>
        Default Public ReadOnly Property Item(name As String) As Worksheet
            Get
                For Each s In _list
                    If String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase) Then Return s
                Next
                Throw New ArgumentException("No worksheet named '" & name & "'.")
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of Worksheet) Implements IEnumerable(Of Worksheet).GetEnumerator
            Return _list.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class Worksheet
        Private ReadOnly _name As String
        Friend ReadOnly Rows As New List(Of Object())

        Friend Sub New(name As String)
            _name = name
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        Friend Function Value(row As Integer, col As Integer) As Object
            If row < 0 OrElse row >= Rows.Count Then Return Nothing
            Dim r = Rows(row)
            If col < 0 OrElse col >= r.Length Then Return Nothing
            Dim v = r(col)
            If TypeOf v Is String AndAlso CStr(v).Length = 0 Then Return Nothing
            Return v
        End Function

        ''' <summary>The smallest range holding every non-empty cell (A1 alone for an empty sheet).</summary>
        Public Function GetDataRange() As CellRange
            Dim top = -1, left = Integer.MaxValue, bottom = 0, right = 0
            For r As Integer = 0 To Rows.Count - 1
                For c As Integer = 0 To Rows(r).Length - 1
                    If Value(r, c) IsNot Nothing Then
                        If top < 0 Then top = r
                        bottom = r
                        left = Math.Min(left, c)
                        right = Math.Max(right, c)
                    End If
                Next
            Next
            If top < 0 Then Return New CellRange(Me, 0, 0, 0, 0)
            Return New CellRange(Me, top, left, bottom, right)
        End Function

        ''' <summary>
        ''' An empty table with one column per range column: named from the first row when it holds headers
        ''' ("Column1"... otherwise), typed from the first non-empty value below (Double, DateTime, Boolean,
        ''' else String).
        ''' </summary>
        Public Function CreateDataTable(range As CellRange, rangeHasHeaders As Boolean) As DataTable
            Dim table As New DataTable(Name)
            Dim first = range.TopRowIndex + If(rangeHasHeaders, 1, 0)
            For c As Integer = range.LeftColumnIndex To range.RightColumnIndex
                Dim colName As String = Nothing
                If rangeHasHeaders Then
                    Dim h = Value(range.TopRowIndex, c)
                    If h IsNot Nothing Then colName = Convert.ToString(h, CultureInfo.InvariantCulture).Trim()
                End If
                If String.IsNullOrEmpty(colName) Then colName = "Column" & (c - range.LeftColumnIndex + 1)
                Dim unique = colName, n = 1
                While table.Columns.Contains(unique)
                    n += 1
                    unique = colName & "_" & n
                End While
                Dim colType = GetType(String)
                For r As Integer = first To range.BottomRowIndex
                    Dim v = Value(r, c)
                    If v IsNot Nothing Then
                        If TypeOf v Is Double OrElse TypeOf v Is DateTime OrElse TypeOf v Is Boolean Then colType = v.GetType()
                        Exit For
                    End If
                Next
                table.Columns.Add(unique, colType)
            Next
            Return table
        End Function

        Public Function CreateDataTableExporter(range As CellRange, dataTable As DataTable, rangeHasHeaders As Boolean) As DataTableExporter
            Return New DataTableExporter(Me, range, dataTable, rangeHasHeaders)
        End Function
    End Class

    ''' <summary>A rectangle of cells by zero-based row and column indexes.</summary>
    Public Class CellRange
        Friend Sub New(sheet As Worksheet, top As Integer, left As Integer, bottom As Integer, right As Integer)
            Worksheet = sheet
            TopRowIndex = top
            LeftColumnIndex = left
            BottomRowIndex = bottom
            RightColumnIndex = right
        End Sub

        Public ReadOnly Property Worksheet As Worksheet
        Public ReadOnly Property TopRowIndex As Integer
        Public ReadOnly Property LeftColumnIndex As Integer
        Public ReadOnly Property BottomRowIndex As Integer
        Public ReadOnly Property RightColumnIndex As Integer

        ''' <summary>"B3" for one cell, "A1:C9" for a larger range.</summary>
        Public Function GetReferenceA1() As String
            Dim a = ColumnLetters(LeftColumnIndex) & (TopRowIndex + 1)
            If TopRowIndex = BottomRowIndex AndAlso LeftColumnIndex = RightColumnIndex Then Return a
            Return a & ":" & ColumnLetters(RightColumnIndex) & (BottomRowIndex + 1)
        End Function

        Private Shared Function ColumnLetters(col As Integer) As String
            Dim s = ""
            col += 1
            While col > 0
                Dim m = (col - 1) Mod 26
                s = ChrW(AscW("A"c) + m) & s
                col = (col - 1) \ 26
            End While
            Return s
        End Function
    End Class

    ''' <summary>One cell; Value is what the workbook holds there.</summary>
    Public Class Cell
        Inherits CellRange

        Friend Sub New(sheet As Worksheet, row As Integer, col As Integer)
            MyBase.New(sheet, row, col, row, col)
        End Sub

        Public ReadOnly Property Value As Object
            Get
                Return Worksheet.Value(TopRowIndex, LeftColumnIndex)
            End Get
        End Property
    End Class
End Namespace

Namespace DevExpress.Spreadsheet.Export
    Public Enum DataTableExporterAction
        [Continue]
        SkipRow
        [Stop]
    End Enum

    Public Class CellValueToColumnTypeConverter
        Public Property SkipErrorValues As Boolean = True
    End Class

    Public Class DataTableExportOptions
        Public Property ConvertEmptyCells As Boolean
        Public Property DefaultCellValueToColumnTypeConverter As New CellValueToColumnTypeConverter
    End Class

    Public Class CellValueConversionErrorEventArgs
        Inherits EventArgs

        Friend Sub New(cell As Cell, column As DataColumn)
            Me.Cell = cell
            Me.DataColumn = column
        End Sub

        Public ReadOnly Property Cell As Cell
        Public ReadOnly Property DataColumn As DataColumn
        Public Property DataTableValue As Object = DBNull.Value
        Public Property Action As DataTableExporterAction = DataTableExporterAction.Continue
    End Class

    Public Delegate Sub CellValueConversionErrorEventHandler(sender As Object, e As CellValueConversionErrorEventArgs)

    ''' <summary>Fills a DataTable made by CreateDataTable with the range's rows (the header row left out).</summary>
    Public Class DataTableExporter
        Private ReadOnly _sheet As Worksheet
        Private ReadOnly _range As CellRange
        Private ReadOnly _table As DataTable
        Private ReadOnly _hasHeaders As Boolean

        Friend Sub New(sheet As Worksheet, range As CellRange, table As DataTable, hasHeaders As Boolean)
            _sheet = sheet
            _range = range
            _table = table
            _hasHeaders = hasHeaders
        End Sub

        Public ReadOnly Property Options As New DataTableExportOptions

        Public Event CellValueConversionError As CellValueConversionErrorEventHandler

        Public Sub Export()
            Dim first = _range.TopRowIndex + If(_hasHeaders, 1, 0)
            Dim cols = Math.Min(_table.Columns.Count, _range.RightColumnIndex - _range.LeftColumnIndex + 1)
            For r As Integer = first To _range.BottomRowIndex
                Dim row = _table.NewRow()
                Dim skip = False
                For i As Integer = 0 To cols - 1
                    Dim c = _range.LeftColumnIndex + i
                    Dim col = _table.Columns(i)
                    Dim v = _sheet.Value(r, c)
                    Dim result As Object = Nothing
                    If v Is Nothing Then
                        ' An empty cell gives DBNull when ConvertEmptyCells is on, else the column's default.
                        row(i) = If(Options.ConvertEmptyCells OrElse col.DataType Is GetType(String), DBNull.Value, Activator.CreateInstance(col.DataType))
                    ElseIf TryConvert(v, col.DataType, result) Then
                        row(i) = result
                    Else
                        Dim e As New CellValueConversionErrorEventArgs(New Cell(_sheet, r, c), col)
                        RaiseEvent CellValueConversionError(Me, e)
                        Select Case e.Action
                            Case DataTableExporterAction.Stop
                                Return
                            Case DataTableExporterAction.SkipRow
                                skip = True
                                Exit For
                        End Select
                        row(i) = If(e.DataTableValue, DBNull.Value)
                    End If
                Next
                If Not skip Then _table.Rows.Add(row)
            Next
        End Sub

        Private Shared Function TryConvert(v As Object, type As Type, ByRef result As Object) As Boolean
            Dim inv = CultureInfo.InvariantCulture
            Try
                If type Is GetType(String) Then
                    If TypeOf v Is DateTime Then
                        result = CDate(v).ToString("yyyy-MM-dd HH:mm:ss", inv)
                    Else
                        result = Convert.ToString(v, inv)
                    End If
                    Return True
                End If
                If type Is GetType(DateTime) AndAlso TypeOf v Is Double Then
                    result = DateTime.FromOADate(CDbl(v))
                    Return True
                End If
                If TypeOf v Is String AndAlso type IsNot GetType(Boolean) Then
                    Dim d As Double
                    If type Is GetType(Double) AndAlso Double.TryParse(CStr(v), NumberStyles.Float, inv, d) Then
                        result = d
                        Return True
                    End If
                    Dim t As DateTime
                    If type Is GetType(DateTime) AndAlso DateTime.TryParse(CStr(v), inv, DateTimeStyles.None, t) Then
                        result = t
                        Return True
                    End If
                    Return False
                End If
                result = Convert.ChangeType(v, type, inv)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Namespace
