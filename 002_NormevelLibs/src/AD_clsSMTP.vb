' Builds and sends mail over SMTP using the account in Sender. Send with no arguments mails the
' single Recipient. Send with a list puts every listed address into one message but still takes
' subject, body and attachments from Recipient. Both check the sender settings, build a
' MailMessage and pass it to the private Send, which creates a fresh SmtpClient from Sender for
' each message.
Imports System.Net.Mail

Public Class AD_clsSMTP
    Public Property IsHtmlTag As Boolean = False
    Public Property Recipient As AD_clsRecipient
    Public Property Sender As AD_clsSender

    ''' <summary>
    ''' Creating both parts here lets callers set Sender and Recipient properties without checking
    ''' for Nothing.
    ''' </summary>
    Public Sub New()
        Sender = New AD_clsSender()
        Recipient = New AD_clsRecipient()
    End Sub

    ''' <summary>
    ''' The Attachment is built from the path at once and kept in Recipient.Files, which both public
    ''' Send overloads attach.
    ''' </summary>
    Public Sub FileAdd(_File As String)
        Dim fi As Attachment = New Attachment(_File)
        Recipient.Files.Add(fi)

    End Sub
    Public Function Send() As Boolean
        Dim ret As Boolean = False
        If Sender.Address.Equals("") OrElse Sender.Host.Equals("") Then
            JS_MsgBox("Anh/Chị chưa cấu hình Tài khoản gửi mail.", MsgBoxStyle.YesNo, JS_MsgImage.Warning, JS_MsgButton.OKOnly)
            Return ret
        End If

        ' No warning is shown for a missing recipient address; the method just returns False.
        If String.IsNullOrEmpty(Recipient.Address) Then
            Return ret
        End If

        Try
            ' Disposing the message also disposes its attachments, so files added with FileAdd
            ' can't be reused in a later Send.
            Using _From As MailMessage = New MailMessage()
            With _From
                .From = New MailAddress(Sender.Address, Sender.Name)
                .To.Add(New MailAddress(Recipient.Address, Recipient.Name))
                .Body = Recipient.Msg
                .Subject = Recipient.Subject
                .IsBodyHtml = IsHtmlTag
                If Not Recipient.Files Is Nothing Then
                    For Each fi As Attachment In Recipient.Files
                        .Attachments.Add(fi)
                    Next
                End If
            End With
            ret = Send(_From)
            End Using
        Catch ex As Exception
            JS_LogText(ex.Message)
        End Try
        Return ret
    End Function
    Public Function Send(_Recipients As List(Of AD_clsRecipient)) As Boolean
        Dim ret As Boolean = False
        If Sender.Address.Equals("") OrElse Sender.Host.Equals("") Then
            JS_MsgBox("Anh/Chị chưa cấu hình Tài khoản gửi mail.", MsgBoxStyle.YesNo, JS_MsgImage.Warning, JS_MsgButton.OKOnly)
            Return ret
        End If
        Try
            Dim _From As MailMessage = New MailMessage()
            With _From
                .From = New MailAddress(Sender.Address, Sender.Name)
                For Each item As AD_clsRecipient In _Recipients
                    .To.Add(New MailAddress(item.Address, item.Name))
                Next
                .Body = Recipient.Msg
                .Subject = Recipient.Subject
                .IsBodyHtml = IsHtmlTag
                If Not Recipient.Files Is Nothing Then
                    For Each fi As Attachment In Recipient.Files
                        .Attachments.Add(fi)
                    Next
                End If
            End With

            ret = Send(_From)
        Catch ex As Exception
            JS_LogText(ex.Message)
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Returns True only when client.Send finishes without an exception. Failures are logged and
    ''' give False, as do errors caught in the public overloads.
    ''' </summary>
    Private Function Send(_Msg As MailMessage) As Boolean
        Dim ret As Boolean = False
        Try
            Using client As SmtpClient = New SmtpClient()
            With client
                .Host = Sender.Host
                .Port = Sender.Port
                .EnableSsl = Sender.IsSSL
                .DeliveryMethod = SmtpDeliveryMethod.Network
                .UseDefaultCredentials = False
                .Credentials = New System.Net.NetworkCredential(Sender.Address, Sender.PassText)
            End With
            client.Send(_Msg)
            ret = True
            End Using
        Catch ex As Exception
            JS_LogText(ex.Message)
        End Try

        Return ret
    End Function
End Class
