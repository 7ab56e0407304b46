''' <summary>
''' Message body serialised to JSON; the property names become the JSON keys.
''' </summary>
Public Class AD_clsZaloMsg
    Public Property oa_id As String = ""
    Public Property phone As String = ""
    Public Property template_id As String = ""
    Public Property template_data As New AD_clsZaloParas
End Class
