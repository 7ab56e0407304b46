' A password-reset dialog: the caller sets UserID and UserName before showing it, and Load copies
' them into the text boxes. Saving runs in two stages: the pre-save handler checks the user name
' and that both password entries match, and the save handler calls PassReset and sets DialogResult
' to OK on success.
Imports Normevel.Svr
Public Class AD_frmUserReset
    Inherits JS_Form

    '
    ' Global variable for class/module/form.
    '
    Private Property List() As New AD_clsUserList()

    '
    ' Global variable for Property of form.
    '
    Public Property UserID() As String
    Public Property UserName() As String

    ''' <summary>
    ''' Clearing first removes error icons left by an earlier attempt, and the function returns
    ''' False at the first failed check.
    ''' </summary>
    Private Function BefSave() As Boolean
        JS_Common.JS_ErrorPro.Clear()

        If JS_Funs.JS_ErrorValidate(txtUserName, "") Then
            Return False
        End If

        ' Equals compares ordinally and case-sensitively, so "abc" and "ABC" fail while two empty
        ' boxes pass.
        If Not txtUserPass1.Text.Equals(txtUserPass2.Text) Then
            JS_Common.JS_ErrorPro.SetIconAlignment(txtUserPass2, ErrorIconAlignment.MiddleLeft)
            JS_Common.JS_ErrorPro.SetError(txtUserPass2, "Mật khẩu xác nhận không khớp.")
            Return False
        End If

        Return True
    End Function

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        txtUserID.Text = UserID
        txtUserName.Text = UserName

        JS_ActionBar1.SaveEnable = True
        JS_ActionBar1.CloseEnable = True

        txtUserPass1.Focus()
    End Sub

    Private Sub JS_ActionBar1_ClickSave(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSave
        List.UserID = UserID
        List.UserPass = txtUserPass1.Text

        ' When PassReset returns False, DialogResult is left unchanged.
        If List.PassReset(txtUserName.Text) Then
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub JS_ActionBar1_ClickSaveBef(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSaveBef
        If Not BefSave() Then
            JS_ActionBar1.SaveEnable = True
            JS_ActionBar1.CloseEnable = True
            ' Failure sets the sender's Tag to "Deny".
            sender.Tag = "Deny"
        End If
    End Sub

End Class
