Imports System.IO
Imports System.Net
Imports System.Threading

' Normevel.Live, the updater: its window takes the links from the newest profile of Normevel.Info.xml and
' downloads the update beside the program. The profile points at a small HTTP server on this machine.
<TestFixture, Apartment(ApartmentState.STA)>
Public Class LiveTests
    Private InfoFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Normevel.Info.xml")
    Private Saved As Byte()

    <SetUp> Public Sub KeepProfile()
        Saved = If(File.Exists(InfoFile), File.ReadAllBytes(InfoFile), Nothing)
    End Sub

    <TearDown> Public Sub RestoreProfile()
        If Saved Is Nothing Then File.Delete(InfoFile) Else File.WriteAllBytes(InfoFile, Saved)
    End Sub

    ' The shipped sample with its DEMO profile's LivePath set, as a user edits the file.
    Private Sub ShippedProfile(livePath As String)
        Dim xml = Text.Encoding.UTF8.GetString(Saved)
        Assert.That(xml, Does.Contain("<LivePath />"), "the sample ships with an empty LivePath")
        File.WriteAllText(InfoFile, xml.Replace("<LivePath />", $"<LivePath>{System.Security.SecurityElement.Escape(livePath)}</LivePath>"))
    End Sub

    ' A profile saved as Normevel.Pro's login saves it (AD_clsConfig.ListSave through SqlAccess's XmlData).
    Private Function ProSaves(customer As String, livePath As String) As Normevel.Libs.AD_clsConfig
        Normevel.Libs.JS_Common.Js_Svr = New SV.SqlSvr
        Normevel.Libs.JS_Common.Js_Svr.Svr.LivePath = livePath
        Dim config As New Normevel.Libs.AD_clsConfig With {.CustomerID = customer, .LoginID = "NV01", .SkinName = "Office 2019 Colorful", .DataName = "Normevel"}
        Assert.IsTrue(config.ListSave())
        Return config
    End Function

    Private Function OpenLive() As Form
        Dim f As New Normevel.Live.Live()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Function Field(f As Form, name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function

    <Test> Public Sub NewestProfileGivesTheLinks()
        ShippedProfile("http://127.0.0.1:1/old")
        ProSaves("NEW", "abc123")
        Dim config As New Normevel.Libs.AD_clsConfig
        config.LastGet()
        Assert.AreEqual({"NEW", "NV01", "Office 2019 Colorful"}, {config.CustomerID, config.LoginID, config.SkinName}, "the login reads back what it saved")
        Dim f = OpenLive()
        Dim web = Field(f, "txtPath1").Text
        Assert.That(web, Does.EndWith("=abc123"))
        Field(f, "txtPath1").Text = "x"
        CType(Field(f, "btnLink"), Button).PerformClick()
        Assert.That(Field(f, "txtPath1").Text, Does.Not.EndWith("abc123").And.Not.EqualTo("x"))
        f.Dispose()

        ShippedProfile("http://127.0.0.1:1/whole?hash=1")
        f = OpenLive()
        Assert.AreEqual("http://127.0.0.1:1/whole?hash=1", Field(f, "txtPath1").Text)
        f.Dispose()
    End Sub

    <Test> Public Sub EmptyPathOrNoFileGivesTheDefaultLinks()
        File.Delete(InfoFile)
        Dim f = OpenLive()
        Dim defaults = {Field(f, "txtPath1").Text, Field(f, "txtPath2").Text}
        f.Dispose()
        Assert.That(defaults(0), Does.Contain("hash="))

        File.WriteAllBytes(InfoFile, Saved)
        f = OpenLive()
        Assert.AreEqual(defaults, {Field(f, "txtPath1").Text, Field(f, "txtPath2").Text})
        f.Dispose()
    End Sub

    ' A server that does not answer: the updater says so and keeps its buttons for another try.
    <Test> Public Sub DeadLinkIsAnsweredAndTheButtonsStay()
        ShippedProfile("http://127.0.0.1:1/NormevelUpdate.zip")
        Dim f = OpenLive()
        Dim shown = 0
        AppSession.Answer(Function(m)
                              shown += 1
                              m.DialogResult = DialogResult.OK
                              Return True
                          End Function)
        CType(Field(f, "btnLink1"), Button).PerformClick()
        Assert.That(shown, [Is].GreaterThan(0), "the error is shown")
        Assert.IsTrue(Field(f, "btnLink1").Enabled AndAlso Field(f, "btnLink2").Enabled)
        f.Dispose()
    End Sub

    <TestCase("btnLink1", "txtPath1"), TestCase("btnLink2", "txtPath2")>
    Public Sub LinkDownloadsBesideTheProgram(button As String, box As String)
        Dim port = 18000 + New Random().Next(1000)
        Dim body = Text.Encoding.ASCII.GetBytes(New String("u"c, 200000))
        Using listener As New HttpListener()
            listener.Prefixes.Add($"http://127.0.0.1:{port}/")
            listener.Start()
            Dim server As New Thread(Sub()
                                         Try
                                             Do
                                                 Dim ctx = listener.GetContext()
                                                 ctx.Response.ContentLength64 = body.Length
                                                 If ctx.Request.HttpMethod <> "HEAD" Then ctx.Response.OutputStream.Write(body, 0, body.Length)
                                                 ctx.Response.Close()
                                             Loop
                                         Catch
                                         End Try
                                     End Sub) With {.IsBackground = True}
            server.Start()
            Dim target = Path.Combine(Application.StartupPath, "NormevelUpdate.zip")
            File.Delete(target)
            Dim link = $"http://127.0.0.1:{port}/NormevelUpdate.zip"
            If button = "btnLink1" Then ProSaves("DEMO", link) Else ShippedProfile("")
            Dim f = OpenLive()
            If button = "btnLink1" Then Assert.AreEqual(link, Field(f, box).Text) Else Field(f, box).Text = link
            ' A process that ends while the updater looks for Normevel.Pro makes it show the error: answered as a user would.
            AppSession.Answer(Function(m)
                                  m.DialogResult = DialogResult.OK
                                  Return True
                              End Function)
            CType(Field(f, button), Button).PerformClick()
            Dim until = Date.Now.AddSeconds(20)
            Do While Date.Now < until AndAlso Not (File.Exists(target) AndAlso New FileInfo(target).Length = body.Length AndAlso f.Text.Contains("100"))
                Application.DoEvents()
                Thread.Sleep(20)
            Loop
            Assert.AreEqual(body.Length, New FileInfo(target).Length)
            Assert.That(f.Text, Does.Contain("100%"))
            Assert.IsFalse(Field(f, "btnLink1").Enabled OrElse Field(f, "btnLink2").Enabled)
            File.Delete(target)
            f.Dispose()
            listener.Stop()
        End Using
    End Sub
End Class
