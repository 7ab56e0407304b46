' Stand-in for SQL Server: one client connection. Speaks TDS 7.4 (PRELOGIN, LOGIN7, SQL batch, RPC, sp_executesql,
' transaction manager, bulk load, attention) to System.Data.SqlClient and hands each request on to MariaDB
' through MySqlConnector. Replaces the SQL Server that the program's connection string names.
Imports System.Collections.Concurrent
Imports System.Data
Imports System.Data.Common
Imports System.Globalization
Imports System.Net.Sockets
Imports MySqlConnector

Public Class TdsSession
    Private Class RpcParam
        Public Name As String
        Public Status As Byte
        Public Type As TdsType
        Public Value As Object
    End Class
    Private Class Formal
        Public Name As String
        Public Mode As String
    End Class

    ''' <summary>Parameter lists of the procedures, per database and lower-case name (Nothing = no such procedure).</summary>
    Private Shared ReadOnly ProcCache As New ConcurrentDictionary(Of String, List(Of Formal))
    Private Shared NextSpid As Integer = 50

    Private ReadOnly Client As TcpClient
    Private ReadOnly Net As NetworkStream
    Private ReadOnly Spid As Integer
    Private PacketSize As Integer = 4096
    Private Conn As MySqlConnection
    Private Tx As MySqlTransaction
    Private TxId As Long
    Private LoginDb As String = ""
    ' SqlBulkCopy: target table and column list of the last INSERT BULK
    Private BulkTable As String
    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    Public Sub New(c As TcpClient)
        Client = c
        Client.NoDelay = True
        Net = c.GetStream()
        Spid = Threading.Interlocked.Increment(NextSpid)
    End Sub

    Public Sub Run()
        Try
            Do
                Dim status As Integer
                Dim type As Integer
                Dim payload = ReadMessage(type, status)
                If payload Is Nothing Then Exit Do
                Dim w As New TdsWriter()
                If type = &H12 Then
                    PreLogin(w)
                ElseIf type = &H10 Then
                    If Not Login(payload, w) Then Send(w) : Exit Do
                ElseIf type = 6 Then
                    w.Done(&HFD, &H20, 0, 0)
                Else
                    If (status And &H18) <> 0 Then ResetSession((status And &H10) = 0, w)
                    Handle(type, payload, w)
                End If
                Send(w)
            Loop
        Catch ex As IOException
        Catch ex As Exception
            Console.Error.WriteLine("session " & Spid & ": " & ex.ToString())
        Finally
            Try
                If Conn IsNot Nothing Then Conn.Dispose()
            Catch
            End Try
            Client.Close()
        End Try
    End Sub

    ' ---------------- packets ----------------
    Private Function ReadExact(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Dim got = 0
        While got < n
            Dim k = Net.Read(b, got, n - got)
            If k <= 0 Then Return Nothing
            got += k
        End While
        Return b
    End Function

    ''' <summary>Reads one message (all packets up to EOM); Nothing when the client has gone.</summary>
    Private Function ReadMessage(ByRef type As Integer, ByRef status As Integer) As Byte()
        Dim ms As New MemoryStream()
        Dim first = True
        Do
            Dim h = ReadExact(8)
            If h Is Nothing Then Return Nothing
            Dim len = (CInt(h(2)) << 8) Or h(3)
            Dim body = ReadExact(len - 8)
            If body Is Nothing Then Return Nothing
            If first Then type = h(0) : status = h(1) : first = False
            ms.Write(body, 0, body.Length)
            If (h(1) And 1) <> 0 Then Return ms.ToArray()
        Loop
    End Function

    Private Sub Send(w As TdsWriter)
        Dim data = w.Ms.ToArray()
        Dim max = PacketSize - 8
        Dim off = 0
        Dim id = 1
        Do
            Dim n = Math.Min(max, data.Length - off)
            Dim last = off + n >= data.Length
            Dim p(n + 7) As Byte
            p(0) = 4 : p(1) = If(last, CByte(1), CByte(0))
            p(2) = CByte((n + 8) >> 8) : p(3) = CByte((n + 8) And &HFF)
            p(4) = CByte((Spid >> 8) And &HFF) : p(5) = CByte(Spid And &HFF)
            p(6) = CByte(id And &HFF) : p(7) = 0
            Array.Copy(data, off, p, 8, n)
            Net.Write(p, 0, p.Length)
            off += n : id += 1
            If last Then Exit Do
        Loop
    End Sub

    ' ---------------- login ----------------
    Private Sub PreLogin(w As TdsWriter)
        ' VERSION, ENCRYPTION = NOT_SUP, INSTOPT, THREADID (empty), MARS
        Dim data As Byte() = {16, 0, 3, &HE8, 0, 0, 2, 0, 0}
        Dim opts = {(0, 6), (1, 1), (2, 1), (3, 0), (4, 1)}
        Dim off = opts.Length * 5 + 1
        For Each o In opts
            w.U8(o.Item1) : w.U8(off >> 8) : w.U8(off And &HFF) : w.U8(0) : w.U8(o.Item2)
            off += o.Item2
        Next
        w.U8(&HFF)
        w.Raw(data)
    End Sub

    Private Function Login(p As Byte(), w As TdsWriter) As Boolean
        Dim str = Function(at As Integer) As String
                      Dim o = BitConverter.ToUInt16(p, at), n = BitConverter.ToUInt16(p, at + 2)
                      Return Encoding.Unicode.GetString(p, o, n * 2)
                  End Function
        PacketSize = Math.Max(512, Math.Min(32767, BitConverter.ToInt32(p, 8)))
        Dim user = str(40)
        Dim pwBytes = Encoding.Unicode.GetBytes(str(44))
        For i = 0 To pwBytes.Length - 1
            Dim b = pwBytes(i) Xor &HA5
            pwBytes(i) = CByte(((b << 4) And &HF0) Or (b >> 4))
        Next
        Dim pw = Encoding.Unicode.GetString(pwBytes)
        LoginDb = str(68)
        Try
            Dim cs As New MySqlConnectionStringBuilder With {
                .Server = Program.DbHost, .Port = CUInt(Program.DbPort), .UserID = user, .Password = pw,
                .Database = LoginDb.ToLowerInvariant(), .AllowUserVariables = True, .GuidFormat = MySqlGuidFormat.None,
                .ConvertZeroDateTime = True, .SslMode = MySqlSslMode.None, .CharacterSet = "utf8mb4",
                .DefaultCommandTimeout = 600, .AllowPublicKeyRetrieval = True}
            Conn = New MySqlConnection(cs.ConnectionString)
            Conn.Open()
        Catch ex As MySqlException
            Dim n = If(ex.Number = 1049, 4060, 18456)
            Dim msg = If(n = 4060, "Cannot open database """ & LoginDb & """ requested by the login. The login failed.", "Login failed for user '" & user & "'.")
            w.ErrorToken(n, 14, msg, "")
            w.Done(&HFD, 2, 0, 0)
            Return False
        End Try
        w.EnvChange(1, LoginDb, "master")
        w.EnvChangeBytes(7, TdsWriter.Coll, Nothing)
        w.EnvChange(2, "us_english", "")
        w.EnvChange(4, PacketSize.ToString(Inv), "4096")
        w.Token(&HAD, Sub(t)
                          t.U8(1) : t.Raw({&H74, 0, 0, 4})
                          t.BVarChar("Microsoft SQL Server") : t.Raw({16, 0, 3, &HE8})
                      End Sub)
        w.Done(&HFD, 0, 0, 0)
        Return True
    End Function

    ''' <summary>RESETCONNECTION on a pooled re-open: roll back, reset the MariaDB session, back to the login database.</summary>
    Private Sub ResetSession(rollback As Boolean, w As TdsWriter)
        Try
            If rollback AndAlso Tx IsNot Nothing Then Tx.Rollback()
        Catch
        End Try
        If rollback Then Tx = Nothing
        Try
            If Tx Is Nothing AndAlso Conn.State = ConnectionState.Open Then
                Conn.ResetConnectionAsync().GetAwaiter().GetResult()
                If Not String.Equals(Conn.Database, LoginDb, StringComparison.OrdinalIgnoreCase) Then Conn.ChangeDatabase(LoginDb.ToLowerInvariant())
            End If
        Catch ex As Exception
            Console.Error.WriteLine("reset: " & ex.Message)
        End Try
        w.EnvChangeBytes(18, Nothing, Nothing)
    End Sub

    ' ---------------- requests ----------------
    Private Sub Handle(type As Integer, p As Byte(), w As TdsWriter)
        Dim start = 0
        If type = 1 OrElse type = 3 OrElse type = &HE Then start = BitConverter.ToInt32(p, 0) ' ALL_HEADERS
        Try
            If Conn.State <> ConnectionState.Open Then Conn.Close() : Conn.Open() : Tx = Nothing
        Catch ex As Exception
            w.ErrorToken(10054, 20, "The MariaDB connection was lost: " & ex.Message, "")
            w.Done(&HFD, 2, 0, 0)
            Return
        End Try
        Try
            Dispatch(type, p, start, w)
        Catch ex As Exception
            ErrorOut(ex, w, "")
            w.Done(&HFD, 2, 0, 0)
        End Try
    End Sub

    Private Sub Dispatch(type As Integer, p As Byte(), start As Integer, w As TdsWriter)
        Select Case type
            Case 1 : Batch(Encoding.Unicode.GetString(p, start, p.Length - start), w)
            Case 3 : Rpc(New TdsReader(p, start), w)
            Case &HE : TransMgr(New TdsReader(p, start), w)
            Case 7 : BulkLoad(New TdsReader(p), w)
            Case Else
                w.ErrorToken(50000, 16, "Request type " & type & " is not supported by the stand-in.", "")
                w.Done(&HFD, 2, 0, 0)
        End Select
    End Sub

    Private Function NewCommand(sql As String) As MySqlCommand
        Return New MySqlCommand(sql, Conn, Tx)
    End Function

    Private Sub Batch(sql As String, w As TdsWriter)
        Try
            If sql.IndexOf("SET FMTONLY ON", StringComparison.OrdinalIgnoreCase) >= 0 Then BulkMeta(sql, w) : Return
            If sql.TrimStart().StartsWith("insert bulk", StringComparison.OrdinalIgnoreCase) Then BulkStart(sql, w) : Return
            Dim text = SqlRewrite.Rewrite(sql)
            If SqlRewrite.TouchesRoutines(text) Then ProcCache.Clear()
            Dim ra = RunReader(NewCommand(text), w, &HFD)
            If ra >= 0 Then w.Done(&HFD, &H10, &HC5, ra) Else w.Done(&HFD, 0, 0, 0)
        Catch ex As Exception
            ErrorOut(ex, w, "")
            w.Done(&HFD, 2, 0, 0)
        End Try
    End Sub

    ''' <summary>Streams every result set of cmd as COLMETADATA/ROW/DONE(IN_PROC); returns the affected rows (-1 = none).</summary>
    Private Function RunReader(cmd As MySqlCommand, w As TdsWriter, doneTok As Byte) As Integer
        Using cmd
            Using r = cmd.ExecuteReader()
                Do
                    If r.FieldCount > 0 Then
                        Dim schema = r.GetColumnSchema()
                        Dim cols(r.FieldCount - 1) As TdsType
                        w.U8(&H81) : w.U16(cols.Length)
                        For i = 0 To cols.Length - 1
                            cols(i) = ColType(schema(i))
                            w.I32(0) : w.U16(&H9) : w.TypeInfo(cols(i)) : w.BVarChar(schema(i).ColumnName)
                        Next
                        Dim n = 0L
                        Dim vals(cols.Length - 1) As Object
                        While r.Read()
                            For i = 0 To cols.Length - 1
                                vals(i) = If(r.IsDBNull(i), Nothing, r.GetValue(i))
                            Next
                            w.U8(&HD1)
                            For i = 0 To cols.Length - 1
                                w.Value(cols(i), vals(i))
                            Next
                            n += 1
                        End While
                        w.Done(doneTok, &H11, &HC1, n)
                    End If
                Loop While r.NextResult()
                Return r.RecordsAffected
            End Using
        End Using
    End Function

    ''' <summary>MariaDB column → TDS type (nullable N-types, NVARCHAR(MAX)/VARBINARY(MAX) for long data).</summary>
    Private Shared Function ColType(c As DbColumn) As TdsType
        Dim t = c.DataType
        Dim size = If(c.ColumnSize, 0)
        Dim mt = If(TypeOf c Is MySqlDbColumn, DirectCast(c, MySqlDbColumn).ProviderType, MySqlDbType.VarChar)
        If t Is GetType(Boolean) OrElse (mt = MySqlDbType.Bit AndAlso size <= 1) Then Return TdsType.Make(&H68, 1)
        If t Is GetType(Byte) Then Return TdsType.Make(&H26, 1)
        If t Is GetType(SByte) OrElse t Is GetType(Short) Then Return TdsType.Make(&H26, 2)
        If t Is GetType(UShort) OrElse t Is GetType(Integer) Then Return TdsType.Make(&H26, 4)
        If t Is GetType(UInteger) OrElse t Is GetType(Long) OrElse t Is GetType(ULong) Then Return TdsType.Make(&H26, 8)
        If t Is GetType(Single) Then Return TdsType.Make(&H6D, 4)
        If t Is GetType(Double) Then Return TdsType.Make(&H6D, 8)
        If t Is GetType(Decimal) Then
            Dim pr = Math.Min(38, Math.Max(1, If(c.NumericPrecision, 38)))
            Dim sc = Math.Min(pr, Math.Min(28, If(c.NumericScale, 0)))
            Return TdsType.Make(&H6A, 17, CByte(pr), CByte(sc))
        End If
        If t Is GetType(DateTime) OrElse t Is GetType(DateOnly) Then
            Return If(mt = MySqlDbType.Date OrElse mt = MySqlDbType.Newdate, TdsType.Make(&H28), TdsType.Make(&H6F, 8))
        End If
        If t Is GetType(TimeSpan) Then Return TdsType.Make(&H29, 0, 0, 7)
        If t Is GetType(Guid) Then Return TdsType.Make(&H24, 16)
        If t Is GetType(Byte()) Then Return TdsType.Make(&HA5, If(size > 0 AndAlso size <= 8000, size, &HFFFF))
        Return TdsType.Make(&HE7, If(size > 0 AndAlso size <= 4000, size * 2, &HFFFF))
    End Function

    ' ---------------- RPC ----------------
    Private Sub Rpc(r As TdsReader, w As TdsWriter)
        Do While Not r.AtEnd
            Dim nameLen = r.U16()
            Dim name As String
            Dim procId = 0
            If nameLen = &HFFFF Then
                procId = r.U16() : name = "sp_" & procId
            Else
                name = r.UStr(nameLen)
            End If
            r.U16() ' option flags
            Dim ps As New List(Of RpcParam)
            Dim more = False
            Do While Not r.AtEnd
                Dim b = r.Buf(r.Pos)
                If b = &HFF OrElse b = &H80 Then r.Pos += 1 : more = Not r.AtEnd : Exit Do
                Dim p As New RpcParam With {.Name = r.BVarChar(), .Status = r.U8()}
                p.Type = r.ReadTypeInfo()
                p.Value = r.ReadValue(p.Type)
                ps.Add(p)
            Loop
            Dim moreFlag = If(more, 1, 0)
            If procId = 10 OrElse String.Equals(name, "sp_executesql", StringComparison.OrdinalIgnoreCase) Then
                ExecuteSql(ps, w, moreFlag)
            Else
                ExecProc(name, ps, w, moreFlag)
            End If
        Loop
    End Sub

    Private Sub ExecuteSql(ps As List(Of RpcParam), w As TdsWriter, moreFlag As Integer)
        Try
            Dim text = SqlRewrite.Rewrite(Convert.ToString(ps(0).Value, Inv))
            If SqlRewrite.TouchesRoutines(text) Then ProcCache.Clear()
            Dim cmd = NewCommand(text)
            For Each p In ps.Skip(2)
                cmd.Parameters.AddWithValue(If(p.Name.StartsWith("@"), p.Name, "@" & p.Name), p.Value)
            Next
            Dim ra = RunReader(cmd, w, &HFF)
            If ra >= 0 Then w.Done(&HFF, &H11, &HC5, ra)
            w.U8(&H79) : w.I32(0)
            w.Done(&HFE, moreFlag, &HE0, 0)
        Catch ex As Exception
            ErrorOut(ex, w, "")
            w.Done(&HFE, 2 Or moreFlag, &HE0, 0)
        End Try
    End Sub

    Private Function Formals(proc As String) As List(Of Formal)
        Dim key = Conn.Database.ToLowerInvariant() & "." & proc.ToLowerInvariant()
        Dim f As List(Of Formal) = Nothing
        If ProcCache.TryGetValue(key, f) Then Return f
        Using cmd = NewCommand("SELECT COUNT(*) FROM information_schema.ROUTINES WHERE ROUTINE_SCHEMA=DATABASE() AND ROUTINE_NAME=@n AND ROUTINE_TYPE='PROCEDURE'")
            cmd.Parameters.AddWithValue("@n", proc)
            If Convert.ToInt64(cmd.ExecuteScalar()) = 0 Then Return Nothing
        End Using
        f = New List(Of Formal)
        Using cmd = NewCommand("SELECT PARAMETER_NAME, PARAMETER_MODE FROM information_schema.PARAMETERS WHERE SPECIFIC_SCHEMA=DATABASE() AND SPECIFIC_NAME=@n AND ROUTINE_TYPE='PROCEDURE' AND ORDINAL_POSITION>0 ORDER BY ORDINAL_POSITION")
            cmd.Parameters.AddWithValue("@n", proc)
            Using r = cmd.ExecuteReader()
                While r.Read()
                    f.Add(New Formal With {.Name = r.GetString(0), .Mode = r.GetString(1).ToUpperInvariant()})
                End While
            End Using
        End Using
        ProcCache(key) = f
        Return f
    End Function

    Private Sub ExecProc(name As String, ps As List(Of RpcParam), w As TdsWriter, moreFlag As Integer)
        Dim proc = name.Replace("[", "").Replace("]", "").Replace("`", "")
        proc = proc.Substring(proc.LastIndexOf("."c) + 1)
        Try
            Dim fs = Formals(proc)
            If fs Is Nothing Then
                w.ErrorToken(2812, 16, "Could not find stored procedure '" & name & "'.", "")
                w.Done(&HFE, 2 Or moreFlag, &HE0, 0)
                Return
            End If
            Dim cmd = NewCommand(proc)
            cmd.CommandType = CommandType.StoredProcedure
            Dim bound As New Dictionary(Of RpcParam, MySqlParameter)
            For Each f In fs
                Dim fname = f.Name
                Dim match = ps.FirstOrDefault(Function(p)
                                                  Dim n = p.Name.TrimStart("@"c)
                                                  Return String.Equals(n, fname, StringComparison.OrdinalIgnoreCase) OrElse
                                                         String.Equals("p_" & n, fname, StringComparison.OrdinalIgnoreCase)
                                              End Function)
                Dim mp As New MySqlParameter(f.Name, If(match Is Nothing, DBNull.Value, match.Value))
                mp.Direction = If(f.Mode = "INOUT", ParameterDirection.InputOutput, If(f.Mode = "OUT", ParameterDirection.Output, ParameterDirection.Input))
                cmd.Parameters.Add(mp)
                If match IsNot Nothing AndAlso Not bound.ContainsKey(match) Then bound(match) = mp
            Next
            Dim ra = RunReader(cmd, w, &HFF)
            w.U8(&H79) : w.I32(0)
            For i = 0 To ps.Count - 1
                Dim p = ps(i)
                If (p.Status And 1) = 0 Then Continue For
                Dim v As Object = DBNull.Value
                Dim mp As MySqlParameter = Nothing
                If bound.TryGetValue(p, mp) Then v = mp.Value
                Dim t = OutType(p.Type, v)
                w.U8(&HAC) : w.U16(i) : w.BVarChar(p.Name) : w.U8(1) : w.I32(0) : w.U16(&H9)
                w.TypeInfo(t) : w.Value(t, v)
            Next
            w.Done(&HFE, &H10 Or moreFlag, &HE0, Math.Max(0, ra))
        Catch ex As Exception
            ErrorOut(ex, w, proc)
            w.Done(&HFE, 2 Or moreFlag, &HE0, 0)
        End Try
    End Sub

    ''' <summary>TYPE_INFO for an output parameter: the client's own type, widened so the value fits.</summary>
    Private Shared Function OutType(t As TdsType, v As Object) As TdsType
        Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
        Select Case t.TType
            Case &H30 : Return TdsType.Make(&H26, 1)
            Case &H34 : Return TdsType.Make(&H26, 2)
            Case &H38 : Return TdsType.Make(&H26, 4)
            Case &H7F : Return TdsType.Make(&H26, 8)
            Case &H32 : Return TdsType.Make(&H68, 1)
            Case &H3B : Return TdsType.Make(&H6D, 4)
            Case &H3E : Return TdsType.Make(&H6D, 8)
            Case &H3D, &H3A : Return TdsType.Make(&H6F, 8)
            Case &H3C, &H7A : Return TdsType.Make(&H6E, 8)
            Case &H26, &H68, &H6D, &H6E, &H24, &H28, &H29, &H2A : Return t
            Case &H6F : Return TdsType.Make(&H6F, 8)
            Case &H6A, &H6C
                Dim sc = If(isNull, t.Scale, CByte((Decimal.GetBits(Convert.ToDecimal(v, Inv))(3) >> 16) And &HFF))
                Return TdsType.Make(t.TType, 17, 38, sc)
            Case &HA5, &HAD
                Dim n = If(isNull, 0, If(TypeOf v Is Byte(), DirectCast(v, Byte()).Length, 0))
                Return TdsType.Make(&HA5, If(t.MaxLen = &HFFFF OrElse n > 8000, &HFFFF, Math.Max(t.MaxLen, Math.Max(n, 1))))
            Case &HA7, &HAF
                Dim n = If(isNull, 0, Convert.ToString(v, Inv).Length)
                Return New TdsType With {.TType = &HA7, .Collation = t.Collation, .MaxLen = If(t.MaxLen = &HFFFF OrElse n > 8000, &HFFFF, Math.Max(t.MaxLen, Math.Max(n, 1)))}
            Case Else
                Dim n = If(isNull, 0, Convert.ToString(v, Inv).Length * 2)
                Return TdsType.Make(&HE7, If(t.TType = &HE7 AndAlso t.MaxLen = &HFFFF OrElse n > 8000, &HFFFF, Math.Max(If(t.TType = &HE7, t.MaxLen, 2), Math.Max(n, 2))))
        End Select
    End Function

    ''' <summary>MariaDB error → ERROR token (SIGNAL keeps numbers ≥ 50000, plain SIGNAL = 50000, others 100000+n).</summary>
    Private Sub ErrorOut(ex As Exception, w As TdsWriter, proc As String)
        Dim n = 50000
        Dim msg = ex.Message
        Dim my = TryCast(ex, MySqlException)
        If my IsNot Nothing Then
            Select Case my.Number
                Case Is >= 50000 : n = my.Number
                Case 1644 : n = 50000
                Case 1305 : n = 2812
                Case 1146 : n = 208
                Case 1062 : n = 2627
                Case 0 : n = 50000
                Case Else : n = 100000 + my.Number
            End Select
        End If
        Console.Error.WriteLine("session " & Spid & " error " & n & ": " & msg)
        w.ErrorToken(n, 16, msg, proc)
    End Sub

    ' ---------------- transactions ----------------
    Private Sub TransMgr(r As TdsReader, w As TdsWriter)
        Dim req = r.U16()
        Try
            Select Case req
                Case 5
                    Dim iso = r.U8()
                    BeginTx(iso, w)
                Case 7, 8
                    r.BVarChar()
                    Dim flags = If(r.AtEnd, 0, r.U8())
                    Dim old = BitConverter.GetBytes(TxId)
                    If Tx IsNot Nothing Then
                        If req = 7 Then Tx.Commit() Else Tx.Rollback()
                        Tx.Dispose()
                    End If
                    Tx = Nothing
                    w.EnvChangeBytes(If(req = 7, 9, 10), Nothing, old)
                    If (flags And 1) <> 0 Then BeginTx(2, w)
                Case 9
                    ' save point: not needed by the program, accepted as is
                Case Else
                    w.ErrorToken(50000, 16, "Distributed transactions are not supported by the stand-in.", "")
                    w.Done(&HFD, 2, 0, 0)
                    Return
            End Select
            w.Done(&HFD, 0, 0, 0)
        Catch ex As Exception
            ErrorOut(ex, w, "")
            w.Done(&HFD, 2, 0, 0)
        End Try
    End Sub

    Private Sub BeginTx(iso As Integer, w As TdsWriter)
        If Tx IsNot Nothing Then Tx.Rollback() : Tx.Dispose()
        Dim lvl = If(iso = 1, IsolationLevel.ReadUncommitted, If(iso = 3, IsolationLevel.RepeatableRead, If(iso = 4, IsolationLevel.Serializable, IsolationLevel.ReadCommitted)))
        Tx = Conn.BeginTransaction(lvl)
        TxId += 1
        w.EnvChangeBytes(8, BitConverter.GetBytes(TxId), Nothing)
    End Sub

    ' ---------------- SqlBulkCopy ----------------
    ''' <summary>SqlBulkCopy's first batch: @@trancount; the target's columns (no rows); sp_tablecollations_100.</summary>
    Private Sub BulkMeta(sql As String, w As TdsWriter)
        Dim m = System.Text.RegularExpressions.Regex.Match(sql, "select \* from (.+?) SET FMTONLY OFF", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        Dim table = SqlRewrite.Rewrite(m.Groups(1).Value.Trim())
        Dim intT = TdsType.Make(&H26, 4)
        w.U8(&H81) : w.U16(1) : w.I32(0) : w.U16(9) : w.TypeInfo(intT) : w.BVarChar("")
        w.U8(&HD1) : w.Value(intT, If(Tx Is Nothing, 0, 1))
        w.Done(&HFD, &H11, &HC1, 1)
        Dim names As New List(Of String)
        Using cmd = NewCommand("SELECT * FROM " & table & " LIMIT 0")
            Using r = cmd.ExecuteReader()
                Dim schema = r.GetColumnSchema()
                w.U8(&H81) : w.U16(schema.Count)
                For Each c In schema
                    w.I32(0) : w.U16(9) : w.TypeInfo(ColType(c)) : w.BVarChar(c.ColumnName)
                    names.Add(c.ColumnName)
                Next
            End Using
        End Using
        w.Done(&HFD, &H11, &HC1, 0)
        ' sp_tablecollations_100: colid, name, tds_collation_100, collation_100 (collations NULL)
        Dim nv = TdsType.Make(&HE7, 256)
        Dim bin = TdsType.Make(&HA5, 5)
        Dim ct = {intT, nv, bin, nv}
        Dim cn = {"colid", "name", "tds_collation_100", "collation_100"}
        w.U8(&H81) : w.U16(ct.Length)
        For i = 0 To ct.Length - 1
            w.I32(0) : w.U16(9) : w.TypeInfo(ct(i)) : w.BVarChar(cn(i))
        Next
        For i = 0 To names.Count - 1
            w.U8(&HD1) : w.Value(intT, i + 1) : w.Value(nv, names(i)) : w.Value(bin, Nothing) : w.Value(nv, Nothing)
        Next
        w.Done(&HFF, &H11, &HC1, names.Count)
        w.Done(&HFD, 0, 0, 0)
    End Sub

    Private Sub BulkStart(sql As String, w As TdsWriter)
        Dim m = System.Text.RegularExpressions.Regex.Match(sql, "^\s*insert bulk\s+(.+?)\s*\(", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        BulkTable = SqlRewrite.Rewrite(m.Groups(1).Value)
        w.Done(&HFD, 0, 0, 0)
    End Sub

    ''' <summary>BULKLOADBCP (0x07): COLMETADATA + ROW* + DONE → multi-row INSERTs.</summary>
    Private Sub BulkLoad(r As TdsReader, w As TdsWriter)
        Dim total = 0L
        Try
            If r.U8() <> &H81 Then Throw New InvalidDataException("bulk load without COLMETADATA")
            Dim n = r.U16()
            Dim types(n - 1) As TdsType, names(n - 1) As String
            For i = 0 To n - 1
                r.I32() : r.U16()
                types(i) = r.ReadTypeInfo()
                If types(i).TType = &H23 OrElse types(i).TType = &H63 OrElse types(i).TType = &H22 Then r.UStr(r.U16())
                names(i) = r.BVarChar()
            Next
            Dim colList = String.Join(", ", names.Select(Function(x) "`" & x.Replace("`", "``") & "`"))
            Dim rows As New List(Of Object())
            Dim flush = Sub()
                            If rows.Count = 0 Then Return
                            Dim cmd = NewCommand("")
                            Dim sb As New StringBuilder("INSERT INTO " & BulkTable & " (" & colList & ") VALUES ")
                            For k = 0 To rows.Count - 1
                                sb.Append(If(k > 0, ",(", "("))
                                For i = 0 To n - 1
                                    sb.Append(If(i > 0, ",@b", "@b") & k & "_" & i)
                                    cmd.Parameters.AddWithValue("@b" & k & "_" & i, rows(k)(i))
                                Next
                                sb.Append(")")
                            Next
                            cmd.CommandText = sb.ToString()
                            Using cmd
                                total += cmd.ExecuteNonQuery()
                            End Using
                            rows.Clear()
                        End Sub
            Do While Not r.AtEnd
                Dim tok = r.U8()
                If tok <> &HD1 Then Exit Do
                Dim vals(n - 1) As Object
                For i = 0 To n - 1
                    vals(i) = r.ReadValue(types(i), True)
                Next
                rows.Add(vals)
                If rows.Count >= 200 Then flush()
            Loop
            flush()
            w.Done(&HFD, &H10, &HC3, total)
        Catch ex As Exception
            ErrorOut(ex, w, "")
            w.Done(&HFD, 2, 0, 0)
        End Try
    End Sub
End Class
