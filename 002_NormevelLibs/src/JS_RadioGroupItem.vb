' A radio group item that carries two extra free-form strings, Text1 and Text2, and exposes its
' Description as Text.
Imports DevExpress.XtraEditors.Controls

Public Class JS_RadioGroupItem
    Inherits RadioGroupItem
    Public Sub New()
        MyBase.New
    End Sub
    Public Property Text1 As String
    Public Property Text2 As String
    Public Shadows Property Text As String
        Get
            Return MyBase.Description
        End Get
        Set
            MyBase.Description = Value
        End Set
    End Property
    Public Sub New(Value As Object, Description As String)
        MyBase.New(Value, Description)
    End Sub
End Class
