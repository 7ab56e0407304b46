' Holds server, login and application settings as plain properties with no logic. SqlDataAccess
' creates one when load_cfg returns a single row.
Imports System.Data.SqlClient

Namespace SV
Public Class SvrInfo

    Property SqlCN As SqlConnection
    Property SQLServer2 As String
    Property DataName As String
    Property LoginID As String

    ''' <summary>安裝目錄</summary>
    Property LivePath As String
    ''' <summary>程式版本</summary>
    Property LiveDate As DateTime
    ''' <summary>驗証名稱</summary>
    Property AppTitle As String

    ''' <summary>驗証字碼</summary>
    Property AppCode As String
    ''' <summary>驗証版號</summary>
    Property AppDate As Date

    Property IsShowEx As Boolean
    ''' <summary>
    ''' SqlDataAccess reads this to decide whether a parameterless save_cfg call actually runs.
    ''' </summary>
    Property IsCfgSave As Boolean
    Property IsXml As Boolean

    Property ExpUser As Byte
    Property JskSvrNo As Short
    Property ExpDate As Date

    Sub New()

    End Sub

End Class
End Namespace
