' Message dialog whose text, result style, visible buttons and icon are set by the caller before
' it is shown. Load fills the text, picks a logo file by application code and hides one button
' according to Button. Both buttons turn their click into a DialogResult that depends on
' ButtonStyle, and Enter and Esc are routed to whichever buttons stay visible. The logo image is
' created on load and disposed when the form is disposed.
Option Compare Text
Public Class JS_MsgShow
    Property Msg As String
    Property ButtonStyle As System.Windows.Forms.DialogResult
    Dim _Button As JS_MsgButton
    Dim _Logo As Image
    ''' <summary>
    ''' The icon is applied at once rather than stored, so it needs picIcon to exist; any value not
    ''' listed falls back to the warning icon.
    ''' </summary>
    Public WriteOnly Property ImageShow As JS_MsgImage
        Set(value As JS_MsgImage)
            Select Case value
                Case JS_MsgImage.Warning
                    picIcon.Image = My.Resources.warning
                Case JS_MsgImage.Question
                    picIcon.Image = My.Resources.about
                Case JS_MsgImage.StopOrQuit
                    picIcon.Image = My.Resources.forbidden
                Case Else
                    picIcon.Image = My.Resources.warning
            End Select
        End Set
    End Property

    ''' <summary>
    ''' This is only stored and takes effect in Load, so it must be set before the form is shown.
    ''' </summary>
    Public WriteOnly Property Button As JS_MsgButton
        Set(value As JS_MsgButton)
            _Button = value
        End Set
    End Property

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' A Retry ButtonStyle makes the pair answer Yes/No instead of OK/Cancel.
        Select Case ButtonStyle
            Case DialogResult.Retry
                DialogResult = DialogResult.Yes
            Case Else
                DialogResult = DialogResult.OK
        End Select
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Select Case ButtonStyle
            Case DialogResult.Retry
                DialogResult = DialogResult.No
            Case Else
                DialogResult = DialogResult.Cancel
        End Select
    End Sub

    Private Sub Me_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyData
            ' KeyData includes modifier keys, so Shift+Enter and similar combinations do not
            ' match. Hidden buttons are checked so a removed choice cannot be picked from the
            ' keyboard.
            Case 13 'Enter
                If btnOK.Visible Then btnOK_Click(btnOK, e)
            Case 27 'ESC
                If btnCancel.Visible Then btnCancel_Click(btnCancel, e)
        End Select
    End Sub

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        txtMsg.Text = Msg
        picIcon.UseDirectXPaint = 2
        picLogo.UseDirectXPaint = 2
        ' Option Compare Text makes these code matches case-insensitive. Any other code leaves
        ' picLogo unchanged and _Logo Nothing.
        Select Case JS_Common.Js_Svr.Svr.AppCode
            Case "JSK", "Welvotro"
                _Logo = Image.FromFile(String.Format("{0}\Devops_lg.png", My.Application.Info.DirectoryPath))
                picLogo.Image = _Logo
            Case "DEV", "ONE", "1DEV", "JSX"
                _Logo = Image.FromFile(String.Format("{0}\Dalrelin_lg.png", My.Application.Info.DirectoryPath))
                picLogo.Image = _Logo
        End Select
        Select Case _Button
            Case JS_MsgButton.OKOnly
                btnCancel.Visible = False
                ' The lone OK button takes Cancel's place.
                btnOK.Location = btnCancel.Location
                btnOK.Focus()
            Case JS_MsgButton.CancelOnly
                btnOK.Visible = False
                btnCancel.Focus()
        End Select
    End Sub

    Private Sub Me_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Clears any selection of the read-only text, placing the caret at the start; Shown
        ' repeats it for the first display.
        txtMsg.Select(0, 0)
    End Sub

    Private Sub JS_MsgShow_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtMsg.Select(0, 0)
    End Sub

    Private Sub Me_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' Image.FromFile keeps the file open until the image is disposed.
        If _Logo IsNot Nothing Then _Logo.Dispose()
    End Sub
End Class
