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

    Private Sub WriteProfiles(ParamArray rows As Object()())
        Dim dt As New DataTable("ConnectList")
        dt.Columns.Add("CustomerID")
        dt.Columns.Add("LivePath")
        dt.Columns.Add("CreatedDate", GetType(Date))
        For Each r In rows
            dt.Rows.Add(r)
        Next
        Dim ds As New DataSet("Connection")
        ds.Tables.Add(dt)
        dt.WriteXml(InfoFile, XmlWriteMode.WriteSchema)
    End Sub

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
        WriteProfiles({"OLD", "http://127.0.0.1:1/old", #1/1/2020#}, {"NEW", "abc123", #1/1/2025#})
        Dim f = OpenLive()
        Dim web = Field(f, "txtPath1").Text
        Assert.That(web, Does.EndWith("=abc123"))
        Field(f, "txtPath1").Text = "x"
        CType(Field(f, "btnLink"), Button).PerformClick()
        Assert.That(Field(f, "txtPath1").Text, Does.Not.EndWith("abc123").And.Not.EqualTo("x"))
        f.Dispose()

        WriteProfiles({"NEW", "http://127.0.0.1:1/whole?hash=1", #1/1/2025#})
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

        WriteProfiles({"NEW", "", #1/1/2025#})
        f = OpenLive()
        Assert.AreEqual(defaults, {Field(f, "txtPath1").Text, Field(f, "txtPath2").Text})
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
            WriteProfiles({"DEMO", "", Date.Now})
            Dim f = OpenLive()
            Field(f, box).Text = $"http://127.0.0.1:{port}/NormevelUpdate.zip"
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
