' Module MySql (namespace NormevelAp.Modules) and WriteLogFile: written for this build from how
' SqlDataAccess, SqlSvr and XmlData call them; their own file was not in the repository.
' The central server's connection string stays encrypted: nothing here decodes it, so
' ClientSqlConnection opens nothing and the calls that need it fail cleanly.
Imports System.Data.SqlClient
Imports System.IO

Namespace NormevelAp.Modules
    Public Module MySql
        ''' <summary>Closes and releases a connection that may be Nothing.</summary>
        Public Sub SqlCloseEx(cn As SqlConnection)
            If cn Is Nothing Then Return
            cn.Close()
            cn.Dispose()
        End Sub

        ''' <summary>An open connection from an encrypted connection string, or Nothing. No decoder
        ''' exists here (the key is a placeholder), so it is always Nothing.</summary>
        Public Function ClientSqlConnection(sqlEncrypt As String) As SqlConnection
            SV.WriteLogFile("ClientSqlConnection: the central server's connection string is not decoded; no connection.")
            Return Nothing
        End Function

        ''' <summary>Runs cmdText in a transaction on the open connection cn.</summary>
        Public Function SqlExec(cn As SqlConnection, para As List(Of SqlParameter), cmdText As String) As Boolean
            Try
                Using tr = cn.BeginTransaction(), cmd As New SqlCommand(cmdText, cn, tr)
                    If para IsNot Nothing Then cmd.Parameters.AddRange(para.ToArray)
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                    tr.Commit()
                End Using
                Return True
            Catch ex As Exception
                SV.WriteLogFile(ex.ToString)
                Return False
            End Try
        End Function

        ''' <summary>Without a held connection there is none to run on (see ClientSqlConnection).</summary>
        Public Function SqlExecNonTrans(cn As SqlConnection, para As List(Of SqlParameter), cmdText As String) As Boolean
            If cn Is Nothing Then Return False
            Return SqlExec(cn, para, cmdText)
        End Function

        ''' <summary>Fills a table from cmdText on the open connection cn; errors reach the caller.</summary>
        Public Function SqlReturnDataTable(cn As SqlConnection, para As List(Of SqlParameter), cmdText As String) As DataTable
            Dim dt As New DataTable
            Using cmd As New SqlCommand(cmdText, cn), da As New SqlDataAdapter(cmd)
                If para IsNot Nothing Then cmd.Parameters.AddRange(para.ToArray)
                da.Fill(dt)
                cmd.Parameters.Clear()
            End Using
            Return dt
        End Function

        Public Function SqlReturnDataTableNonTrans(cn As SqlConnection, para As List(Of SqlParameter), cmdText As String) As DataTable
            If cn Is Nothing Then Return Nothing
            Return SqlReturnDataTable(cn, para, cmdText)
        End Function
    End Module
End Namespace

Namespace SV
    Friend Module SqlLog
        ''' <summary>The folder of the program (where SqlAccess.dll lies beside Normevel.Pro.exe).</summary>
        Friend Function AppFolder() As String
            Return Path.GetDirectoryName(GetType(SqlLog).Assembly.Location)
        End Function

        ''' <summary>Appends the text to today's file under &lt;app&gt;\Log\, as 002's JS_LogText does.</summary>
        Friend Sub WriteLogFile(text As String)
            Try
                Dim dir = Path.Combine(AppFolder(), "Log")
                Directory.CreateDirectory(dir)
                Dim name = Replace(Replace(Replace(Today.ToString, "/", ""), ":", ""), " ", "") & ".txt"
                File.AppendAllText(Path.Combine(dir, name), Now.ToString & ": " & text & vbCrLf & vbCrLf)
            Catch ex As Exception
            End Try
        End Sub
    End Module
End Namespace
