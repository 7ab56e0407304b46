''' <summary>
''' Plain holder of lookup options; it has no behaviour of its own.
''' </summary>
Public Class AD_clsFindListed
    Public Property MenuID As String
    Public Property ListID As String
    Public Property FilterID As String
    Public Property Except As String
    Public Property IsMultiSelect As Boolean
End Class
