' Stand-in for DevExpress.Utils (not the vendor's code): the shared enums, format info, appearance objects,
' image options, SVG image holder, tool tips and the DX menu items that the Normevel controls use.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Namespace DevExpress.Utils

    Public Enum DefaultBoolean
        [True] = 0
        [False] = 1
        [Default] = 2
    End Enum
    Public Enum HorzAlignment
        [Default] = 0
        Near = 1
        Center = 2
        Far = 3
    End Enum
    Public Enum VertAlignment
        [Default] = 0
        Top = 1
        Center = 2
        Bottom = 3
    End Enum
    Public Enum WordWrap
        [Default] = 0
        Wrap = 1
        NoWrap = 2
    End Enum
    Public Enum Trimming
        [Default] = 0
        None = 1
        Character = 2
        Word = 3
        EllipsisCharacter = 4
    End Enum
    Public Enum FormatType
        None = 0
        Numeric = 1
        DateTime = 2
        Custom = 3
    End Enum
    Public Enum EditorShowMode
        [Default] = 0
        MouseDown = 1
        MouseUp = 2
        Click = 3
        MouseDownFocused = 4
    End Enum
    Public Enum Locations
        [Default] = 0
        Left = 1
        Right = 2
        Top = 3
        Bottom = 4
    End Enum
    Public Enum GroupElementLocation
        [Default] = 0
        BeforeText = 1
        AfterText = 2
    End Enum
    Public Enum ToolTipAnchor
        [Default] = 0
        Cursor = 1
        [Object] = 2
    End Enum

    ''' <summary>How a value is turned into display text (FormatType + .NET format string).</summary>
    Public Class FormatInfo
        Public Event Changed As EventHandler
        Private fType As FormatType = FormatType.None
        Private fString As String = ""
        Public Property FormatType As FormatType
            Get
                Return fType
            End Get
            Set(value As FormatType)
                fType = value : RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property FormatString As String
            Get
                Return fString
            End Get
            Set(value As String)
                fString = If(value, "") : RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property Format As IFormatProvider
        Public ReadOnly Property IsEmpty As Boolean
            Get
                Return fType = FormatType.None AndAlso fString = ""
            End Get
        End Property
        Public Sub Assign(info As FormatInfo)
            If info Is Nothing Then Return
            fType = info.FormatType : fString = info.FormatString : Format = info.Format
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
        ''' <summary>Formats a value: numbers and dates with FormatString, anything else by ToString.</summary>
        Public Overridable Function GetDisplayText(value As Object) As String
            If value Is Nothing OrElse value Is DBNull.Value Then Return ""
            Dim fs = fString
            If fs = "" OrElse fType = FormatType.None Then Return Convert.ToString(value)
            Try
                If fType = FormatType.Numeric AndAlso TypeOf value Is String Then
                    Dim d As Decimal
                    If Decimal.TryParse(CStr(value), d) Then value = d
                ElseIf fType = FormatType.DateTime AndAlso TypeOf value Is String Then
                    Dim d As Date
                    If Date.TryParse(CStr(value), d) Then value = d
                End If
                If fs.Contains("{") Then Return String.Format(Format, fs, value)
                If TypeOf value Is IFormattable Then Return DirectCast(value, IFormattable).ToString(fs, Format)
                Return Convert.ToString(value)
            Catch ex As FormatException
                Return Convert.ToString(value)
            End Try
        End Function
    End Class

    Public Class TextOptions
        Public Property HAlignment As HorzAlignment = HorzAlignment.Default
        Public Property VAlignment As VertAlignment = VertAlignment.Default
        Public Property WordWrap As WordWrap = WordWrap.Default
        Public Property Trimming As Trimming = Trimming.Default
        ''' <summary>ContentAlignment for a WinForms label/button from HAlignment/VAlignment.</summary>
        Public Function ToContentAlignment(Optional defH As HorzAlignment = HorzAlignment.Near, Optional defV As VertAlignment = VertAlignment.Center) As ContentAlignment
            Dim h = If(HAlignment = HorzAlignment.Default, defH, HAlignment)
            Dim v = If(VAlignment = VertAlignment.Default, defV, VAlignment)
            Dim col = If(h = HorzAlignment.Center, 1, If(h = HorzAlignment.Far, 2, 0))
            Dim row = If(v = VertAlignment.Top, 0, If(v = VertAlignment.Bottom, 2, 1))
            Return CType(1 << (row * 4 + col), ContentAlignment)
        End Function
        Public Function ToHorizontalAlignment() As HorizontalAlignment
            Select Case HAlignment
                Case HorzAlignment.Center : Return HorizontalAlignment.Center
                Case HorzAlignment.Far : Return HorizontalAlignment.Right
                Case Else : Return HorizontalAlignment.Left
            End Select
        End Function
    End Class

    Public Class AppearanceOptions
        Public Property UseFont As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseBackColor As Boolean
        Public Property UseBorderColor As Boolean
        Public Property UseTextOptions As Boolean
        Public Property UseImage As Boolean
    End Class

    ''' <summary>Font, colours and text options of a visual element; setting a value turns its Use flag on.</summary>
    Public Class AppearanceObject
        Implements IDisposable
        Private Shared fDefaultFont As Font = Control.DefaultFont
        Public Shared Property DefaultFont As Font
            Get
                Return fDefaultFont
            End Get
            Set(value As Font)
                If value IsNot Nothing Then fDefaultFont = value
            End Set
        End Property
        Public Shared Property DefaultMenuFont As Font = Control.DefaultFont

        Public Event Changed As EventHandler
        Private fFont As Font, fFore As Color = Color.Empty, fBack As Color = Color.Empty, fBack2 As Color = Color.Empty, fBorder As Color = Color.Empty
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As New TextOptions
        Public Sub New()
        End Sub
        Public Property Font As Font
            Get
                Return If(fFont, fDefaultFont)
            End Get
            Set(value As Font)
                fFont = value : Options.UseFont = value IsNot Nothing : OnChanged()
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return fFore
            End Get
            Set(value As Color)
                fFore = value : Options.UseForeColor = Not value.IsEmpty : OnChanged()
            End Set
        End Property
        Public Property BackColor As Color
            Get
                Return fBack
            End Get
            Set(value As Color)
                fBack = value : Options.UseBackColor = Not value.IsEmpty : OnChanged()
            End Set
        End Property
        Public Property BackColor2 As Color
            Get
                Return fBack2
            End Get
            Set(value As Color)
                fBack2 = value : OnChanged()
            End Set
        End Property
        Public Property BorderColor As Color
            Get
                Return fBorder
            End Get
            Set(value As Color)
                fBorder = value : Options.UseBorderColor = Not value.IsEmpty : OnChanged()
            End Set
        End Property
        Public Property Image As Image
        Public Property GradientMode As System.Drawing.Drawing2D.LinearGradientMode
        Public Property HAlignment As HorzAlignment
            Get
                Return TextOptions.HAlignment
            End Get
            Set(value As HorzAlignment)
                TextOptions.HAlignment = value : Options.UseTextOptions = True : OnChanged()
            End Set
        End Property
        Protected Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
        ''' <summary>True when a font was set explicitly.</summary>
        Public ReadOnly Property HasFont As Boolean
            Get
                Return fFont IsNot Nothing
            End Get
        End Property
        Public Sub Assign(src As AppearanceObject)
            If src Is Nothing Then Return
            fFont = src.fFont : fFore = src.fFore : fBack = src.fBack : fBack2 = src.fBack2 : fBorder = src.fBorder
            Options.UseFont = src.Options.UseFont : Options.UseForeColor = src.Options.UseForeColor
            Options.UseBackColor = src.Options.UseBackColor : Options.UseBorderColor = src.Options.UseBorderColor
            Options.UseTextOptions = src.Options.UseTextOptions : Options.UseImage = src.Options.UseImage
            TextOptions.HAlignment = src.TextOptions.HAlignment : TextOptions.VAlignment = src.TextOptions.VAlignment
            TextOptions.WordWrap = src.TextOptions.WordWrap : Image = src.Image
            OnChanged()
        End Sub
        Public Sub Reset()
            fFont = Nothing : fFore = Color.Empty : fBack = Color.Empty : fBack2 = Color.Empty : fBorder = Color.Empty
            Options.UseFont = False : Options.UseForeColor = False : Options.UseBackColor = False
            Options.UseBorderColor = False : Options.UseTextOptions = False
            OnChanged()
        End Sub
        ''' <summary>Copies the used font/colours onto a WinForms control.</summary>
        Public Sub ApplyTo(c As Control)
            If c Is Nothing Then Return
            If Options.UseFont AndAlso fFont IsNot Nothing Then c.Font = fFont
            If Options.UseForeColor AndAlso Not fFore.IsEmpty Then c.ForeColor = fFore
            If Options.UseBackColor AndAlso Not fBack.IsEmpty Then
                Try
                    c.BackColor = fBack
                Catch ex As ArgumentException ' transparent colour on a control that refuses it
                End Try
            End If
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class SerializableAppearanceObject
        Inherits AppearanceObject
    End Class

    ''' <summary>Appearances per state (bar items, bars, buttons).</summary>
    Public Class StateAppearances
        Public ReadOnly Property Normal As New AppearanceObject
        Public ReadOnly Property Hovered As New AppearanceObject
        Public ReadOnly Property Pressed As New AppearanceObject
        Public ReadOnly Property Disabled As New AppearanceObject
    End Class

    ''' <summary>Image settings shared by buttons, bar items, editors' buttons.</summary>
    Public Class ImageOptions
        Public Event Changed As EventHandler
        Private fImage As Image, fSvg As Svg.SvgImage
        Public Property Image As Image
            Get
                Return fImage
            End Get
            Set(value As Image)
                fImage = value : RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property LargeImage As Image
        Public Property SvgImage As Svg.SvgImage
            Get
                Return fSvg
            End Get
            Set(value As Svg.SvgImage)
                fSvg = value : RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property SvgImageSize As Size
        Public Property ImageIndex As Integer = -1
        Public Property LargeImageIndex As Integer = -1
        Public Property ImageList As Object
        Public Property Images As Object
        Public Property AllowGlyphSkinning As DefaultBoolean = DefaultBoolean.Default
        ''' <summary>The image to draw: Image, else the SVG holder's image.</summary>
        Public Function GetImage() As Image
            If fImage IsNot Nothing Then Return fImage
            If fSvg IsNot Nothing Then Return fSvg.Image
            Dim il = TryCast(If(ImageList, Images), ImageList)
            If il IsNot Nothing AndAlso ImageIndex >= 0 AndAlso ImageIndex < il.Images.Count Then Return il.Images(ImageIndex)
            Return Nothing
        End Function
    End Class

    Public Class KeyShortcut
        Public Sub New()
        End Sub
        Public Sub New(key As Keys)
            Me.Key = key
        End Sub
        Public Property Key As Keys
        Public Shared ReadOnly Property Empty As New KeyShortcut(Keys.None)
    End Class

    Public Class DXMouseEventArgs
        Inherits MouseEventArgs
        Public Sub New(buttons As MouseButtons, clicks As Integer, x As Integer, y As Integer, delta As Integer)
            MyBase.New(buttons, clicks, x, y, delta)
        End Sub
        Public Property Handled As Boolean
    End Class

    Public Class ToolTipItem
        Public Property Text As String = ""
    End Class
    Public Class ToolTipTitleItem
        Inherits ToolTipItem
    End Class
    Public Class SuperToolTip
        Public ReadOnly Property Items As New List(Of ToolTipItem)
        Public Sub New()
        End Sub
        Public Overrides Function ToString() As String
            Return String.Join(Environment.NewLine, Items.Select(Function(i) i.Text))
        End Function
    End Class
    ''' <summary>Keeps tool tip settings; controls show their ToolTip text through WinForms' ToolTip.</summary>
    Public Class ToolTipController
        Inherits System.ComponentModel.Component
        Public Property AllowHtmlText As Boolean
        Public Property Rounded As Boolean
        Public Property ShowBeak As Boolean
        Public Property InitialDelay As Integer = 500
        Public Shared ReadOnly Property DefaultController As New ToolTipController
    End Class

End Namespace

Namespace DevExpress.Utils.Svg
    ''' <summary>Holds the picture of an SVG resource (the stand-in keeps a raster image).</summary>
    <Serializable>
    Public Class SvgImage
        Public Sub New()
        End Sub
        Public Sub New(image As Image)
            Me.Image = image
        End Sub
        Public Sub New(stream As Stream)
            Try
                Me.Image = New Bitmap(stream)
            Catch ex As ArgumentException ' real SVG text: no raster picture
                Me.Image = New Bitmap(16, 16)
            End Try
        End Sub
        Public Property Image As Image
        Public Shared Function FromStream(stream As Stream) As SvgImage
            Return New SvgImage(stream)
        End Function
        Public Shared Function FromFile(path As String) As SvgImage
            Using fs = File.OpenRead(path)
                Return New SvgImage(fs)
            End Using
        End Function
        Public Shared Widening Operator CType(image As Bitmap) As SvgImage
            Return If(image Is Nothing, Nothing, New SvgImage(image))
        End Operator
        Public Shared Widening Operator CType(bytes As Byte()) As SvgImage
            If bytes Is Nothing Then Return Nothing
            Return New SvgImage(New MemoryStream(bytes))
        End Operator
    End Class
End Namespace

Namespace DevExpress.Utils.Menu
    Public Class DXMenuItem
        Public Event Click As EventHandler
        Public Sub New()
        End Sub
        Public Sub New(caption As String)
            Me.Caption = caption
        End Sub
        Public Sub New(caption As String, click As EventHandler)
            Me.Caption = caption
            If click IsNot Nothing Then AddHandler Me.Click, click
        End Sub
        Public Sub New(caption As String, click As EventHandler, image As Image)
            Me.New(caption, click)
            Me.Image = image
        End Sub
        Public Property Caption As String = ""
        Public Property Image As Image
        Public Property ImageOptions As New ImageOptions
        Public Property BeginGroup As Boolean
        Public Property Tag As Object
        Public Property Visible As Boolean = True
        Public Property Enabled As Boolean = True
        Public Property Shortcut As Shortcut
        Public Property Collection As DXMenuItemCollection
        Public Overridable Sub OnClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
        ''' <summary>The WinForms menu item that shows this item (built on demand).</summary>
        Friend Overridable Function ToToolStripItem() As ToolStripItem
            Dim t As New ToolStripMenuItem(Caption, If(Image, ImageOptions.GetImage())) With {.Enabled = Enabled, .Visible = True, .Tag = Me}
            AddHandler t.Click, Sub() OnClick()
            Return t
        End Function
    End Class
    Public Class DXMenuCheckItem
        Inherits DXMenuItem
        Public Event CheckedChanged As EventHandler
        Public Sub New()
        End Sub
        Public Sub New(caption As String)
            MyBase.New(caption)
        End Sub
        Public Sub New(caption As String, check As Boolean)
            MyBase.New(caption)
            Checked = check
        End Sub
        Public Property Checked As Boolean
        Public Overrides Sub OnClick()
            Checked = Not Checked
            RaiseEvent CheckedChanged(Me, EventArgs.Empty)
            MyBase.OnClick()
        End Sub
        Friend Overrides Function ToToolStripItem() As ToolStripItem
            Dim t = DirectCast(MyBase.ToToolStripItem(), ToolStripMenuItem)
            t.Checked = Checked
            Return t
        End Function
    End Class
    Public Class DXMenuItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of DXMenuItem)
        Protected Overrides Sub InsertItem(index As Integer, item As DXMenuItem)
            MyBase.InsertItem(index, item)
            If item IsNot Nothing Then item.Collection = Me
        End Sub
        Public Sub AddRange(items As IEnumerable(Of DXMenuItem))
            For Each i In items : Add(i) : Next
        End Sub
        Public Function Remove(caption As String) As Boolean
            Dim it = Me.FirstOrDefault(Function(i) i.Caption = caption)
            Return it IsNot Nothing AndAlso MyBase.Remove(it)
        End Function
    End Class
    Public Class DXSubMenuItem
        Inherits DXMenuItem
        Public Sub New()
        End Sub
        Public Sub New(caption As String)
            MyBase.New(caption)
        End Sub
        Public ReadOnly Property Items As New DXMenuItemCollection
        Friend Overrides Function ToToolStripItem() As ToolStripItem
            Dim t As New ToolStripMenuItem(Caption, If(Image, ImageOptions.GetImage())) With {.Enabled = Enabled, .Tag = Me}
            DXPopupMenu.FillItems(t.DropDownItems, Items)
            Return t
        End Function
    End Class
    Public Enum MenuViewType
        Menu = 0
        RibbonMiniToolbar = 1
    End Enum
    ''' <summary>A pop-up menu; ShowPopup shows it as a ContextMenuStrip.</summary>
    Public Class DXPopupMenu
        Inherits DXSubMenuItem
        Public Sub New()
        End Sub
        Public Sub New(caption As String)
            MyBase.New(caption)
        End Sub
        Public Property MenuViewType As MenuViewType
        Friend Shared Sub FillItems(target As ToolStripItemCollection, items As DXMenuItemCollection)
            For Each it In items
                If Not it.Visible Then Continue For
                If it.BeginGroup AndAlso target.Count > 0 Then target.Add(New ToolStripSeparator())
                target.Add(it.ToToolStripItem())
            Next
        End Sub
        Public Function CreateContextMenuStrip() As ContextMenuStrip
            Dim cms As New ContextMenuStrip()
            FillItems(cms.Items, Items)
            Return cms
        End Function
        Public Sub ShowPopup(control As Control, pt As Point)
            If Items.Count = 0 Then Return
            CreateContextMenuStrip().Show(control, pt)
        End Sub
    End Class
End Namespace
