''' <summary>
''' Lets the logged-in user change their password. On load it fetches that user's row into the
''' shared AD_clsUserList and binds the ID and name to text boxes. Before saving, BefSave checks the
''' name, the new password's length and confirmation, and the old password through that same list
''' object. The save handler then loads the login ID and new password into the list and calls
''' PassReset with the entered name.
''' </summary>
Public Class AD_frmUserPass

    Private Property List As AD_clsUserList = New AD_clsUserList

    Private Sub DataFind()
        ' Single quotes in the login ID are doubled so the value stays inside the SQL string
        ' literal.
        Dim strWhere As String = " WHERE (UserID='" & Replace(JS_Common.JS_LoginID, "'", "''") & "')"

        List.ListLoad(strWhere)
        JS_ActionBar1.DataSource = List.ListBind
    End Sub

    Private Sub DataBind()
        txtUserID.DataBindings.Add(New Binding("Text", _List.ListBind, "UserID", True))
        txtUserName.DataBindings.Add(New Binding("Text", _List.ListBind, "UserName", True))
    End Sub

    Private Function BefSave() As Boolean
        'Check Error
        JS_Common.JS_ErrorPro.Clear()
        If (JS_Funs.JS_ErrorValidate(txtUserName, "")) Then Return False

        ' A five-character entry such as "abc12" is rejected; six characters pass.
        If (txtUserPass1.Text.ToString().Length < 6) Then
            JS_Common.JS_ErrorPro.SetIconAlignment(txtUserPass1, Windows.Forms.ErrorIconAlignment.MiddleLeft)
            JS_Common.JS_ErrorPro.SetError(txtUserPass1, "Mật khẩu tối thiểu 6 ký tự.")
            Return False
        End If

        If (Not txtUserPass1.Text.Equals(txtUserPass2.Text)) Then
            JS_Common.JS_ErrorPro.SetIconAlignment(txtUserPass2, Windows.Forms.ErrorIconAlignment.MiddleLeft)
            JS_Common.JS_ErrorPro.SetError(txtUserPass2, "Mật khẩu xác nhận không khớp.")
            Return False
        End If

        'Check Pass
        With List
            ' Here UserID and UserPass hold the old password for VerifiedPass; the save handler
            ' later overwrites them with the new password.
            .UserID = txtUserID.Text
            .UserPass = txtUserPass.Text

            If Not .VerifiedPass() Then
                JS_Common.JS_ErrorPro.SetIconAlignment(txtUserPass, Windows.Forms.ErrorIconAlignment.MiddleLeft)
                JS_Common.JS_ErrorPro.SetError(txtUserPass, "Mật khẩu cũ không khớp.")
                Return False
            End If
        End With

        Return True
    End Function

    '----------------------------------------------------------
    ' Control
    '----------------------------------------------------------
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        DataFind()
        DataBind()
        JS_ActionBar1.SaveEnable = True
        JS_ActionBar1.CloseEnable = True
    End Sub

    Private Sub JS_ActionBar1_ClickSave(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSave
        With List
            .UserID = JS_Common.JS_LoginID
            .UserPass = txtUserPass1.Text

            ' DialogResult becomes OK only when PassReset returns True.
            If .PassReset(txtUserName.Text()) Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            End If
        End With
    End Sub

    Private Sub JS_ActionBar1_ClickSaveBef(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSaveBef
        If Not BefSave() Then
            ' When a check fails, Save and Close are enabled again and the sender's Tag is set to
            ' "Deny".
            JS_ActionBar1.SaveEnable = True
            JS_ActionBar1.CloseEnable = True
            sender.Tag = "Deny"
        End If
    End Sub

End Class
