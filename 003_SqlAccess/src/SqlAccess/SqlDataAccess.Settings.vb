' The other Partial half of SqlDataAccess, written for this build from how SqlDataAccess.vb calls
' it; its own file was not in the repository. Key, SqlEncrypt, ConnectionFile and ConnectionText
' stay unset: the central server's connection file and its encrypted string are not shipped and
' nothing here decodes one, so no connection opens and the callers go on as their code says.
Imports System.Data.SqlClient
Imports NormevelAp.Modules

Namespace SV
Partial Public Class SqlDataAccess
    ''' <summary>Opens the central connection (always Nothing here, see MySql.ClientSqlConnection).</summary>
    Private Function OpenSqlConnection(sqlEncrypt As String) As SqlConnection
        Dim cn = MySql.ClientSqlConnection(sqlEncrypt)
        IsCNOpen = cn IsNot Nothing
        Return cn
    End Function

    ''' <summary>Saves the connection parameters: no connection file is shipped, so nothing is kept.</summary>
    Private Sub SaveConnectionSettings()
    End Sub

    ''' <summary>Fills Svr from the single load_cfg row: each column sets the SvrInfo property of its name.</summary>
    Private Sub LoadSettings(dt As DataTable)
        For Each c As DataColumn In dt.Columns
            Dim p = GetType(SvrInfo).GetProperty(c.ColumnName)
            If p IsNot Nothing AndAlso Not IsDBNull(dt.Rows(0)(c)) Then p.SetValue(Svr, Convert.ChangeType(dt.Rows(0)(c), p.PropertyType))
        Next
    End Sub

    ''' <summary>True when the connection is open and usable.</summary>
    Private Function LockConnection(cn As SqlConnection) As Boolean
        Return cn IsNot Nothing AndAlso cn.State = ConnectionState.Open
    End Function

    ''' <summary>Writes the connection-list record after locking: no list is kept here.</summary>
    Private Sub WriteConnectionList()
    End Sub
End Class

''' <summary>
''' SqlSytatia: the same central-server access as SqlDataAccess under the names AD_ucDB3 calls.
''' Written for this build; its own file was not in the repository.
''' </summary>
Public Class SqlSytatia
    Inherits SqlDataAccess

    Public Sub New()
        Svr = New SvrInfo
    End Sub

    Function SytatiaConnectionTry() As Boolean
        Return JskConnectionTry()
    End Function

    Function SytatiaReturnDataTable(para As List(Of SqlParameter), cmdText As String) As DataTable
        Return JskReturnDataTable(para, cmdText)
    End Function
End Class
End Namespace
