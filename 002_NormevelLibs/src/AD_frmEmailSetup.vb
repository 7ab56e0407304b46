''' <summary>
''' Shows the sender settings of an AD_clsSMTP object in editable controls and writes edits back to
''' it. DataLoad reads the sender through User_Get and sets iStatus to 1. Edit raises iStatus to 3,
''' Undo reloads, and Save copies the controls back. While iStatus is above 1, typing an address
''' fills in host, port and SSL for a few known mail domains.
''' </summary>
Public Class AD_frmEmailSetup
#Region "Declare"
    Private WithEvents SMTP As New AD_clsSMTP

#End Region

#Region "Method"
    Private Sub DataLoad()
        With SMTP.Sender
            .User_Get()
            ' The user name comes from JS_LoginName, not from the sender, so ClickSave never
            ' writes it back.
            txtUserName.Text = JS_LoginName
            txtEmailAddr.Text = .Address
            txtEmailPass.Text = .PassText
            txtEmailHost.Text = .Host
            nudEmailPort.Value = .Port
            chkIsSSL.Checked = .IsSSL
        End With

        MenuAllow.IsEdit = True
        iStatus = 1
    End Sub

#End Region

#Region "Event"
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DataLoad()

        txtEmailAddr.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        txtEmailAddr.Properties.Mask.EditMask = "\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*"
    End Sub

    Private Sub ClickEdit(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickEdit
        iStatus = 3
    End Sub

    Private Sub ClickUndo(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickUndo
        DataLoad()
    End Sub

    Private Sub ClickSave(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSave
        With SMTP.Sender
            .Address = txtEmailAddr.Text
            .PassText = txtEmailPass.Text
            .Host = txtEmailHost.Text
            .Port = CType(nudEmailPort.Value, Integer)
            .IsSSL = chkIsSSL.Checked
            ' If User_Save fails, iStatus stays at 3, so the entered values remain editable.
            If .User_Save() Then iStatus = 1
        End With
    End Sub

    Private Sub txtEmailAddr_TextChanged(sender As Object, e As EventArgs) Handles txtEmailAddr.TextChanged
        If iStatus > 1 AndAlso txtEmailAddr.Enabled Then
            ' These are substring matches taken in order, and outlook.com addresses get the same
            ' host as live.com ones.
            If txtEmailAddr.Text.ToString.Contains("gmail.com") Then
                txtEmailHost.Text = "smtp.gmail.com"
                nudEmailPort.Value = 587
                chkIsSSL.Checked = True
            ElseIf txtEmailAddr.Text.ToString.Contains("live.com") Then
                txtEmailHost.Text = "smtp.live.com"
                nudEmailPort.Value = 587
                chkIsSSL.Checked = True
            ElseIf txtEmailAddr.Text.ToString.Contains("outlook.com") Then
                txtEmailHost.Text = "smtp.live.com"
                nudEmailPort.Value = 587
                chkIsSSL.Checked = True
            End If
        End If
    End Sub

#End Region

End Class
