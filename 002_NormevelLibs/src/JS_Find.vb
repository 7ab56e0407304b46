' Holds a field name, a function text and an untyped value together.
Imports System.Windows.Forms

Public Class JS_Find


    Public Property DataField As String = ""
    Public Property DataFunc As String = ""
    Public Property DataValue As Object

End Class
