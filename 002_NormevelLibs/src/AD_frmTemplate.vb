''' <summary>
''' Blank template; all of its layout lives in the designer file.
''' </summary>
Public Class AD_frmTemplate

End Class
