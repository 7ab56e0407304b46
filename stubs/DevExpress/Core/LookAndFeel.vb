' Stand-in for DevExpress.LookAndFeel and DevExpress.Skins (not the vendor's code): skin names are kept
' (the program saves and reloads them); no skin is drawn. SkinManager/SkinCollectionHelper answer plainly.
Imports System.Drawing

Namespace DevExpress.LookAndFeel
    Public Enum LookAndFeelStyle
        Flat = 0
        UltraFlat = 1
        Style3D = 2
        Office2003 = 3
        Skin = 4
    End Enum

    ''' <summary>Look and feel of a control or of the application (Default).</summary>
    Public Class UserLookAndFeel
        Public Shared ReadOnly Property [Default] As New UserLookAndFeel(True)
        Public Shared Property CompactUIMode As Boolean
        Public Shared Sub ForceCompactUIMode(force As Boolean, Optional updateNow As Boolean = True)
            CompactUIMode = force
        End Sub
        Public Event StyleChanged As EventHandler
        Private ReadOnly fIsDefault As Boolean
        Private fSkin As String = "DevExpress Style"
        Public Sub New()
        End Sub
        Private Sub New(isDefault As Boolean)
            fIsDefault = isDefault
        End Sub
        Public Property UseDefaultLookAndFeel As Boolean = True
        Public Property UseWindowsXPTheme As Boolean
        Public Property Style As LookAndFeelStyle = LookAndFeelStyle.Skin
        Public Property SkinName As String
            Get
                Return fSkin
            End Get
            Set(value As String)
                fSkin = If(value, "")
                If Not fIsDefault Then UseDefaultLookAndFeel = False
                RaiseEvent StyleChanged(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property ActiveSvgPaletteName As String = ""
        ''' <summary>The skin in effect: the application default unless this object has its own.</summary>
        Public ReadOnly Property ActiveSkinName As String
            Get
                If Not fIsDefault AndAlso UseDefaultLookAndFeel Then Return [Default].SkinName
                Return fSkin
            End Get
        End Property
        Public ReadOnly Property ActiveStyle As LookAndFeelStyle
            Get
                Return If(Not fIsDefault AndAlso UseDefaultLookAndFeel, [Default].Style, Style)
            End Get
        End Property
        Public Sub SetSkinStyle(skinName As String)
            Style = LookAndFeelStyle.Skin
            Me.SkinName = skinName
        End Sub
        Public Sub SetSkinStyle(skinName As String, paletteName As String)
            ActiveSvgPaletteName = If(paletteName, "")
            SetSkinStyle(skinName)
        End Sub
        Public Sub SetDefaultStyle()
            UseDefaultLookAndFeel = True
        End Sub
        Public Sub Assign(src As UserLookAndFeel)
            If src Is Nothing Then Return
            fSkin = src.fSkin : Style = src.Style : UseDefaultLookAndFeel = src.UseDefaultLookAndFeel
        End Sub
    End Class

    ''' <summary>Component whose LookAndFeel is the application default one.</summary>
    Public Class DefaultLookAndFeel
        Inherits System.ComponentModel.Component
        Public Sub New()
        End Sub
        Public Sub New(container As System.ComponentModel.IContainer)
            container?.Add(Me)
        End Sub
        Public ReadOnly Property LookAndFeel As UserLookAndFeel
            Get
                Return UserLookAndFeel.Default
            End Get
        End Property
        Public Property EnableBonusSkins As Boolean
    End Class
End Namespace

Namespace DevExpress.Skins
    Public Enum SkinIconsSize
        Small = 0
        Large = 1
    End Enum
    Public NotInheritable Class SkinManager
        Public Shared Property FormSkinsEnabled As Boolean
        Public Shared Sub EnableFormSkins()
            FormSkinsEnabled = True
        End Sub
        Public Shared Sub EnableMdiFormSkins()
        End Sub
        Public Shared ReadOnly Property [Default] As New SkinManager
        ''' <summary>The skin names offered (the stand-in draws none of them).</summary>
        Public Shared ReadOnly Property SkinNames As String() = {"DevExpress Style", "DevExpress Dark Style", "Office 2019 Colorful", "Basic", "WXI", "The Bezier", "Blue", "Black"}
    End Class
    Public NotInheritable Class SkinCollectionHelper
        ''' <summary>A plain coloured square standing for the skin's icon.</summary>
        Public Shared Function GetSkinIcon(skinName As String, size As SkinIconsSize) As Image
            Dim px = If(size = SkinIconsSize.Small, 16, 32)
            Dim bmp As New Bitmap(px, px)
            Dim h = If(skinName, "").GetHashCode()
            Using g = Graphics.FromImage(bmp), b As New SolidBrush(Color.FromArgb(255, (h And &HFF), (h >> 8) And &HFF, (h >> 16) And &HFF))
                g.FillRectangle(b, 1, 1, px - 2, px - 2)
                g.DrawRectangle(Pens.Gray, 0, 0, px - 1, px - 1)
            End Using
            Return bmp
        End Function
    End Class
End Namespace
