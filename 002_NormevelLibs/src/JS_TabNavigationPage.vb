''' <summary>
''' A tab navigation page with two extra free-form strings and a Text property that reads and writes
''' the page's Caption.
''' </summary>
Public Class JS_TabNavigationPage
    Inherits DevExpress.XtraBars.Navigation.TabNavigationPage
    Public Sub New()
    End Sub
    Public Property Text1 As String
    Public Property Text2 As String

    Overloads Property Text As String
        Get
            Return MyBase.Caption
        End Get
        Set(value As String)
            MyBase.Caption = value
        End Set
    End Property

End Class
