' Oracle.ManagedDataAccess.Client stand-in (not the vendor's code): OracleConnection, OracleCommand, OracleParameter,
' OracleDataAdapter and OracleDbType as JS_OracleSvr uses them. Queries go to the MariaDB database `oracle`
' (stubs/Oracle/oracle.sql) through MySqlConnector, after a small rewrite of the Oracle SQL that MariaDB can't read:
' the APPS. schema, TO_DATE, TRUNC, NVL, SYSDATE and :name binds.
' The host of the connection string (CL_tblOracleSyn.CNStr, "Data Source=host:port/service;User Id=..;Password=..")
' is used only when it is on this machine; any other host is never called but replaced by the setting
' NORMEVEL_ORACLE_HOST (environment variable, "host:port", default 127.0.0.1:3307).
Imports System.Text.RegularExpressions
Imports MySqlConnector

Namespace Oracle.ManagedDataAccess.Client
    Public Enum OracleDbType
        BFile
        Blob
        [Byte]
        [Char]
        Clob
        [Date]
        [Decimal]
        [Double]
        Int16
        Int32
        Int64
        NChar
        NClob
        NVarchar2
        Raw
        [Single]
        TimeStamp
        Varchar2
    End Enum

    Public Class OracleConnection
        Implements IDisposable
        Friend ReadOnly Db As New MySqlConnection

        Public Sub New()
        End Sub
        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Property ConnectionString As String = ""

        Public ReadOnly Property State As ConnectionState
            Get
                Return Db.State
            End Get
        End Property

        Public Sub Open()
            Db.ConnectionString = ToMariaDb(ConnectionString)
            Db.Open()
        End Sub

        Public Sub Close()
            Db.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Db.Dispose()
        End Sub

        Private Shared Function IsLocal(host As String) As Boolean
            Return host = "localhost" OrElse host = "::1" OrElse host.StartsWith("127.")
        End Function

        ''' <summary>The MariaDB connection string for an Oracle one.</summary>
        Friend Shared Function ToMariaDb(cs As String) As String
            Dim keys As New System.Collections.Generic.Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each part In Regex.Split(cs, ";(?![^()]*\))")
                Dim eq = part.IndexOf("="c)
                If eq > 0 Then keys(part.Substring(0, eq).Replace(" ", "").Trim()) = part.Substring(eq + 1).Trim()
            Next
            Dim get1 = Function(names As String()) names.Select(Function(n) If(keys.ContainsKey(n), keys(n), Nothing)).FirstOrDefault(Function(v) v IsNot Nothing)
            Dim ds = If(get1({"DataSource"}), "")
            Dim host = "", port = ""
            Dim m = Regex.Match(ds, "\(HOST\s*=\s*([^)\s]+)\).*?\(PORT\s*=\s*(\d+)\)", RegexOptions.IgnoreCase)
            If Not m.Success Then m = Regex.Match(ds, "^\s*([^:/\s]+)(?::(\d+))?")
            If m.Success Then host = m.Groups(1).Value : port = m.Groups(2).Value
            If Not IsLocal(host) Then
                Dim setting = If(Environment.GetEnvironmentVariable("NORMEVEL_ORACLE_HOST"), "127.0.0.1:3307").Split(":"c)
                host = setting(0) : port = If(setting.Length > 1, setting(1), "")
            End If
            Dim b As New MySqlConnectionStringBuilder With {
                .Server = host, .Port = CUInt(If(port = "", "3307", port)), .Database = "oracle",
                .UserID = If(get1({"UserId", "User", "Uid"}), "normevel"), .Password = If(get1({"Password", "Pwd"}), "normevel"),
                .CharacterSet = "utf8mb4"}
            Return b.ConnectionString
        End Function
    End Class

    Public Class OracleParameter
        Public Sub New()
        End Sub
        Public Sub New(name As String, value As Object)
            ParameterName = name : Me.Value = value
        End Sub
        Public Sub New(name As String, type As OracleDbType, size As Integer, value As Object)
            ParameterName = name : OracleDbType = type : Me.Size = size : Me.Value = value
        End Sub
        Public Property ParameterName As String = ""
        Public Property Value As Object
        Public Property OracleDbType As OracleDbType = OracleDbType.Varchar2
        Public Property Size As Integer
        Public Property Direction As ParameterDirection = ParameterDirection.Input
    End Class

    Public Class OracleParameterCollection
        Inherits List(Of OracleParameter)
        Public Overloads Function Add(p As OracleParameter) As OracleParameter
            MyBase.Add(p)
            Return p
        End Function
        Public Overloads Function Add(name As String, value As Object) As OracleParameter
            Return Add(New OracleParameter(name, value))
        End Function
        Public Overloads Function Add(name As String, type As OracleDbType, size As Integer, value As Object) As OracleParameter
            Return Add(New OracleParameter(name, type, size, value))
        End Function
    End Class

    Public Class OracleCommand
        Implements IDisposable
        Public Sub New()
        End Sub
        Public Sub New(commandText As String)
            Me.CommandText = commandText
        End Sub
        Public Sub New(commandText As String, connection As OracleConnection)
            Me.CommandText = commandText : Me.Connection = connection
        End Sub
        Public Property CommandText As String = ""
        Public Property CommandType As CommandType = CommandType.Text
        Public Property CommandTimeout As Integer = 30
        Public Property Connection As OracleConnection
        Public ReadOnly Property Parameters As New OracleParameterCollection

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        ''' <summary>The MariaDB command for this Oracle one.</summary>
        Friend Function ToMariaDb() As MySqlCommand
            Dim c As New MySqlCommand(ToMariaDbSql(CommandText), Connection.Db) With {.CommandTimeout = CommandTimeout}
            For Each p In Parameters
                c.Parameters.AddWithValue("@" & p.ParameterName.TrimStart(":"c, "@"c), If(p.Value, DBNull.Value))
            Next
            Return c
        End Function

        Friend Shared Function ToMariaDbSql(sql As String) As String
            sql = Regex.Replace(sql, "\bTO_DATE\s*\(\s*('(?:[^']|'')*')\s*,\s*'([^']*)'\s*\)",
                Function(m) "STR_TO_DATE(" & m.Groups(1).Value & ", '" &
                    Regex.Replace(m.Groups(2).Value, "YYYY|HH24|HH|MI|MM|DD|SS",
                        Function(t) New System.Collections.Generic.Dictionary(Of String, String) From {
                            {"YYYY", "%Y"}, {"HH24", "%H"}, {"HH", "%h"}, {"MI", "%i"}, {"MM", "%m"}, {"DD", "%d"}, {"SS", "%s"}}(t.Value.ToUpper()),
                        RegexOptions.IgnoreCase) & "')", RegexOptions.IgnoreCase)
            ' Outside string literals only (the odd parts of the split are the literals).
            Dim parts = Regex.Split(sql, "('(?:[^']|'')*')")
            For i = 0 To parts.Length - 1 Step 2
                Dim s = parts(i)
                s = Regex.Replace(s, "\bAPPS\.", "", RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "\bTRUNC\s*\(", "DATE(", RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "\bNVL\s*\(", "IFNULL(", RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "\bSYSDATE\b", "NOW()", RegexOptions.IgnoreCase)
                parts(i) = Regex.Replace(s, "(?<![\w@:]):(\w+)", "@$1")
            Next
            Return String.Concat(parts)
        End Function
    End Class

    Public Class OracleDataAdapter
        Implements IDisposable
        Public Sub New()
        End Sub
        Public Sub New(selectCommand As OracleCommand)
            Me.SelectCommand = selectCommand
        End Sub
        Public Property SelectCommand As OracleCommand

        Public Function Fill(table As DataTable) As Integer
            Using da As New MySqlDataAdapter(SelectCommand.ToMariaDb())
                Return da.Fill(table)
            End Using
        End Function

        Public Function Fill(data As DataSet) As Integer
            Using da As New MySqlDataAdapter(SelectCommand.ToMariaDb())
                Return da.Fill(data)
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
