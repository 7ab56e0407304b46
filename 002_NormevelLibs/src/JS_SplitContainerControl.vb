''' <summary>
''' A split container that adds two free-form string properties, Text1 and Text2.
''' </summary>
Public Class JS_SplitContainerControl
    Inherits DevExpress.XtraEditors.SplitContainerControl
    Public Sub New()
    End Sub
    Public Property Text1 As String
    Public Property Text2 As String
End Class
