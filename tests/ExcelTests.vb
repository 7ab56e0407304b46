' Tests for the Excel import (Jx_Excel on the spreadsheet stand-in): a small .xlsx written here is read into a
' DataTable through Jx_Excel's own ListSheetGet and DataGet. Needs the framework reference System.IO.Compression
' in the test project.
Imports System.Collections.Generic
Imports System.Data
Imports System.IO
Imports System.IO.Compression
Imports System.Linq
Imports System.Reflection
Imports NUnit.Framework
Imports Normevel.Libs

<TestFixture, Apartment(Threading.ApartmentState.STA), NonParallelizable>
Public Class ExcelTests
    <TearDown> Public Sub CloseForms()
        Call New AdminScreensTests().CloseForms() ' the screens opened by a test
    End Sub

    ''' <summary>Writes a one-sheet workbook "Items": a header row and two data rows, the second without a Qty.</summary>
    Private Shared Sub WriteXlsx(file As String)
        Dim parts As New Dictionary(Of String, String) From {
            {"[Content_Types].xml", "<?xml version=""1.0"" encoding=""UTF-8""?><Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/><Override PartName=""/xl/worksheets/sheet1.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/></Types>"},
            {"_rels/.rels", "<?xml version=""1.0"" encoding=""UTF-8""?><Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"" Target=""xl/workbook.xml""/></Relationships>"},
            {"xl/workbook.xml", "<?xml version=""1.0"" encoding=""UTF-8""?><workbook xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main"" xmlns:r=""http://schemas.openxmlformats.org/officeDocument/2006/relationships""><sheets><sheet name=""Items"" sheetId=""1"" r:id=""rId1""/></sheets></workbook>"},
            {"xl/_rels/workbook.xml.rels", "<?xml version=""1.0"" encoding=""UTF-8""?><Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/worksheet"" Target=""worksheets/sheet1.xml""/></Relationships>"},
            {"xl/worksheets/sheet1.xml", "<?xml version=""1.0"" encoding=""UTF-8""?><worksheet xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main""><sheetData>" &
                "<row r=""1""><c r=""A1"" t=""inlineStr""><is><t>ItemID</t></is></c><c r=""B1"" t=""inlineStr""><is><t>Qty</t></is></c></row>" &
                "<row r=""2""><c r=""A2"" t=""inlineStr""><is><t>SP01</t></is></c><c r=""B2""><v>12.5</v></c></row>" &
                "<row r=""3""><c r=""A3"" t=""inlineStr""><is><t>SP02</t></is></c></row>" &
                "</sheetData></worksheet>"}}
        If IO.File.Exists(file) Then IO.File.Delete(file)
        Using zip As New ZipArchive(IO.File.Create(file), ZipArchiveMode.Create)
            For Each p In parts
                Using w As New StreamWriter(zip.CreateEntry(p.Key).Open())
                    w.Write(p.Value)
                End Using
            Next
        End Using
    End Sub

    <Test>
    Public Sub SheetIsReadIntoDataTable()
        Dim file = Path.Combine(Path.GetTempPath(), "normevel_excel_test.xlsx")
        WriteXlsx(file)
        Dim excel As New Jx_Excel With {.ExcelFile = file}

        Dim sheets As DataTable = excel.ListSheetGet()
        Assert.AreEqual(1, sheets.Rows.Count)
        Assert.AreEqual("Items", sheets.Rows(0)("SheetName"))

        ' DataGet is private; Import would go on to the database with the same table.
        Dim dataGet = GetType(Jx_Excel).GetMethod("DataGet", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim data = CType(dataGet.Invoke(excel, New Object() {"Items"}), DataTable)
        Assert.AreEqual({"ItemID", "Qty"}, data.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
        Assert.AreEqual(2, data.Rows.Count)
        Assert.AreEqual("SP01", data.Rows(0)("ItemID"))
        Assert.AreEqual(12.5, data.Rows(0)("Qty"))
        ' An empty cell becomes DBNull (Jx_Excel turns ConvertEmptyCells on).
        Assert.AreEqual("SP02", data.Rows(1)("ItemID"))
        Assert.IsTrue(IsDBNull(data.Rows(1)("Qty")))
    End Sub

    ''' <summary>The print bar's Pivot on the audit-log report: the workbook is written under the form's name
    ''' with the report's rows and a pivot of them; JS_OpenExcel opens it.</summary>
    <Test>
    Public Sub PivotWorkbookHoldsTheReportRows()
        Dim main = AppSession.OpenMain()
        Dim file = Path.Combine(Environment.CurrentDirectory, "AD_rptAuditLogs.xlsx")
        If IO.File.Exists(file) Then IO.File.Delete(file)
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = "ADL"})
        AppSession.Pump(Function() main.MdiChildren.OfType(Of AD_rptAuditLogs).Any, 5)
        Dim report = main.MdiChildren.OfType(Of AD_rptAuditLogs).Single
        AppSession.CallPrivate(report, "ClickPivot", report, EventArgs.Empty)
        Dim rows = JS_Common.Js_Svr.ReturnDataTable("SELECT COUNT(*) AS N, SUM(iRowID) AS S FROM zADMIN1_AD_tmpAuditLogs", CommandType.Text).Rows(0)
        Dim count = CInt(rows("N"))
        Assert.That(count, [Is].GreaterThan(0))

        Using wb As New ClosedXML.Excel.XLWorkbook(file)
            Dim data = wb.Worksheet("Data")
            Assert.AreEqual(report.Text, data.Cell(1, 1).GetString())
            Assert.AreEqual("UserID", data.Cell(4, 2).GetString())
            Assert.AreEqual(count, data.RangeUsed().RowCount() - 4)
            Assert.AreEqual(CDbl(rows("S")), Enumerable.Range(5, count).Sum(Function(r) data.Cell(r, 1).GetDouble()))
            Assert.AreEqual(1, wb.Worksheet("Pivot").PivotTables.Count())
        End Using
        Dim excel = JS_OpenExcel(file)
        Assert.AreEqual("Arial", excel.Selection.Font.Name)
    End Sub
End Class
