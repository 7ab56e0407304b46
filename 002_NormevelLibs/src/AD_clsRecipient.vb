' Holds one mail recipient's name and address with the subject, body and attachments AD_clsSMTP
' sends.
Imports System.Net.Mail

Public Class AD_clsRecipient
    Public Property Name As String
    Public Property Address As String
    Public Property Subject As String
    Public Property Msg As String
    Public Property Files As New List(Of Attachment)
End Class
