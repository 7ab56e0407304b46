' Stand-in for AltoHttp's HttpDownloader (the library is not served by any registry here).
' Only what Normevel.Live calls: New(url, file), Start, ProgressChanged (Progress in percent) and
' DownloadCompleted; it does a real HTTP download of the url into the file on a worker thread.
Imports System.IO
Imports System.Net
Imports System.Threading

Public Class ProgressChangedEventArgs
    Inherits EventArgs
    Public Property Progress As Double
End Class

Public Class HttpDownloader
    Private ReadOnly Url As String
    Private ReadOnly FilePath As String

    Public Event ProgressChanged(sender As Object, e As ProgressChangedEventArgs)
    Public Event DownloadCompleted(sender As Object, e As EventArgs)

    Public Sub New(url As String, file As String)
        Me.Url = url
        Me.FilePath = file
    End Sub

    Public Sub Start()
        Dim worker As New Thread(AddressOf Download) With {.IsBackground = True}
        worker.Start()
    End Sub

    Private Sub Download()
        Dim request As HttpWebRequest = CType(WebRequest.Create(Url), HttpWebRequest)
        Using response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
            Dim total As Long = response.ContentLength
            Dim done As Long = 0
            Dim buffer(65535) As Byte
            Using source As Stream = response.GetResponseStream(), target As FileStream = File.Create(FilePath)
                Do
                    Dim n As Integer = source.Read(buffer, 0, buffer.Length)
                    If n <= 0 Then Exit Do
                    target.Write(buffer, 0, n)
                    done += n
                    If total > 0 Then RaiseEvent ProgressChanged(Me, New ProgressChangedEventArgs With {.Progress = done * 100.0 / total})
                Loop
            End Using
        End Using
        RaiseEvent ProgressChanged(Me, New ProgressChangedEventArgs With {.Progress = 100})
        RaiseEvent DownloadCompleted(Me, EventArgs.Empty)
    End Sub
End Class
