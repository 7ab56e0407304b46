Imports System.IO
Imports System.Net
Imports Normevel.Libs

' E-mail and Zalo: the user's SMTP account (menu ADE), a printed report sent from its preview as PDF to its recipients
' through Debian's aiosmtpd, and Zalo template messages through AD_clsZaloLormenix to the gateway stand-in (stubs/Zalo).
' The fixture starts its own aiosmtpd and gateway on free ports of 127.0.0.1, so that it reads only its own mail and outbox.
<TestFixture, Apartment(Threading.ApartmentState.STA), NonParallelizable>
Public Class MailZaloTests
    Private Shared ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ".."))
    Private ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "normevel-mailzalo-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Servers As New List(Of Process)
    Private SmtpPort, ZaloPort, RefusingPort As Integer
    Private ReadOnly Gateway As String = Environment.GetEnvironmentVariable("NORMEVEL_ZALO_URL")
    ''' <summary>When set, MailReport runs it after a failed send and presses Print once more.</summary>
    Private Resend As Action

    Private Shared Function FreePort() As Integer
        Dim l As New Sockets.TcpListener(IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
    End Function

    Private Function Serve(file As String, args As String) As Integer
        Dim port = FreePort()
        Servers.Add(Process.Start(New ProcessStartInfo(file, String.Format(args, port)) With {.UseShellExecute = False}))
        Assert.IsTrue(AppSession.Pump(Function()
                                          Try
                                              Using c As New Sockets.TcpClient("127.0.0.1", port)
                                              End Using
                                              Return True
                                          Catch
                                              Return False
                                          End Try
                                      End Function, 30), file & " " & args & " listens")
        Return port
    End Function

    <OneTimeSetUp> Public Sub StartServers()
        Directory.CreateDirectory(Work)
        Dim zalo = Path.Combine(Root, "run", "zalo", "ZaloStandIn.dll")
        If Not File.Exists(zalo) Then Process.Start("dotnet", $"build ""{Root}/stubs/Zalo/Zalo.vbproj"" -c Release -o ""{Root}/run/zalo"" -nologo -v q").WaitForExit()
        SmtpPort = Serve("/usr/bin/python3", $"-m aiosmtpd -n -l 127.0.0.1:{{0}} -c aiosmtpd.handlers.Mailbox ""{Work}/mail""")
        ZaloPort = Serve("dotnet", $"""{zalo}"" Port={{0}} ""Outbox={Work}/outbox.jsonl""")
        RefusingPort = Serve("dotnet", $"""{zalo}"" Port={{0}} ""Outbox={Work}/refused.jsonl"" Templates=999999")
    End Sub

    <OneTimeTearDown> Public Sub StopServers()
        For Each p In Servers
            p.Kill()
        Next
        Directory.Delete(Work, True)
    End Sub

    <TearDown> Public Sub PutBack()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If TypeOf f Is JS_Form Then CType(f, JS_Form).CanClose = True
            f.Dispose()
        Next
        JS_Common.JS_MainForm = Nothing
        AppSession.Messages.Clear()
        AppSession.Answer()
        Resend = Nothing
        Environment.SetEnvironmentVariable("NORMEVEL_ZALO_URL", Gateway)
        Exec("DELETE FROM AD_tblUserEmail WHERE UserID = 'ADMIN'")
        Exec("DELETE FROM AD_tblZaloLogs WHERE WRowID LIKE 'MZT%'")
    End Sub

    ''' <summary>Sets the user's SMTP account in the ADE dialog as the user does: Edit, type, Save.</summary>
    Private Sub SetUpAccount(host As String)
        AppSession.Answer(Function(f)
                              If Not TypeOf f Is AD_frmEmailSetup Then Return False
                              Dim s = CType(f, AD_frmEmailSetup)
                              AppSession.CallPrivate(s, "ClickEdit", s, EventArgs.Empty)
                              s.txtEmailAddr.Text = "admin@normevel.local"
                              s.txtEmailPass.Text = "secret"
                              s.txtEmailHost.Text = host
                              s.nudEmailPort.Value = SmtpPort
                              s.chkIsSSL.Checked = False
                              AppSession.CallPrivate(s, "ClickSave", s, EventArgs.Empty)
                              s.DialogResult = DialogResult.Cancel
                              Return True
                          End Function)
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = "ADE"})
    End Sub

    ''' <summary>Prints the rights report (ADA) and presses the preview's e-mail button; the send form gets the recipients
    ''' typed into its grid and its Print button pressed. Returns the send form.</summary>
    Private Function MailReport(main As AD_frmMain, ParamArray recipients As String()) As AD_frmEmailSend
        Dim sendForm As AD_frmEmailSend = Nothing
        Call New AD_clsMenuAllow().ListPrint()
        Assert.IsTrue(AppSession.Pump(Function() main.MdiChildren.OfType(Of FR_frmPreview).Any(Function(f) f.Text <> ""), 20), "the preview shows the report")
        Dim preview = main.MdiChildren.OfType(Of FR_frmPreview).First()
        AppSession.Answer(Function(f)
                              If Not TypeOf f Is AD_frmEmailSend OrElse sendForm IsNot Nothing Then Return False
                              sendForm = CType(f, AD_frmEmailSend)
                              ' From the form's own message loop, so that the answerer can close the boxes it shows.
                              f.BeginInvoke(New Action(Sub()
                                                           For i = 0 To recipients.Length - 1
                                                               If i = 0 Then AppSession.CallPrivate(sendForm, "dgvTo_Click", sendForm.dgvTo, EventArgs.Empty)
                                                               sendForm.dgvTo.FocusedRowHandle = i
                                                               sendForm.dgvTo.SetRowCellValue(i, "Name", "Người nhận " & i)
                                                               sendForm.dgvTo.SetRowCellValue(i, "Address", recipients(i))
                                                           Next
                                                           AppSession.CallPrivate(sendForm, "ClickPrint", sendForm, EventArgs.Empty)
                                                           If sendForm.DialogResult <> DialogResult.OK AndAlso Resend IsNot Nothing Then Resend() : AppSession.CallPrivate(sendForm, "ClickPrint", sendForm, EventArgs.Empty)
                                                           If sendForm.DialogResult <> DialogResult.OK Then sendForm.Close()
                                                       End Sub))
                              Return True
                          End Function)
        AppSession.CallPrivate(preview, "btnEmail_Click", preview, EventArgs.Empty)
        Return sendForm
    End Function

    <Test> Public Sub PrintedReportIsMailedWithItsPdfToTwoRecipients()
        Dim main = AppSession.OpenMain()
        SetUpAccount("127.0.0.1")
        Dim sendForm = MailReport(main, "khach1@example.vn", "khach2@example.vn")
        Assert.AreEqual(DialogResult.OK, sendForm.DialogResult, "the send form closes after sending")
        Dim mails = Directory.GetFiles(Path.Combine(Work, "mail", "new"))
        Assert.AreEqual(1, mails.Length, "one message reached the SMTP server")
        Dim message = File.ReadAllText(mails(0))
        StringAssert.Contains("khach1@example.vn", message)
        StringAssert.Contains("khach2@example.vn", message)
        StringAssert.Contains("admin@normevel.local", message)
        Dim pdf = Text.RegularExpressions.Regex.Match(message, "name=""?AD_rptMenuAllow-\d+\.pdf[\s\S]*?\r?\n\r?\n([A-Za-z0-9+/=\r\n]+)")
        Assert.IsTrue(pdf.Success, "the message carries a PDF attachment")
        Assert.AreEqual("%PDF", Text.Encoding.ASCII.GetString(Convert.FromBase64String(pdf.Groups(1).Value.Trim())).Substring(0, 4))
    End Sub

    <Test> Public Sub NoRecipientOrNoHostGivesTheCodesAnswer()
        Dim main = AppSession.OpenMain()
        SetUpAccount("127.0.0.1")
        Dim sendForm = MailReport(main)
        StringAssert.Contains("nhập thông tin người nhận", sendForm.JS_PrintBar1.Msg)
        Assert.AreNotEqual(DialogResult.OK, sendForm.DialogResult)

        SetUpAccount("")
        main.MdiChildren.OfType(Of FR_frmPreview).ToList.ForEach(Sub(f) f.Dispose())
        sendForm = MailReport(main, "khach1@example.vn")
        Assert.AreNotEqual(DialogResult.OK, sendForm.DialogResult)
        Assert.That(AppSession.Messages, Has.Some.Contains("chưa cấu hình Tài khoản gửi mail"))
        Assert.IsFalse(Directory.Exists(Path.Combine(Work, "mail", "new")) AndAlso Directory.GetFiles(Path.Combine(Work, "mail", "new")).Any, "nothing was sent")
    End Sub

    ''' <summary>A send that fails leaves the form open; pressing Print again once the account is right sends the
    ''' report attached once.</summary>
    <Test> Public Sub SendingAgainAfterAFailedSendAttachesTheReportOnce()
        Dim main = AppSession.OpenMain()
        SetUpAccount("127.0.0.1")
        Exec("UPDATE AD_tblUserEmail SET EmailPort=@p WHERE UserID = 'ADMIN'", "@p", FreePort())
        Resend = Sub() Exec("UPDATE AD_tblUserEmail SET EmailPort=@p WHERE UserID = 'ADMIN'", "@p", SmtpPort)
        Dim box = Path.Combine(Work, "mail", "new")
        Dim earlier = If(Directory.Exists(box), Directory.GetFiles(box), {})
        Dim sendForm = MailReport(main, "khach1@example.vn")
        Assert.AreEqual(DialogResult.OK, sendForm.DialogResult, "the second send goes through")
        Dim message = File.ReadAllText(Directory.GetFiles(box).Except(earlier).Single)
        Assert.AreEqual(1, Text.RegularExpressions.Regex.Matches(message, "\bname=""?AD_rptMenuAllow-\d+\.pdf").Count, "one PDF attachment")
    End Sub

    Private Shared Function Zalo(transID As String, rowID As String) As AD_clsZaloLormenix
        Dim z As New AD_clsZaloLormenix
        With z.Para
            .TransID = transID
            .MRowID = rowID
            .EntryText = "0901234567"
            .ObjectID = "Nguyễn Văn An"
            .ObjCateID = "KH001"
            .EntryID = "WR2612-0001"
            .SeriNo = "SN-778899"
        End With
        Return z
    End Function

    <Test> Public Sub ZaloMessageReachesTheGatewayAndIsLogged()
        AppSession.SignIn()
        Environment.SetEnvironmentVariable("NORMEVEL_ZALO_URL", $"http://127.0.0.1:{ZaloPort}/")
        Dim row = "MZT" & Date.Now.Ticks
        Dim z = Zalo("WR", row)
        Assert.IsTrue(z.ZaloSend())
        Dim sent = Newtonsoft.Json.Linq.JObject.Parse(File.ReadAllLines(Path.Combine(Work, "outbox.jsonl")).Last())("message")
        Assert.AreEqual({"1000000000000000001", "0901234567", "200001"}, {CStr(sent("oa_id")), CStr(sent("phone")), CStr(sent("template_id"))})
        Assert.AreEqual({"Nguyễn Văn An", "KH001", "WR2612-0001", "SN-778899"},
                        {"customer_name", "customer_id", "order_code", "serial_number"}.Select(Function(k) CStr(sent("template_data")(k))).ToArray())
        Dim logs = z.ZaloLogs_Get()
        Assert.AreEqual(1, logs.Rows.Count)
        Assert.AreEqual({"WR", "ADMIN"}, {logs.Rows(0)("ZaloCode"), logs.Rows(0)("CreatorID")})
    End Sub

    <Test> Public Sub RefusedZaloMessageShowsTheGatewaysAnswerAndIsNotLogged()
        AppSession.SignIn()
        AppSession.Answer()
        Environment.SetEnvironmentVariable("NORMEVEL_ZALO_URL", $"http://127.0.0.1:{RefusingPort}/")
        Dim z = Zalo("WW", "MZT" & Date.Now.Ticks)
        Assert.IsFalse(z.ZaloSend())
        Assert.That(AppSession.Messages, Has.Some.Contains("Template 200002 does not exist"))
        Assert.AreEqual(0, z.ZaloLogs_Get().Rows.Count)
        Assert.IsFalse(File.Exists(Path.Combine(Work, "refused.jsonl")))
    End Sub
End Class
