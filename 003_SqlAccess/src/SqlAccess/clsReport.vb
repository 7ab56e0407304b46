' clsReport: the pivot report that SqlSvr.ExcelPivotAdd builds, written for this build from how it
' is called there; its own file was not in the repository. It holds the query's rows under the
' report title and saves them as a workbook (ClosedXML): sheet "Data" with the title, the time
' range and the rows, sheet "Pivot" with a pivot table of them (rows by the first text column,
' the sum of each number column).
Imports System.Data.SqlClient
Imports ClosedXML.Excel

Namespace SV
Friend Class clsReport
    Private Title As String
    Private TimeRange As String
    Private ReadOnly Data As New DataTable

    Sub AddPivotData2(reportName As String, timeRange As String, sql As String, cn As SqlConnection)
        Title = reportName : Me.TimeRange = timeRange
        Using da As New SqlDataAdapter(sql, cn)
            da.Fill(Data)
        End Using
    End Sub

    ''' <summary>Saves the workbook; a name without extension gets ".xlsx", as Excel's SaveAs gives it.</summary>
    Sub SaveAs(fileName As String)
        If IO.Path.GetExtension(fileName) = "" Then fileName &= ".xlsx"
        Using wb As New XLWorkbook
            Dim ws = wb.Worksheets.Add("Data")
            ws.Cell(1, 1).Value = Title
            ws.Cell(2, 1).Value = TimeRange
            ws.Cell(4, 1).InsertTable(Data, "PivotData")
            If Data.Rows.Count > 0 Then
                Dim pt = wb.Worksheets.Add("Pivot").PivotTables.Add("Pivot", wb.Worksheet("Pivot").Cell(1, 1), ws.Range(4, 1, 4 + Data.Rows.Count, Data.Columns.Count))
                Dim isNum = Function(c As DataColumn) Type.GetTypeCode(c.DataType) >= TypeCode.SByte AndAlso Type.GetTypeCode(c.DataType) <= TypeCode.Decimal
                Dim label = Data.Columns.Cast(Of DataColumn).FirstOrDefault(Function(c) Not isNum(c))
                If label IsNot Nothing Then pt.RowLabels.Add(label.ColumnName)
                For Each c In Data.Columns.Cast(Of DataColumn).Where(isNum)
                    pt.Values.Add(c.ColumnName).SetSummaryFormula(XLPivotSummary.Sum)
                Next
                If Not pt.Values.Any() Then pt.Values.Add(Data.Columns(0).ColumnName).SetSummaryFormula(XLPivotSummary.Count)
            End If
            Using f As New IO.FileStream(fileName, IO.FileMode.Create)
                wb.SaveAs(f)
            End Using
        End Using
    End Sub

    Sub Show()
        Dim f = IO.Path.Combine(IO.Path.GetTempPath, "Pivot.xlsx")
        SaveAs(f)
        Process.Start(f)
    End Sub
End Class
End Namespace
