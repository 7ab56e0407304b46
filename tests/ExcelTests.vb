' Tests for Excel: the import (Jx_Excel on the spreadsheet stand-in, JS_ImportExcel from a catalog's find bar) of a
' small .xlsx written here, and the pivot workbook of a report.
Imports System.Collections.Generic
Imports System.Data
Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports NUnit.Framework
Imports Normevel.Libs

<TestFixture, Apartment(Threading.ApartmentState.STA), NonParallelizable>
Public Class ExcelTests
    <TearDown> Public Sub CloseForms()
        AppSession.CloseForms()
    End Sub

    ''' <summary>Writes a one-sheet workbook: a header row, then the rows (Nothing leaves a cell empty).</summary>
    Private Shared Function WriteXlsx(name As String, sheet As String, ParamArray rows()() As Object) As String
        Dim file = Path.Combine(Path.GetTempPath(), name)
        Using wb As New ClosedXML.Excel.XLWorkbook
            Dim ws = wb.AddWorksheet(sheet)
            For r = 0 To rows.Length - 1
                For c = 0 To rows(r).Length - 1
                    If rows(r)(c) IsNot Nothing Then ws.Cell(r + 1, c + 1).Value = rows(r)(c)
                Next
            Next
            wb.SaveAs(file)
        End Using
        Return file
    End Function

    <Test>
    Public Sub SheetIsReadIntoDataTable()
        Dim file = WriteXlsx("normevel_excel_test.xlsx", "Items", {"ItemID", "Qty"}, {"SP01", 12.5}, {"SP02", Nothing})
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

    ''' <summary>A sheet whose own name ends in a dollar sign is read under that name.</summary>
    <Test>
    Public Sub SheetNamedWithADollarIsImported()
        Dim file = WriteXlsx("normevel_items_q.xlsx", "Giá$", {"ItemID", "ItemName", "UMName", "Model"}, {"XQ-01", "Quạt hộp", "Cái", "H1"})
        Dim main = AppSession.OpenMain()
        JS_Common.Js_Svr.ReturnDataTable("DELETE FROM CL_tblItemList WHERE ItemID = 'XQ-01'", CommandType.Text)
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = "CLI"})
        AppSession.Pump(Function() main.MdiChildren.OfType(Of CL_frmItemList).Any, 5)
        Dim items = main.MdiChildren.OfType(Of CL_frmItemList).Single
        AppSession.Dialog(Of JS_ImportExcel)(
            Sub() AppSession.CallPrivate(items.JS_FindBar1, "btnTool_MenuItemClick", items.JS_FindBar1.btnTool.MenuStrip.Items("btnExcel"), EventArgs.Empty),
            Sub(imp)
                imp.txtFile.Text = file
                AppSession.CallPrivate(imp, "JS_ActionBar1_ClickSave", imp.JS_ActionBar1, EventArgs.Empty)
                imp.dgvSheet.SelectRow(0)
                AppSession.CallPrivate(imp, "JS_ActionBar1_ClickSave", imp.JS_ActionBar1, EventArgs.Empty)
                Assert.AreEqual(DialogResult.OK, imp.DialogResult)
            End Sub)
        Assert.AreEqual("Quạt hộp", JS_Common.Js_Svr.ReturnDataTable("SELECT ItemName FROM CL_tblItemList WHERE ItemID = 'XQ-01'", CommandType.Text).Rows(0)(0))
    End Sub

    ''' <summary>Items from a workbook through the items screen's find bar (JS_ImportExcel, Jx_Excel, CL_spItemList_Imp):
    ''' the screen then shows the imported rows; a row without the item code is left out.</summary>
    <Test>
    Public Sub ItemsAreImportedFromTheFindBar()
        Dim file = WriteXlsx("normevel_items.xlsx", "Items", {"ItemID", "ItemName", "UMName", "Model"},
                             {"XI-01", "Quạt đứng", "Cái", "Q1"}, {"XI-02", "Quạt trần", "Cái", "Q2"}, {"XI-03", "Nồi cơm", "Cái", "N3"},
                             {"XI-04", "Bàn là", "Cái", "B4"}, {"XI-05", "Ấm siêu tốc", "Cái", "A5"}, {Nothing, "Không mã", "Cái", "X"})
        Dim main = AppSession.OpenMain()
        JS_Common.Js_Svr.ReturnDataTable("DELETE FROM CL_tblItemList WHERE ItemID LIKE 'XI-0_' OR ItemName = 'Không mã'", CommandType.Text)
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = "CLI"})
        AppSession.Pump(Function() main.MdiChildren.OfType(Of CL_frmItemList).Any, 5)
        Dim items = main.MdiChildren.OfType(Of CL_frmItemList).Single
        AppSession.Dialog(Of JS_ImportExcel)(
            Sub() AppSession.CallPrivate(items.JS_FindBar1, "btnTool_MenuItemClick", items.JS_FindBar1.btnTool.MenuStrip.Items("btnExcel"), EventArgs.Empty),
            Sub(imp)
                imp.txtFile.Text = file
                AppSession.CallPrivate(imp, "JS_ActionBar1_ClickSave", imp.JS_ActionBar1, EventArgs.Empty) ' Đọc Excel: the sheets
                imp.dgvSheet.SelectRow(0)
                AppSession.CallPrivate(imp, "JS_ActionBar1_ClickSave", imp.JS_ActionBar1, EventArgs.Empty) ' Lưu
                Assert.AreEqual(DialogResult.OK, imp.DialogResult)
            End Sub)

        Assert.AreEqual("XI-01,XI-02,XI-03,XI-04,XI-05", String.Join(",", Enumerable.Range(0, items.dgvList.RowCount).Select(Function(i) items.dgvList.GetRowCellValue(i, "ItemID"))))
        Dim saved = JS_Common.Js_Svr.ReturnDataTable("SELECT ItemID, ItemName, Model FROM CL_tblItemList WHERE ItemID LIKE 'XI-0_' OR ItemName = 'Không mã' ORDER BY ItemID", CommandType.Text)
        Assert.AreEqual(5, saved.Rows.Count)
        Assert.AreEqual("Ấm siêu tốc", saved.Rows(4)("ItemName"))
        Assert.AreEqual("Q2", saved.Rows(1)("Model"))
    End Sub
End Class
