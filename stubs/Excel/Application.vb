' Excel COM server stand-in (not the vendor's code): Excel.Application as 003's FunSqlSvr.ExcelPivotOpen uses it late
' bound: Workbooks.Open(file), Workbook.Worksheets(name) / Sheets(name), Workbook.PivotCaches.Create(...),
' Worksheet.PivotTables(name).Refresh(). Workbooks are read with ClosedXML. A pivot cache keeps the connection and
' query it is given and never connects (the code names an outside ODBC server); Refresh marks the pivot table to be
' refreshed when the workbook is next opened, as nothing here can run its stored query.
Imports System.Runtime.InteropServices
Imports ClosedXML.Excel

Namespace Excel
    <ComVisible(True), ProgId("Excel.Application")>
    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks
    End Class

    Public Class Workbooks
        Inherits List(Of Workbook)
        Public Function Open(fileName As String) As Workbook
            Dim wb As New Workbook(New XLWorkbook(fileName))
            Add(wb)
            Return wb
        End Function
    End Class

    Public Class Workbook
        Friend ReadOnly Book As XLWorkbook
        Public ReadOnly Property PivotCaches As New PivotCaches

        Friend Sub New(book As XLWorkbook)
            Me.Book = book
        End Sub

        ''' <summary>A sheet by name or 1-based position.</summary>
        Public ReadOnly Property Worksheets(index As Object) As Worksheet
            Get
                Return New Worksheet(If(TypeOf index Is String, Book.Worksheet(CStr(index)), Book.Worksheet(CInt(index))))
            End Get
        End Property

        Public ReadOnly Property Sheets(index As Object) As Worksheet
            Get
                Return Worksheets(index)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Friend ReadOnly Sheet As IXLWorksheet
        Friend Sub New(sheet As IXLWorksheet)
            Me.Sheet = sheet
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Sheet.Name
            End Get
        End Property

        Public Function PivotTables(name As String) As PivotTable
            Return New PivotTable(Sheet.PivotTables.PivotTable(name))
        End Function
    End Class

    Public Class PivotCaches
        Inherits List(Of PivotCache)
        Public Function Create(sourceType As Object, Optional sourceData As Object = Nothing, Optional version As Object = Nothing,
                               Optional connection As Object = Nothing, Optional commandText As Object = Nothing) As PivotCache
            Dim c As New PivotCache With {.SourceType = sourceType, .SourceData = sourceData, .Connection = connection, .CommandText = commandText}
            Add(c)
            Return c
        End Function
    End Class

    Public Class PivotCache
        Public Property SourceType As Object
        Public Property SourceData As Object
        Public Property Connection As Object
        Public Property CommandText As Object
    End Class

    Public Class PivotTable
        Friend ReadOnly Table As IXLPivotTable
        Friend Sub New(table As IXLPivotTable)
            Me.Table = table
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Table.Name
            End Get
        End Property

        Public Function Refresh() As Boolean
            Table.RefreshDataOnOpen = True
            Return True
        End Function
    End Class
End Namespace
