''' <summary>
''' Builds a Vietnamese date-range caption from Date1 and Date2, which default to today, and hands
''' it with PivotStr to Js_Svr. PivotAdd passes it with PivotTitle and PivotFile, and PivotOpen
''' passes it with a given file. Both do nothing when PivotStr is empty.
''' </summary>
Public Class FR_clsPivot
    Public Property MenuID As String
    Public Property IsUseFtp As Boolean = False
    Public Property PivotStr As String
    Public Property PivotTitle As String
    Public Property PivotFile As String
    Public Property Date1 As Date = Today
    Public Property Date2 As Date = Today
    Private Property PivotTimeRange As String

    Public Sub PivotAdd()
        If PivotStr.Equals("") Then Exit Sub
        ' Gives "Từ ngày: d1 Đến ngày: d2", with each date in the current culture's short date
        ' format.
        PivotTimeRange = "Từ ngày: " & Date1.ToShortDateString & " Đến ngày: " & Date2.ToShortDateString()
        Js_Svr.ExcelPivotAdd(PivotStr, PivotTitle, PivotTimeRange, PivotFile, True)
    End Sub

    Public Sub PivotOpen(_File As String)
        If PivotStr.Equals("") Then Exit Sub
        If _File.Equals("") Then Exit Sub
        PivotTimeRange = "Từ ngày: " & Date1.ToShortDateString & " Đến ngày: " & Date2.ToShortDateString()
        Js_Svr.ExcelPivotOpen(_File, PivotStr, PivotTimeRange)
    End Sub
End Class
