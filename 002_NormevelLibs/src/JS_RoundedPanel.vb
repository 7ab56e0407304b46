''' <summary>
''' The login panel of AD_frmLoginOne: a PanelControl whose corners are cut round by CornerRadius
''' (0 keeps it square). The shape follows every size change.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class JS_RoundedPanel
    Inherits DevExpress.XtraEditors.PanelControl

    Private _CornerRadius As Integer = 0

    Public Property CornerRadius As Integer
        Get
            Return _CornerRadius
        End Get
        Set(value As Integer)
            _CornerRadius = value
            RoundRegion()
        End Set
    End Property

    Protected Overrides Sub OnSizeChanged(e As EventArgs)
        MyBase.OnSizeChanged(e)
        RoundRegion()
    End Sub

    Private Sub RoundRegion()
        Dim d As Integer = _CornerRadius * 2
        If d <= 0 OrElse Width <= d OrElse Height <= d Then
            Me.Region = Nothing
            Exit Sub
        End If
        Using path As New Drawing2D.GraphicsPath
            path.AddArc(0, 0, d, d, 180, 90)
            path.AddArc(Width - d, 0, d, d, 270, 90)
            path.AddArc(Width - d, Height - d, d, d, 0, 90)
            path.AddArc(0, Height - d, d, d, 90, 90)
            path.CloseFigure()
            Me.Region = New Region(path)
        End Using
    End Sub
End Class
