' Stand-in for SQL Server: TDS 7.4 wire helpers (TYPE_INFO, values, tokens) used by TdsSession.
' Replaces the data formats a real SQL Server reads from and writes to System.Data.SqlClient.
Imports System.Globalization
Imports System.Numerics

''' <summary>TYPE_INFO of a parameter or column.</summary>
Public Class TdsType
    Public TType As Byte
    Public MaxLen As Integer
    Public Prec As Byte
    Public Scale As Byte
    Public Collation As Byte() = Nothing

    Public ReadOnly Property IsPlp As Boolean
        Get
            Return (TType = &HE7 OrElse TType = &HA7 OrElse TType = &HA5 OrElse TType = &HEF OrElse TType = &HAF OrElse TType = &HAD) AndAlso MaxLen = &HFFFF
        End Get
    End Property

    Public Shared Function Make(t As Byte, Optional maxLen As Integer = 0, Optional prec As Byte = 0, Optional scale As Byte = 0) As TdsType
        Return New TdsType With {.TType = t, .MaxLen = maxLen, .Prec = prec, .Scale = scale}
    End Function
End Class

''' <summary>Reads little-endian TDS data from a message payload.</summary>
Public Class TdsReader
    Public ReadOnly Buf As Byte()
    Public Pos As Integer

    Public Sub New(b As Byte(), Optional start As Integer = 0)
        Buf = b : Pos = start
    End Sub

    Public ReadOnly Property AtEnd As Boolean
        Get
            Return Pos >= Buf.Length
        End Get
    End Property
    Public Function U8() As Byte
        Pos += 1 : Return Buf(Pos - 1)
    End Function
    Public Function U16() As Integer
        Pos += 2 : Return BitConverter.ToUInt16(Buf, Pos - 2)
    End Function
    Public Function I32() As Integer
        Pos += 4 : Return BitConverter.ToInt32(Buf, Pos - 4)
    End Function
    Public Function U32() As UInteger
        Pos += 4 : Return BitConverter.ToUInt32(Buf, Pos - 4)
    End Function
    Public Function I64() As Long
        Pos += 8 : Return BitConverter.ToInt64(Buf, Pos - 8)
    End Function
    Public Function Bytes(n As Integer) As Byte()
        Dim r(n - 1) As Byte
        Array.Copy(Buf, Pos, r, 0, n) : Pos += n
        Return r
    End Function
    Public Function UStr(chars As Integer) As String
        Dim s = Encoding.Unicode.GetString(Buf, Pos, chars * 2)
        Pos += chars * 2
        Return s
    End Function
    Public Function BVarChar() As String
        Return UStr(U8())
    End Function
    Public Function UsVarChar() As String
        Return UStr(U16())
    End Function

    Public Function ReadTypeInfo() As TdsType
        Dim t As New TdsType With {.TType = U8()}
        Select Case t.TType
            Case &H1F, &H30, &H32, &H34, &H38, &H3A, &H3B, &H3C, &H3D, &H3E, &H7A, &H7F, &H28
                ' fixed-length types and DATEN carry no length in TYPE_INFO
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24
                t.MaxLen = U8()
            Case &H6A, &H6C
                t.MaxLen = U8() : t.Prec = U8() : t.Scale = U8()
            Case &H29, &H2A, &H2B
                t.Scale = U8()
            Case &HA7, &HAF, &HE7, &HEF
                t.MaxLen = U16() : t.Collation = Bytes(5)
            Case &HA5, &HAD
                t.MaxLen = U16()
            Case &H23, &H63
                t.MaxLen = I32() : t.Collation = Bytes(5)
            Case &H22
                t.MaxLen = I32()
            Case Else
                Throw New NotSupportedException("TDS type 0x" & t.TType.ToString("X2") & " is not supported by the stand-in")
        End Select
        Return t
    End Function

    Private Function ReadPlp() As Byte()
        Dim total = I64()
        If total = -1 Then Return Nothing
        Dim ms As New MemoryStream()
        Do
            Dim n = I32()
            If n = 0 Then Exit Do
            ms.Write(Buf, Pos, n) : Pos += n
        Loop
        Return ms.ToArray()
    End Function

    ''' <summary>Reads one value of the given type; DBNull for NULL.</summary>
    Public Function ReadValue(t As TdsType, Optional inRow As Boolean = False) As Object
        Select Case t.TType
            Case &H1F : Return DBNull.Value
            Case &H30 : Return CInt(U8())
            Case &H32 : Return U8() <> 0
            Case &H34 : Return CInt(BitConverter.ToInt16(Bytes(2), 0))
            Case &H38 : Return I32()
            Case &H7F : Return I64()
            Case &H3B : Return CDbl(BitConverter.ToSingle(Bytes(4), 0))
            Case &H3E : Return BitConverter.ToDouble(Bytes(8), 0)
            Case &H3D : Return DateTime8(Bytes(8))
            Case &H3A : Return DateTime4(Bytes(4))
            Case &H3C : Return Money(Bytes(8))
            Case &H7A : Return Money(Bytes(4))
        End Select
        Select Case t.TType
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24, &H6A, &H6C, &H28, &H29, &H2A, &H2B
                Dim n = U8()
                If n = 0 Then Return DBNull.Value
                Dim b = Bytes(n)
                Select Case t.TType
                    Case &H26
                        Select Case n
                            Case 1 : Return CInt(b(0))
                            Case 2 : Return CInt(BitConverter.ToInt16(b, 0))
                            Case 4 : Return BitConverter.ToInt32(b, 0)
                            Case Else : Return BitConverter.ToInt64(b, 0)
                        End Select
                    Case &H68 : Return b(0) <> 0
                    Case &H6D : Return If(n = 4, CDbl(BitConverter.ToSingle(b, 0)), BitConverter.ToDouble(b, 0))
                    Case &H6E : Return Money(b)
                    Case &H6F : Return If(n = 8, DateTime8(b), DateTime4(b))
                    Case &H24 : Return New Guid(b).ToString()
                    Case &H6A, &H6C : Return DecimalValue(b, t.Scale)
                    Case &H28 : Return New DateTime(1, 1, 1).AddDays(Int3(b, 0))
                    Case &H29 : Return TimeValue(b, 0, n, t.Scale)
                    Case &H2A : Return New DateTime(1, 1, 1).AddDays(Int3(b, n - 3)) + TimeValue(b, 0, n - 3, t.Scale)
                    Case Else ' DATETIMEOFFSET: kept as the UTC moment's local clock time
                        Dim off = BitConverter.ToInt16(b, n - 2)
                        Return (New DateTime(1, 1, 1).AddDays(Int3(b, n - 5)) + TimeValue(b, 0, n - 5, t.Scale)).AddMinutes(off)
                End Select
            Case &HA7, &HAF, &HE7, &HEF, &HA5, &HAD
                Dim b As Byte()
                If t.IsPlp Then
                    b = ReadPlp()
                Else
                    Dim n = U16()
                    b = If(n = &HFFFF, Nothing, Bytes(n))
                End If
                If b Is Nothing Then Return DBNull.Value
                If t.TType = &HE7 OrElse t.TType = &HEF Then Return Encoding.Unicode.GetString(b)
                If t.TType = &HA7 OrElse t.TType = &HAF Then Return CodePage(t.Collation).GetString(b)
                Return b
            Case &H23, &H63, &H22
                If inRow Then ' rows carry a text pointer and timestamp, RPC parameters only the length
                    Dim ptr = U8()
                    If ptr = 0 Then Return DBNull.Value
                    Pos += ptr + 8
                End If
                Dim n = I32()
                If n = -1 Then Return DBNull.Value
                Dim b = Bytes(n)
                If t.TType = &H63 Then Return Encoding.Unicode.GetString(b)
                If t.TType = &H23 Then Return CodePage(t.Collation).GetString(b)
                Return b
        End Select
        Throw New NotSupportedException("TDS type 0x" & t.TType.ToString("X2"))
    End Function

    Private Shared Function Int3(b As Byte(), i As Integer) As Integer
        Return b(i) Or (CInt(b(i + 1)) << 8) Or (CInt(b(i + 2)) << 16)
    End Function
    Private Shared Function TimeValue(b As Byte(), i As Integer, n As Integer, scale As Integer) As TimeSpan
        Dim v As Long = 0
        For k = n - 1 To 0 Step -1
            v = (v << 8) Or b(i + k)
        Next
        For k = scale To 6
            v *= 10
        Next
        Return New TimeSpan(v)
    End Function
    Private Shared Function DateTime8(b As Byte()) As DateTime
        Dim days = BitConverter.ToInt32(b, 0)
        Dim ticks = BitConverter.ToUInt32(b, 4)
        Return New DateTime(1900, 1, 1).AddDays(days).AddTicks(CLng(Math.Round(ticks * 10000000.0R / 300.0R)))
    End Function
    Private Shared Function DateTime4(b As Byte()) As DateTime
        Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2))
    End Function
    Private Shared Function Money(b As Byte()) As Decimal
        Dim v As Long
        If b.Length = 4 Then
            v = BitConverter.ToInt32(b, 0)
        Else
            v = (CLng(BitConverter.ToInt32(b, 0)) << 32) Or BitConverter.ToUInt32(b, 4)
        End If
        Return v / 10000D
    End Function
    Private Shared Function DecimalValue(b As Byte(), scale As Integer) As Object
        Dim mag(b.Length - 1) As Byte ' unsigned LE integer + a zero byte so BigInteger stays positive
        Array.Copy(b, 1, mag, 0, b.Length - 1)
        Dim v As New BigInteger(mag)
        If b(0) = 0 Then v = -v
        Dim s = BigInteger.Abs(v).ToString().PadLeft(scale + 1, "0"c)
        If scale > 0 Then s = s.Substring(0, s.Length - scale) & "." & s.Substring(s.Length - scale)
        If v.Sign < 0 Then s = "-" & s
        Dim d As Decimal
        If Decimal.TryParse(s, NumberStyles.Number, CultureInfo.InvariantCulture, d) Then Return d
        Return s
    End Function

    ''' <summary>The ANSI code page of a 5-byte collation (sort id 52 etc. = 1252, else the LCID's).</summary>
    Public Shared Function CodePage(coll As Byte()) As Encoding
        Dim cp = 1252
        Try
            If coll IsNot Nothing AndAlso coll(4) = 0 Then
                Dim lcid = coll(0) Or (CInt(coll(1)) << 8) Or ((CInt(coll(2)) And &HF) << 16)
                cp = New CultureInfo(lcid).TextInfo.ANSICodePage
                If cp <= 0 Then cp = 1252
            End If
            Return Encoding.GetEncoding(cp)
        Catch
            Return Encoding.GetEncoding(1252)
        End Try
    End Function
End Class

''' <summary>Builds a TDS token stream.</summary>
Public Class TdsWriter
    Public ReadOnly Ms As New MemoryStream()
    Private ReadOnly W As BinaryWriter
    ''' <summary>SQL_Latin1_General_CP1_CI_AS, announced at login and used on every string column.</summary>
    Public Shared ReadOnly Coll As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Public Sub New()
        W = New BinaryWriter(Ms, Encoding.Unicode)
    End Sub

    Public Sub U8(v As Integer)
        W.Write(CByte(v And &HFF))
    End Sub
    Public Sub U16(v As Integer)
        W.Write(CUShort(v And &HFFFF))
    End Sub
    Public Sub I32(v As Integer)
        W.Write(v)
    End Sub
    Public Sub I64(v As Long)
        W.Write(v)
    End Sub
    Public Sub Raw(b As Byte())
        W.Write(b)
    End Sub
    Public Sub BVarChar(s As String)
        If s Is Nothing Then s = ""
        If s.Length > 255 Then s = s.Substring(0, 255)
        U8(s.Length) : W.Write(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub UsVarChar(s As String)
        If s Is Nothing Then s = ""
        If s.Length > 32000 Then s = s.Substring(0, 32000)
        U16(s.Length) : W.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    ''' <summary>Token with a 2-byte length: writes the body built by fill.</summary>
    Public Sub Token(tok As Byte, fill As Action(Of TdsWriter))
        Dim inner As New TdsWriter()
        fill(inner)
        U8(tok) : U16(CInt(inner.Ms.Length)) : Raw(inner.Ms.ToArray())
    End Sub

    Public Sub EnvChange(type As Integer, newVal As String, oldVal As String)
        Token(&HE3, Sub(t)
                        t.U8(type) : t.BVarChar(newVal) : t.BVarChar(oldVal)
                    End Sub)
    End Sub
    Public Sub EnvChangeBytes(type As Integer, newVal As Byte(), oldVal As Byte())
        Token(&HE3, Sub(t)
                        t.U8(type)
                        t.U8(If(newVal Is Nothing, 0, newVal.Length)) : If newVal IsNot Nothing Then t.Raw(newVal)
                        t.U8(If(oldVal Is Nothing, 0, oldVal.Length)) : If oldVal IsNot Nothing Then t.Raw(oldVal)
                    End Sub)
    End Sub
    Public Sub Done(tok As Byte, status As Integer, curCmd As Integer, count As Long)
        U8(tok) : U16(status) : U16(curCmd) : I64(count)
    End Sub
    Public Sub ErrorToken(number As Integer, cls As Integer, msg As String, proc As String, Optional isInfo As Boolean = False)
        Token(If(isInfo, CByte(&HAB), CByte(&HAA)), Sub(t)
                                                        t.I32(number) : t.U8(1) : t.U8(cls)
                                                        t.UsVarChar(msg) : t.BVarChar("NORMEVEL-SQL") : t.BVarChar(proc) : t.I32(1)
                                                    End Sub)
    End Sub

    Public Sub TypeInfo(t As TdsType)
        U8(t.TType)
        Select Case t.TType
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24 : U8(t.MaxLen)
            Case &H6A, &H6C : U8(17) : U8(t.Prec) : U8(t.Scale)
            Case &H29, &H2A, &H2B : U8(t.Scale)
            Case &HA7, &HAF, &HE7, &HEF : U16(t.MaxLen) : Raw(If(t.Collation, Coll))
            Case &HA5, &HAD : U16(t.MaxLen)
        End Select
    End Sub

    Private Sub Plp(b As Byte())
        If b Is Nothing Then I64(-1) : Return
        I64(b.Length)
        If b.Length > 0 Then I32(b.Length) : Raw(b)
        I32(0)
    End Sub

    ''' <summary>Writes a value in the wire format of t (NULL for Nothing/DBNull).</summary>
    Public Sub Value(t As TdsType, v As Object)
        Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
        Dim inv = CultureInfo.InvariantCulture
        Select Case t.TType
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD
                Dim b As Byte() = Nothing
                If Not isNull Then
                    If t.TType = &HA5 OrElse t.TType = &HAD Then
                        b = If(TypeOf v Is Byte(), DirectCast(v, Byte()), Encoding.UTF8.GetBytes(Convert.ToString(v, inv)))
                        If Not t.IsPlp AndAlso b.Length > 8000 Then Array.Resize(b, 8000)
                    Else
                        Dim s = If(TypeOf v Is Byte(), Encoding.UTF8.GetString(DirectCast(v, Byte())), Convert.ToString(v, inv))
                        If TypeOf v Is DateTime Then s = DirectCast(v, DateTime).ToString("yyyy-MM-dd HH:mm:ss.fff", inv)
                        If Not t.IsPlp AndAlso s.Length > 4000 Then s = s.Substring(0, 4000)
                        b = If(t.TType = &HE7 OrElse t.TType = &HEF, Encoding.Unicode.GetBytes(s), TdsReader.CodePage(t.Collation).GetBytes(s))
                    End If
                End If
                If t.IsPlp Then
                    Plp(b)
                ElseIf b Is Nothing Then
                    U16(&HFFFF)
                Else
                    U16(b.Length) : Raw(b)
                End If
                Return
        End Select
        If isNull Then U8(0) : Return
        Select Case t.TType
            Case &H26
                Dim n = Convert.ToInt64(v, inv)
                U8(t.MaxLen)
                Select Case t.MaxLen
                    Case 1 : U8(CInt(n And &HFF))
                    Case 2 : U16(CInt(n And &HFFFF))
                    Case 4 : I32(CInt(n))
                    Case Else : I64(n)
                End Select
            Case &H68
                U8(1) : U8(If(ToBool(v), 1, 0))
            Case &H6D
                If t.MaxLen = 4 Then
                    U8(4) : W.Write(Convert.ToSingle(v, inv))
                Else
                    U8(8) : W.Write(Convert.ToDouble(v, inv))
                End If
            Case &H6E
                Dim m = CLng(Math.Round(Convert.ToDecimal(v, inv) * 10000D))
                U8(8) : I32(CInt(m >> 32)) : W.Write(CUInt(m And &HFFFFFFFFL))
            Case &H6F
                Dim d = ToDate(v)
                Dim days = CInt((d.Date - New DateTime(1900, 1, 1)).TotalDays)
                Dim ticks = CLng(Math.Round(d.TimeOfDay.Ticks * 300.0R / 10000000.0R))
                If ticks >= 300L * 86400L Then days += 1 : ticks = 0
                U8(8) : I32(days) : W.Write(CUInt(ticks))
            Case &H28
                U8(3) : Int3(CInt((ToDate(v).Date - DateTime.MinValue).TotalDays))
            Case &H29
                Dim ts = If(TypeOf v Is TimeSpan, DirectCast(v, TimeSpan), ToDate(v).TimeOfDay)
                U8(5) : Int5(ts.Ticks)
            Case &H2A
                Dim d = ToDate(v)
                U8(8) : Int5(d.TimeOfDay.Ticks) : Int3(CInt((d.Date - DateTime.MinValue).TotalDays))
            Case &H24
                Dim g = If(TypeOf v Is Guid, DirectCast(v, Guid), Guid.Parse(Convert.ToString(v, inv)))
                U8(16) : Raw(g.ToByteArray())
            Case &H6A, &H6C
                Dim d = Convert.ToDecimal(v, inv)
                Dim bits = Decimal.GetBits(d)
                Dim curScale = (bits(3) >> 16) And &HFF
                Dim mag = New BigInteger(CUInt(bits(2) And &HFFFFFFFFL)) << 64 Or New BigInteger(CUInt(bits(1) And &HFFFFFFFFL)) << 32 Or New BigInteger(CUInt(bits(0) And &HFFFFFFFFL))
                If curScale < t.Scale Then
                    mag *= BigInteger.Pow(10, t.Scale - curScale)
                ElseIf curScale > t.Scale Then
                    mag = BigInteger.Divide(mag + BigInteger.Pow(10, curScale - t.Scale) / 2, BigInteger.Pow(10, curScale - t.Scale))
                End If
                Dim mb = mag.ToByteArray()
                Dim outB(15) As Byte
                Array.Copy(mb, outB, Math.Min(16, mb.Length))
                U8(17) : U8(If(d < 0, 0, 1)) : Raw(outB)
            Case Else
                Throw New NotSupportedException("writing TDS type 0x" & t.TType.ToString("X2"))
        End Select
    End Sub

    Private Sub Int3(v As Integer)
        U8(v And &HFF) : U8((v >> 8) And &HFF) : U8((v >> 16) And &HFF)
    End Sub
    Private Sub Int5(v As Long)
        For k = 0 To 4
            U8(CInt((v >> (8 * k)) And &HFF))
        Next
    End Sub
    Private Shared Function ToBool(v As Object) As Boolean
        If TypeOf v Is Boolean Then Return DirectCast(v, Boolean)
        If TypeOf v Is String Then Return v.ToString() = "1" OrElse String.Equals(v.ToString(), "true", StringComparison.OrdinalIgnoreCase)
        Return Convert.ToInt64(v, CultureInfo.InvariantCulture) <> 0
    End Function
    Private Shared Function ToDate(v As Object) As DateTime
        If TypeOf v Is DateTime Then Return DirectCast(v, DateTime)
        If TypeOf v Is DateOnly Then Return DirectCast(v, DateOnly).ToDateTime(TimeOnly.MinValue)
        Return Convert.ToDateTime(v, CultureInfo.InvariantCulture)
    End Function
End Class
