' Makes a banded grid header that fills down automatically and centres its caption.
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid

Public Class JS_HeaderBand
    Inherits GridBand
    Public Sub New()
        AutoFillDown = True
        AppearanceHeader.Options.UseTextOptions = True
        AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Center
    End Sub
End Class
