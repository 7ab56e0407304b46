' Wraps calls to stored procedures in the database labelled JSK, over one connection held in SqlCN
' and tracked by IsCNOpen, which all these methods share. Both Jsk methods turn a parameter list
' into "Exec name @p=@p" text, then pick a MySql helper depending on whether SqlCN is set.
' ClientSqlConnection must run first to fill SqlCN, save the connection settings, load load_cfg
' into a new Svr, and then lock the connection. If the lock fails, it closes the connection and
' reports failure. Dispose closes the shared connection.
Imports System.Data.SqlClient
Imports System.Text
Imports NormevelAp.Modules

Namespace SV
Partial Public Class SqlDataAccess
    Public Property EncryptPVStr As String
    Public Property CustomerID As String
    Public Property LineID As String
    Public Property Ftp As FtpInfo
    Public Property Svr As SvrInfo

    ''' <summary>
    ''' The connection shared by every method here; whether it is Nothing decides which MySql helper
    ''' runs a command.
    ''' </summary>
    Private Property SqlCN As SqlConnection
    ''' <summary>
    ''' Set only from whether ClientSqlConnection got a connection, and cleared when locking fails.
    ''' </summary>
    Private Property IsCNOpen As Boolean

    ''' <summary>寫入含SCNT時必傳</summary>
    Private Property Key As String

    ''' <summary>
    ''' Passed unchanged to both ways of opening a connection.
    ''' </summary>
    Private Property SqlEncrypt As String

    Private Property ConnectionFile As String
    Private Property ConnectionText As String

    Public Sub New()

    End Sub
    Public Sub Dispose()
        MySql.SqlCloseEx(SqlCN)
    End Sub

#Region "JSK 操作JSK資料庫"
    ''' <summary>執行JskSql</summary>
    Function JskExecNonTrans(para As List(Of SqlParameter), cmdText As String) As Boolean
        Try
            ' For example, cmdText "p" with parameters a and b builds "Exec p @a=@a, @b=@b," and
            ' the trailing comma is then cut off.
            If para IsNot Nothing AndAlso para.Count > 0 Then
                '增加參數
                Dim str As New StringBuilder("Exec " & cmdText)
                For Each p In para
                    str.Append(" @" & p.ParameterName & "=@" & p.ParameterName & ",")
                Next
                '移除逗號
                str.Remove(str.Length - 1, 1)
                cmdText = str.ToString
            End If

            Dim rtn As Boolean
            If SqlCN Is Nothing Then
                '非交易
                If IsCNOpen AndAlso cmdText = "save_cfg" AndAlso Not Svr.IsCfgSave Then Return True    '不寫入
                rtn = MySql.SqlExecNonTrans(SqlCN, para, cmdText)
            Else
                '交易
                rtn = MySql.SqlExec(SqlCN, para, cmdText)
            End If

            Return rtn

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>執行JskSql 並傳回DataTable</summary>
    Function JskReturnDataTable(para As List(Of SqlParameter), cmdText As String) As DataTable
        ' This method has no Try, so errors reach the caller.
        If para IsNot Nothing AndAlso para.Count > 0 Then
            '增加參數
            Dim str As New StringBuilder("Exec " & cmdText)
            For Each p In para
                str.Append(" @" & p.ParameterName & "=@" & p.ParameterName & ",")
            Next
            '移除逗號
            str.Remove(str.Length - 1, 1)
            cmdText = str.ToString
        End If

        Dim dt As DataTable
        If SqlCN Is Nothing Then
            '非交易
            dt = MySql.SqlReturnDataTableNonTrans(SqlCN, para, cmdText)
        Else
            '交易
            dt = MySql.SqlReturnDataTable(SqlCN, para, cmdText)
        End If
        Return dt
    End Function
    Function JskConnectionTry() As Boolean
        Try
            ' It only reopens when the flag is False, and it closes any old connection first.
            If Not IsCNOpen Then
                MySql.SqlCloseEx(SqlCN)
                SqlCN = OpenSqlConnection(SqlEncrypt)
            End If
            Return IsCNOpen

        Catch ex As Exception
            Return False
        End Try
    End Function
    '取得一個有開啟的Jsk連線
    Function ClientSqlConnection() As Boolean
        'JSK連線檔 MyApData\StockIn 的Key改為JSK
        'JSK連線檔 MyApData\StockIn 的Key改為JSK
        'JSK連線檔 MyApData\StockIn 的Key改為JSK
        Dim appPath As String = "JSK"
        Try
            Dim cn As SqlConnection = MySql.ClientSqlConnection(SqlEncrypt)
            SqlCN = cn
            IsCNOpen = cn IsNot Nothing

            If IsCNOpen Then
                '儲存連線參數
                '儲存連線參數
                '儲存連線參數
                SaveConnectionSettings()

                '讀取連線參數與載入設定值
                Dim dt = SqlReturnDataTable(SqlCN, Nothing, "load_cfg")
                ' Settings load only when load_cfg returns exactly one row; otherwise Svr keeps
                ' its earlier value, which may be Nothing.
                If dt.Rows.Count = 1 Then
                    Svr = New SvrInfo()
                    LoadSettings(dt)
                End If

                '連線成功時判斷是否鎖定
                If LockConnection(SqlCN) Then
                    '鎖定後寫入列表記錄
                    WriteConnectionList()
                Else
                    '鎖定失敗時
                    MySql.SqlCloseEx(SqlCN)
                    ' A failed lock returns False even though a connection was obtained.
                    IsCNOpen = False
                End If
            End If

            Return IsCNOpen
        Catch ex As Exception
            ' Any error here is replaced by a message that names the database "JSK".
            Throw New Exception("無法連上" & appPath & "資料庫, 請重新掃描主機!")
        End Try
    End Function
#End Region

End Class
End Namespace
