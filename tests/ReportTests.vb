Imports Normevel.Libs

' The report framework: a print opens FR_frmPreview (JS_ReportShow), which takes the user's template for the ReportID,
' runs its SQL and shows the pages; the template manager adds templates and their SQL; the print-list picker keeps
' the codes a report is limited to.
<TestFixture, Apartment(Threading.ApartmentState.STA), NonParallelizable>
Public Class ReportTests
    Private Shared ReadOnly Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance

    <TearDown> Public Sub CloseForms()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If TypeOf f Is JS_Form Then CType(f, JS_Form).CanClose = True
            f.Dispose()
        Next
        JS_Common.JS_MainForm = Nothing
        AppSession.Messages.Clear()
    End Sub

    Private Shared Function Prop(target As Object, name As String) As Object
        Return target.GetType().GetProperty(name, Flags).GetValue(target)
    End Function

    ''' <summary>The text of every object on the pages the preview shows, one line per object.</summary>
    Friend Shared Function PageText(preview As FR_frmPreview) As String
        Dim report = Prop(Prop(preview, "PrintFR"), "ReportFR")
        Dim lines As New List(Of String)
        For Each p In CType(report.GetType().GetField("PreparedPages", Flags).GetValue(report), IEnumerable)
            For Each o In CType(p.GetType().GetField("Objects").GetValue(p), IEnumerable)
                lines.Add(CStr(o.GetType().GetField("Text").GetValue(o)))
            Next
        Next
        Return String.Join(vbLf, lines)
    End Function

    ''' <summary>Prints through JS_ReportShow (or the given action) and returns the preview once it shows a report.</summary>
    Friend Shared Function Preview(main As AD_frmMain, print As Action) As FR_frmPreview
        Dim before = main.MdiChildren.OfType(Of FR_frmPreview).ToList
        print()
        Assert.IsTrue(AppSession.Pump(Function() main.MdiChildren.OfType(Of FR_frmPreview).Any(Function(f) Not before.Contains(f) AndAlso f.Text <> ""), 20), "the preview shows a report")
        Return main.MdiChildren.OfType(Of FR_frmPreview).First(Function(f) Not before.Contains(f))
    End Function

    Private Shared Function Scalar(sql As String) As Object
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = sql
            .SqlParaClear()
            Return .ReturnDataTable().Rows(0)(0)
        End With
    End Function

    Private Shared Sub Exec(sql As String)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = sql
            .SqlParaClear()
            .ExecNonQuery()
        End With
    End Sub

    ''' <summary>A plain template: a heading and one line per row of DT1 with its UserID and UserName.</summary>
    Private Shared Function TemplateFile(name As String, title As String) As String
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), name)
        IO.File.WriteAllText(file,
            "<?xml version=""1.0"" encoding=""utf-8""?><Report><Dictionary><MsSqlDataConnection Name=""Connection"">" &
            "<TableDataSource Name=""DT1"" Alias=""DT1""/></MsSqlDataConnection></Dictionary><ReportPage Name=""Page1"">" &
            "<ReportTitleBand Name=""ReportTitle1"" Height=""20""><TextObject Name=""txtReportTitle"" Width=""300"" Height=""20"" Text=""" & title & """/></ReportTitleBand>" &
            "<DataBand Name=""Data1"" Height=""20"" DataSource=""DT1""><TextObject Name=""txtUser"" Width=""300"" Height=""20"" Text=""[DT1.UserID] [DT1.UserName]""/></DataBand>" &
            "</ReportPage></Report>")
        Return file
    End Function

    <Test> Public Sub RightsPrintShowsEachUsersMenusWithTheirCount()
        Dim main = AppSession.OpenMain()
        Dim since = CDate(Scalar("SELECT GETDATE()"))
        Dim text = PageText(Preview(main, Sub() Call New AD_clsMenuAllow().ListPrint()))
        Dim count = Function(where As String) CInt(Scalar("SELECT COUNT(*) FROM AD_tblMenuAllow A INNER JOIN AD_tblUserList U ON U.UserID = A.UserID " &
                                                            "INNER JOIN AD_tblMenuList M ON M.MenuID = A.MenuID WHERE A.IsRun = 1" & where))
        StringAssert.Contains("BẢNG PHÂN QUYỀN SỬ DỤNG CHỨC NĂNG", text)
        StringAssert.Contains(CStr(Scalar("SELECT BranchName FROM AD_tblBranchList WHERE BranchID = 'CN01'")), text)
        StringAssert.Contains("Người dùng: NV01 - Nhân viên tiếp nhận", text)
        StringAssert.Contains("Phiếu nhận bảo hành", text)
        StringAssert.Contains("Số chức năng của NV01: " & count(" AND A.UserID = 'NV01'"), text)
        StringAssert.Contains("Số chức năng của ADMIN: " & count(" AND A.UserID = 'ADMIN'"), text)
        StringAssert.Contains("Tổng số quyền: " & count(""), text)
        StringAssert.Contains("Người lập biểu", text)
        Assert.AreEqual(2, CInt(Scalar("SELECT COUNT(*) FROM AD_tblAuditLogs WHERE EntryID = 'ADA' AND ActionID IN ('Print', 'Preview') AND UserID = 'ADMIN' AND CreatedDate >= '" & since.ToString("yyyy-MM-dd HH:mm:ss") & "'")))
        Assert.IsEmpty(AppSession.Messages)
    End Sub
End Class
