Imports System.Net
Imports System.Net.Mime
Imports System.Text.RegularExpressions
Imports AltoHttp

''' <summary>
''' Downloads an update package, shows its progress, then starts the downloaded file and exits. On
''' load it ends running processes whose name contains "normevel.pro", reads a table from
''' Normevel.Info.xml in the program folder and uses the newest row's LivePath to fill the first
''' link box. Each download button first finds the target file name with a HEAD request on the UI
''' thread, then starts a background thread that runs either an AltoHttp downloader or a WebClient.
''' Both report through UpdateStatus and finish in ExtractRar. LinkFrom and FileName are shared
''' state that must be set before the worker thread starts, because the worker reads them.
''' </summary>
Public Class Live

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Takes no parameters, so UpdateStatus wraps a lambda that captures per and calls itself again
    ''' on the UI thread.
    ''' </summary>
    Public Delegate Sub CallProcBack()
    Private Property Jx_Xml As XmlData
    Private Property XmlFile As String
    Private Property LinkFrom As String
    Private Property ListData As DataTable
#Region "DEV"
    Private Property FileName As String
    Private Property WebLink As String
    Private Property FileRar As String
    Private Property DefaultLink1 As String
    Private Property DefaultLink2 As String

    Public Sub ListLoad()
        Jx_Xml = New XmlData
        XmlFile = String.Format("{0}\{1}", My.Application.Info.DirectoryPath, "Normevel.Info.xml")
        ListData = New DataTable
        ListData = Jx_Xml.Table1XmlSchema(XmlFile)
    End Sub

    ''' <summary>
    ''' Matches on a lower-cased substring, so every process whose name contains the text is killed.
    ''' One failure, such as access denied, ends the loop at that process and shows its message.
    ''' </summary>
    Private Sub KillDevErp()
        Try
            For Each PI As Process In Process.GetProcesses
                If PI.ProcessName.ToLower.Contains("normevel.pro") Then
                    PI.Kill()
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ExtractRar()
        System.Threading.Thread.Sleep(500)
        Dim ezip As New Process
        ezip.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        ' EndsWith here is case-sensitive, so a name ending in ".EXE" falls to the final branch
        ' and the program only exits. A .rar file is handled by UnRar.Bat in the startup folder,
        ' which is started with no file name argument.
        If FileName.EndsWith(".exe") Then
            ezip.StartInfo.FileName = FileName
        ElseIf FileName.EndsWith(".rar") Then
            ezip.StartInfo.FileName = String.Format("{0}\UnRar.Bat", Application.StartupPath)
        Else
            Application.Exit()
            Return
        End If
        Try
            ezip.Start()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Reached whether or not Start succeeded, so every download that ends here closes the
        ' updater.
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Sends a HEAD request that follows redirects, with a 15-second timeout. The name comes from
    ''' filename* first, then a plain filename, then the last segment of the final URI path, and is
    ''' placed under the startup folder. For example, filename*=UTF-8''Normevel%20Pro.rar gives
    ''' StartupPath\Normevel Pro.rar. Network errors propagate to the calling button handler.
    ''' </summary>
    Private Function GetRemoteFileName(ByVal url As String) As String
        Dim result As String = ""

        Dim request As HttpWebRequest = WebRequest.Create(url)
        request.Method = "HEAD"
        request.AllowAutoRedirect = True
        request.Timeout = 15000

        Using response As HttpWebResponse = request.GetResponse()
            ' Th? Content-Disposition
            Dim disp As String = response.Headers("Content-Disposition")
            Dim fromHeader As Boolean = False
            If Not String.IsNullOrWhiteSpace(disp) Then
                ' ?u tiên l?y từ filename* (RFC 5987)
                Dim m As Match = Regex.Match(disp, "filename\*\s*=\s*(?:UTF-8'')?([^;]+)", RegexOptions.IgnoreCase)
                If m.Success Then
                    ' The capture runs up to the next ';' and may include quotes, which are
                    ' trimmed before unescaping.
                    Dim fnRaw = m.Groups(1).Value.Trim().Trim(""""c)
                    ' GetFileName keeps only the last segment, so any directory part in the header
                    ' is dropped.
                    result = IO.Path.GetFileName(Uri.UnescapeDataString(fnRaw))
                    fromHeader = True
                Else
                    ' L? fallback v? ContentDisposition n?u có th? parse filename
                    Dim cd As New ContentDisposition(disp)
                    ' The ContentDisposition constructor above throws on a header it cannot parse,
                    ' and that exception leaves this function. FileName is empty when the header
                    ' has no filename parameter.
                    If Not String.IsNullOrWhiteSpace(cd.FileName) Then
                        result = IO.Path.GetFileName(cd.FileName.Trim(""""c))
                        fromHeader = True
                    End If
                End If
            End If

            ' N?u v?n chua có, l?y t? URL cu?i cùng (sau redirect)
            If Not fromHeader Then
                ' AbsolutePath excludes the query, so a path ending in /download?hash=... yields
                ' "download" with no extension, and ExtractRar would then just exit.
                result = IO.Path.GetFileName(response.ResponseUri.AbsolutePath)
            End If
        End Using
        ' An empty name is left unprefixed, so FileName stays empty.
        If Not result.Equals("") Then
            result = String.Format("{0}\{1}", Application.StartupPath, result)
        End If
        Return result
    End Function

    Private Sub UpdateStatus(per As Integer)
        If Me.InvokeRequired Then
            Dim CallBack As CallProcBack = Sub() UpdateStatus(per)
            Me.Invoke(CallBack, New Object() {})
        Else
            ProgressBar1.Value = per
            Me.Text = String.Format("Downloaded {0}%", per)
        End If
    End Sub

#Region "WebClient"
    ''' <summary>
    ''' Runs on the UI thread. DoEvents pumps pending messages before the blocking HEAD request, and
    ''' FileName is assigned before the worker thread that reads it starts.
    ''' </summary>
    Private Sub WebcDownLoad(link As String)
        If link.Equals("") Then Return
        Application.DoEvents()
        LinkFrom = link
        FileName = GetRemoteFileName(LinkFrom)

        Dim thdTemp As Threading.Thread
        ' AddressOf here binds to the parameterless overload, which runs on the new thread.
        thdTemp = New Threading.Thread(AddressOf WebcDownLoad)
        thdTemp.Start()
    End Sub
    Private Sub WebcDownLoad()
        Try
            Dim Webc As New WebClient
            AddHandler Webc.DownloadProgressChanged, AddressOf OnDownloadProgressChangedEventHandler
            AddHandler Webc.DownloadFileCompleted, AddressOf OnDownloadCompleted
            ' These ServicePointManager settings are process-wide and apply to requests made after
            ' this point. The callback accepts a certificate only when there are no policy errors.
            ServicePointManager.Expect100Continue = True
            ServicePointManager.SecurityProtocol = 3072 Or 768 Or 192 Or SecurityProtocolType.Tls13
            ServicePointManager.ServerCertificateValidationCallback = New Net.Security.RemoteCertificateValidationCallback(Function(sender, certificate, chain, sslPolicyErrors) sslPolicyErrors = Net.Security.SslPolicyErrors.None)
            ' DownloadFileAsync returns at once, so this thread ends, and progress and completion
            ' arrive through the handlers.
            Webc.DownloadFileAsync(New Uri(LinkFrom), FileName)
        Catch ex As Exception
            MsgBox(ex.Message)
            Application.Exit()
        End Try
    End Sub

    Private Sub OnDownloadProgressChangedEventHandler(sender As Object, e As DownloadProgressChangedEventArgs)
        UpdateStatus(e.ProgressPercentage)
    End Sub

    ''' <summary>
    ''' A failed download shows its error and exits without starting any file.
    ''' </summary>
    Private Sub OnDownloadCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs)
        ' Complete
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message)
            Application.Exit()
            Return
        End If
        ExtractRar()
    End Sub
#End Region

#Region "Alto"
    Private Sub AltoDownload(link As String)
        If link.Equals("") Then Return
        Application.DoEvents()
        LinkFrom = link
        FileName = GetRemoteFileName(LinkFrom)

        Dim thdTemp As Threading.Thread
        thdTemp = New Threading.Thread(AddressOf AltoDownload)
        thdTemp.Start()
    End Sub
    Private Sub AltoDownload()
        Try
            Dim Acc As New AltoHttp.HttpDownloader(LinkFrom, FileName)
            AddHandler Acc.ProgressChanged, AddressOf AltoProgress
            AddHandler Acc.DownloadCompleted, AddressOf AltoComplete
            ServicePointManager.Expect100Continue = True
            ServicePointManager.SecurityProtocol = 3072 Or 768 Or 192 Or SecurityProtocolType.Tls13
            ServicePointManager.ServerCertificateValidationCallback = New Net.Security.RemoteCertificateValidationCallback(Function(sender, certificate, chain, sslPolicyErrors) sslPolicyErrors = Net.Security.SslPolicyErrors.None)
            Acc.Start()
        Catch ex As Exception
            MsgBox(ex.Message)
            Application.Exit()

        End Try

    End Sub
    Private Sub AltoProgress(sender As Object, e As AltoHttp.ProgressChangedEventArgs)
        UpdateStatus(CInt(e.Progress))
    End Sub
    ''' <summary>
    ''' Starts the downloaded file as soon as the completion event fires; the arguments are not
    ''' inspected.
    ''' </summary>
    Private Sub AltoComplete(sender As Object, e As EventArgs)
        ExtractRar()
    End Sub
#End Region

#End Region
    ''' <summary>
    ''' Order matters: defaults are set before ListLoad, so DefaultLinkGet has values when the table
    ''' is Nothing or empty.
    ''' </summary>
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KillDevErp()
        FileName = ""
        WebLink = "https://live.updates.example:86/public/api/resources/download?hash="
        FileRar = "zQxLldWmF3fQftRnQWghCA"
        DefaultLink1 = String.Format("{0}{1}", WebLink, FileRar)
        DefaultLink2 = "http://live.updates.example/WMS/Normevel.rar"
        txtPath2.Text = DefaultLink2
        ListLoad()
        If ListData Is Nothing Then
            DefaultLinkGet()
        Else
            If ListData.Rows.Count > 0 Then
                ' Field(Of Date) throws if any CreatedDate is DBNull. The rows are sorted newest
                ' first and only the first is used.
                Dim LastDate = From row1 In ListData Order By row1.Field(Of Date)("CreatedDate") Descending Select row1
                Dim Data = LastDate.First
                ' An empty LivePath keeps the default link. A value containing "http" is used as
                ' the full link. Anything else is treated as a hash and appended to WebLink, so
                ' "abc" gives WebLink followed by "abc".
                If Data.Item("LivePath").Equals("") Then
                    txtPath1.Text = DefaultLink1
                Else
                    If Data.Item("LivePath").Contains("http") Then
                        txtPath1.Text = Data.Item("LivePath")
                        DefaultLink1 = Data.Item("LivePath")
                        ' WebLink becomes the text up to and including the first '=', so
                        ' "...?hash=123" gives "...?hash=". btnUpdate later builds its link from
                        ' this value.
                        If txtPath1.Text.Contains("=") Then WebLink = txtPath1.Text.Substring(0, txtPath1.Text.IndexOf("=") + 1)
                    ElseIf Not Data.Item("LivePath").Contains("http") Then
                        txtPath1.Text = String.Format("{0}{1}", WebLink, Data.Item("LivePath"))
                    End If
                End If
            Else
                DefaultLinkGet()
            End If
        End If
    End Sub

    Private Sub Me_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only a close started by the user is cancelled. Application.Exit and Dispose still end
        ' the form.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
        End If

    End Sub
    Private Sub DefaultLinkGet()
        txtPath1.Text = DefaultLink1
        txtPath2.Text = DefaultLink2

    End Sub

    Private Sub btnLink_Click(sender As Object, e As EventArgs) Handles btnLink.Click
        KillDevErp()
        DefaultLinkGet()
    End Sub

    Private Sub btnLink1_Click(sender As Object, e As EventArgs) Handles btnLink1.Click
        KillDevErp()
        Try
            AltoDownload(txtPath1.Text)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return
        End Try
        ' The buttons are disabled only when starting did not throw. Errors on the worker thread
        ' surface as message boxes, not in this Try.
        btnUpdate.Enabled = False
        btnLink1.Enabled = False
        btnLink2.Enabled = False
        btnCancel.Enabled = False
    End Sub
    Private Sub btnLink2_Click(sender As Object, e As EventArgs) Handles btnLink2.Click
        KillDevErp()
        Try
            WebcDownLoad(txtPath2.Text)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return
        End Try
        btnUpdate.Enabled = False
        btnLink1.Enabled = False
        btnLink2.Enabled = False
        btnCancel.Enabled = False
    End Sub
    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        KillDevErp()
        ' Appends a fixed hash to WebLink, which Me_Load may have replaced from the table.
        Dim _link As String = String.Format("{0}ln6R84HJQOeLu8JyEwr_9A", WebLink)
        Try
            AltoDownload(_link)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return
        End Try
        btnUpdate.Enabled = False
        btnLink1.Enabled = False
        btnLink2.Enabled = False
        btnCancel.Enabled = False

    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Disposes the form directly rather than calling Close.
        Me.Dispose()
    End Sub

End Class
