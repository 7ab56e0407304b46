' clsReport: the pivot report that SqlSvr.ExcelPivotAdd builds, written for this build from how it
' is called there; its own file was not in the repository. It holds the query's rows under the
' report title and saves them as a tab-separated sheet that Excel opens.
Imports System.Data.SqlClient

Namespace SV
Friend Class clsReport
    Private Title As String
    Private ReadOnly Data As New DataTable

    Sub AddPivotData2(reportName As String, timeRange As String, sql As String, cn As SqlConnection)
        Title = reportName & vbTab & timeRange
        Using da As New SqlDataAdapter(sql, cn)
            da.Fill(Data)
        End Using
    End Sub

    Sub SaveAs(fileName As String)
        Dim sb As New Text.StringBuilder(Title & vbCrLf)
        sb.AppendLine(String.Join(vbTab, Data.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
        For Each r As DataRow In Data.Rows
            sb.AppendLine(String.Join(vbTab, r.ItemArray))
        Next
        IO.File.WriteAllText(fileName, sb.ToString)
    End Sub

    Sub Show()
        Dim f = IO.Path.Combine(IO.Path.GetTempPath, "Pivot.xls")
        SaveAs(f)
        Process.Start(f)
    End Sub
End Class
End Namespace
