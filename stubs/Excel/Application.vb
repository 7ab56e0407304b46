' Excel COM server stand-in (not the vendor's code): Excel.Application as 003's FunSqlSvr.ExcelPivotOpen uses it late
' bound: Workbooks.Open(file), Workbook.Worksheets(name) / Sheets(name), Workbook.PivotCaches.Create(...),
' Worksheet.PivotTables(name).Refresh(). Workbooks are read with ClosedXML. A pivot cache keeps the connection and
' query it is given and never connects (the code names an outside ODBC server); Refresh marks the pivot table to be
' refreshed when the workbook is next opened, as nothing here can run its stored query.
' JS_OpenExcel's calls: Sheets(1).Select(), Cells.Select() and Selection.Font on the workbook opened last.
Imports System.Runtime.InteropServices
Imports ClosedXML.Excel

Namespace Excel
    <ComVisible(True), ProgId("Excel.Application")>
    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks

        ''' <summary>A sheet of the active workbook (the one opened last).</summary>
        Public ReadOnly Property Sheets(index As Object) As Worksheet
            Get
                Return Workbooks.Last().Worksheets(index)
            End Get
        End Property

        ''' <summary>Every cell of the active sheet.</summary>
        Public ReadOnly Property Cells As Range
            Get
                Dim wb = Workbooks.Last()
                Return New Range(wb, If(wb.ActiveSheet, wb.Book.Worksheet(1)))
            End Get
        End Property

        Public ReadOnly Property Selection As Range
            Get
                Return Workbooks.Last().Selection
            End Get
        End Property
    End Class

    ''' <summary>Cells of a sheet (here the whole sheet, as Cells gives it).</summary>
    Public Class Range
        Private ReadOnly Book As Workbook
        Private ReadOnly Target As IXLWorksheet
        Friend Sub New(book As Workbook, target As IXLWorksheet)
            Me.Book = book : Me.Target = target
        End Sub

        Public Sub [Select]()
            Book.Selection = Me
        End Sub

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Target.Style.Font)
            End Get
        End Property
    End Class

    ''' <summary>The font of a range; -4142 (xlUnderlineStyleNone) as Underline removes the underline.</summary>
    Public Class Font
        Private ReadOnly F As IXLFont
        Friend Sub New(f As IXLFont)
            Me.F = f
        End Sub
        Public Property Name As String
            Get
                Return F.FontName
            End Get
            Set(value As String)
                F.FontName = value
            End Set
        End Property
        Public Property Size As Double
            Get
                Return F.FontSize
            End Get
            Set(value As Double)
                F.FontSize = value
            End Set
        End Property
        Public Property Strikethrough As Boolean
            Get
                Return F.Strikethrough
            End Get
            Set(value As Boolean)
                F.Strikethrough = value
            End Set
        End Property
        Public Property Superscript As Boolean
            Get
                Return F.VerticalAlignment = XLFontVerticalTextAlignmentValues.Superscript
            End Get
            Set(value As Boolean)
                If value OrElse Superscript Then F.VerticalAlignment = If(value, XLFontVerticalTextAlignmentValues.Superscript, XLFontVerticalTextAlignmentValues.Baseline)
            End Set
        End Property
        Public Property Subscript As Boolean
            Get
                Return F.VerticalAlignment = XLFontVerticalTextAlignmentValues.Subscript
            End Get
            Set(value As Boolean)
                If value OrElse Subscript Then F.VerticalAlignment = If(value, XLFontVerticalTextAlignmentValues.Subscript, XLFontVerticalTextAlignmentValues.Baseline)
            End Set
        End Property
        Public Property OutlineFont As Boolean
        Public Property Shadow As Boolean
            Get
                Return F.Shadow
            End Get
            Set(value As Boolean)
                F.Shadow = value
            End Set
        End Property
        Public Property Underline As Integer
            Get
                Return If(F.Underline = XLFontUnderlineValues.None, -4142, 2)
            End Get
            Set(value As Integer)
                F.Underline = If(value = -4142, XLFontUnderlineValues.None, XLFontUnderlineValues.Single)
            End Set
        End Property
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
        Friend ActiveSheet As IXLWorksheet
        Friend Selection As Range

        Friend Sub New(book As XLWorkbook)
            Me.Book = book
        End Sub

        ''' <summary>A sheet by name or 1-based position.</summary>
        Public ReadOnly Property Worksheets(index As Object) As Worksheet
            Get
                Return New Worksheet(Me, If(TypeOf index Is String, Book.Worksheet(CStr(index)), Book.Worksheet(CInt(index))))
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
        Private ReadOnly Book As Workbook
        Friend Sub New(book As Workbook, sheet As IXLWorksheet)
            Me.Book = book : Me.Sheet = sheet
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Sheet.Name
            End Get
        End Property

        Public Sub [Select]()
            Book.ActiveSheet = Sheet
        End Sub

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
