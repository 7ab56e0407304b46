''' <summary>
''' Holds the SMTP account used by AD_clsSMTP and loads or saves it for the logged-in user. When
''' IsWelvotro is True, User_Get fills the fixed built-in account; otherwise it reads the user's row
''' from AD_spUserEmail_Get. With no row, it sets IsWelvotro and calls itself once, which ends in
''' the built-in branch. User_Save writes address, password, host, port and SSL for JS_LoginID. Name
''' is not saved but rebuilt from JS_LoginName on each load.
''' </summary>
Public Class AD_clsSender
    Public Property Name As String = ""
    Public Property Address As String = ""
    Public Property PassText As String = ""
    Public Property Host As String = ""
    Public Property Port As Integer = 487
    Public Property IsSSL As Boolean = True
    Public Property IsWelvotro As Boolean = False
    Public Sub User_Get()
        If IsWelvotro = True Then
            Name = "[Welvotro]"
            Address = "mailer@mail.example"
            PassText = "<SMTP_PASSWORD>"
            Host = "smtp.live.com"
            ' The string is turned into the Integer Port by implicit conversion.
            Port = "587"
            IsSSL = True
            Return
        End If
        Dim tbl As DataTable = New DataTable
        Dim Svr As SV.SqlSvr = Js_Svr
        With Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spUserEmail_Get"
            .SqlParaClear()
            .SqlParaAdd("@UserID", JS_LoginID)
            .SqlParaAdd("@CheckID", "<CHECK_ID>")
            tbl = .ReturnDataTable()
        End With
        If tbl.Rows.Count > 0 Then
            Name = "[Welvotro] - " & JS_LoginName
            Address = tbl.Rows(0).Item("EmailAddr")
            PassText = JS_IsNull(tbl.Rows(0).Item("EmailPass"), "")
            Host = JS_IsNull(tbl.Rows(0).Item("EmailHost"), "")
            Port = JS_IsNull(tbl.Rows(0).Item("EmailPort"), Port)
            IsSSL = tbl.Rows(0).Item("IsSSL")
        Else
            IsWelvotro = True
            User_Get()
        End If
    End Sub
    Public Function User_Save() As Boolean
        Dim Svr As SV.SqlSvr = Js_Svr
        With Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spUserEmail_Save"
            .SqlParaClear()
            .SqlParaAdd("@UserID", JS_LoginID)
            .SqlParaAdd("@EmailAddr", Address)
            .SqlParaAdd("@EmailText", PassText)
            .SqlParaAdd("@EmailHost", Host)
            .SqlParaAdd("@EmailPort", Port)
            .SqlParaAdd("@IsSSL", IsSSL)
            Return .ExecNonQuery()
        End With
    End Function
End Class
