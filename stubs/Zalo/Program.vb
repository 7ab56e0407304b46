' Stand-in for the Zalo message gateway (the address AD_clsZaloLormenix posts to). Listens on 127.0.0.1 at the port of
' settings.ini (or Port=… as an argument) and takes POST /v1/zalo/send: checks the Basic authorization token, the JSON
' template message (oa_id, phone, template_id, template_data) against its account, appends each accepted message as
' one JSON line to the outbox file and answers as the gateway does; a refused one gets an error body and status.
Imports System.Net
Imports System.Text.Json
Imports System.Text.Json.Nodes

Public Module Program
    Private Settings As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly OutboxLock As New Object

    Public Sub Main(args As String())
        Dim file = Path.Combine(AppContext.BaseDirectory, "settings.ini")
        Dim lines As New List(Of String)
        If IO.File.Exists(file) Then lines.AddRange(IO.File.ReadAllLines(file))
        lines.AddRange(args)
        For Each line In lines
            Dim kv = line.Split("="c, 2)
            If kv.Length < 2 OrElse line.TrimStart().StartsWith(";") Then Continue For
            Settings(kv(0).Trim()) = kv(1).Trim()
        Next
        Dim listener As New HttpListener()
        listener.Prefixes.Add($"http://127.0.0.1:{Settings("Port")}/")
        listener.Start()
        Console.WriteLine($"Zalo gateway stand-in on http://127.0.0.1:{Settings("Port")}/ -> {Path.GetFullPath(Settings("Outbox"))}")
        Do
            Dim ctx = listener.GetContext()
            Threading.ThreadPool.QueueUserWorkItem(Sub() Serve(ctx))
        Loop
    End Sub

    Private Sub Serve(ctx As HttpListenerContext)
        Dim status = 200
        Dim answer As String
        Try
            answer = Handle(ctx.Request, status)
        Catch ex As Exception
            status = 400
            answer = ErrorBody(-1, "Bad request: " & ex.Message)
        End Try
        Dim body = Encoding.UTF8.GetBytes(answer)
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = "application/json; charset=utf-8"
        ctx.Response.ContentLength64 = body.Length
        ctx.Response.OutputStream.Write(body, 0, body.Length)
        ctx.Response.Close()
    End Sub

    Private Function Handle(req As HttpListenerRequest, ByRef status As Integer) As String
        If req.HttpMethod <> "POST" OrElse req.Url.AbsolutePath <> "/v1/zalo/send" Then
            status = 404
            Return ErrorBody(404, $"No such API: {req.HttpMethod} {req.Url.AbsolutePath}")
        End If
        If req.Headers("Authorization") <> "Basic " & Settings("Token") Then
            status = 401
            Return ErrorBody(401, "Invalid access token")
        End If
        Dim text As String
        Using r As New StreamReader(req.InputStream, Encoding.UTF8)
            text = r.ReadToEnd()
        End Using
        Dim msg = JsonNode.Parse(text).AsObject()
        Dim field = Function(name As String) If(msg(name)?.ToString(), "")
        If field("oa_id") <> Settings("OA") Then
            status = 400
            Return ErrorBody(-201, $"Unknown official account: {field("oa_id")}")
        End If
        If Not Settings("Templates").Split(","c).Select(Function(t) t.Trim()).Contains(field("template_id")) Then
            status = 400
            Return ErrorBody(-124, $"Template {field("template_id")} does not exist or is not approved")
        End If
        If field("phone") = "" OrElse Not field("phone").All(Function(c) Char.IsDigit(c)) Then
            status = 400
            Return ErrorBody(-108, $"Invalid phone number: {field("phone")}")
        End If
        If TypeOf msg("template_data") IsNot JsonObject Then
            status = 400
            Return ErrorBody(-100, "template_data is missing")
        End If
        Dim id = Guid.NewGuid().ToString("N")
        Dim line As New JsonObject From {{"msg_id", id}, {"received", DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss.fff")}, {"message", msg.DeepClone()}}
        SyncLock OutboxLock
            IO.File.AppendAllText(Settings("Outbox"), line.ToJsonString(New JsonSerializerOptions With {.Encoder = Encodings.Web.JavaScriptEncoder.UnsafeRelaxedJsonEscaping}) & Environment.NewLine)
        End SyncLock
        Return New JsonObject From {{"error", 0}, {"status", "success"}, {"message", "Success"}, {"data", New JsonObject From {{"msg_id", id}}}}.ToJsonString()
    End Function

    Private Function ErrorBody(code As Integer, message As String) As String
        Return New JsonObject From {{"error", code}, {"status", "error"}, {"message", message}}.ToJsonString()
    End Function
End Module
