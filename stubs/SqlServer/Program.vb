' Stand-in for SQL Server: entry point. Reads settings.ini (Port, MariaDb), listens on 127.0.0.1 and serves each
' System.Data.SqlClient connection on its own thread (TdsSession), handing the requests on to MariaDB.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Module Program
    Public DbHost As String = "127.0.0.1"
    Public DbPort As Integer = 3307

    Public Sub Main(args As String())
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
        Dim port = 14330
        Dim file = Path.Combine(AppContext.BaseDirectory, "settings.ini")
        If args.Length > 0 Then file = args(0)
        If IO.File.Exists(file) Then
            For Each line In IO.File.ReadAllLines(file)
                Dim kv = line.Split("="c, 2)
                If kv.Length < 2 OrElse line.TrimStart().StartsWith(";") Then Continue For
                Select Case kv(0).Trim().ToLowerInvariant()
                    Case "port" : port = Integer.Parse(kv(1).Trim())
                    Case "mariadb"
                        Dim hp = kv(1).Trim().Split(":"c)
                        DbHost = hp(0)
                        If hp.Length > 1 Then DbPort = Integer.Parse(hp(1))
                End Select
            Next
        End If
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SQL Server stand-in on 127.0.0.1:" & port & " -> MariaDB " & DbHost & ":" & DbPort)
        Do
            Dim client = listener.AcceptTcpClient()
            Dim s As New TdsSession(client)
            Dim th As New Thread(AddressOf s.Run) With {.IsBackground = True}
            th.Start()
        Loop
    End Sub
End Module
