''' <summary>
''' A tab page that adds two free-form string properties, Text1 and Text2.
''' </summary>
Public Class JS_XtraTabPage
    Inherits DevExpress.XtraTab.XtraTabPage
    Public Sub New()
    End Sub
    Public Property Text1 As String
    Public Property Text2 As String
End Class
