''' <summary>
''' Template values nested under template_data; each defaults to an empty string.
''' </summary>
Public Class AD_clsZaloParas
    Public Property customer_name As String = ""
    Public Property customer_id As String = ""
    Public Property order_code As String = ""
    Public Property serial_number As String = ""
End Class
