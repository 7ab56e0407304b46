' Stand-in for DevExpress.XtraEditors container and button controls (not the vendor's code): SimpleButton,
' DropDownButton, LabelControl, PanelControl, GroupControl (+ header buttons), SplitContainerControl, DataNavigator,
' DevExpress.Utils.FlyoutPanel, ButtonsPanelControl.GroupBoxButton and the DXErrorProvider component.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.ButtonPanel
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.Utils.Menu
    ''' <summary>A drop-down that a DropDownButton can show (PopupMenu, DXPopupMenu ...).</summary>
    Public Interface IDXDropDownControl
        Sub Show(manager As Object, control As Control, pos As Point)
    End Interface
End Namespace

Namespace DevExpress.XtraEditors
    Public Enum DropDownArrowStyle
        [Default] = 0
        Show = 1
        Hide = 2
        SplitButton = 3
        Hidden = 4
    End Enum
    Public Enum LabelAutoSizeMode
        [Default] = 0
        None = 1
        Horizontal = 2
        Vertical = 3
    End Enum
    Public Enum SplitFixedPanel
        None = 0
        Panel1 = 1
        Panel2 = 2
    End Enum
    Public Enum SplitCollapsePanel
        None = 0
        Panel1 = 1
        Panel2 = 2
    End Enum
    Public Enum SplitPanelVisibility
        Both = 0
        Panel1 = 1
        Panel2 = 2
    End Enum
    Public Enum NavigatorButtonsTextLocation
        None = 0
        Begin = 1
        [End] = 2
        Center = 3
    End Enum

    Public Class SimpleButtonImageOptions
        Inherits ImageOptions
        Public Property Location As ImageLocation = ImageLocation.Default
        Public Property ImageToTextAlignment As ImageAlignToText = ImageAlignToText.None
        Public Property ImageToTextIndent As Integer = -1
    End Class

    ''' <summary>A painted push button (IButtonControl: DialogResult, AcceptButton/CancelButton).</summary>
    Public Class BaseButton
        Inherits BaseControl
        Implements IButtonControl
        Private fPressed As Boolean, fHot As Boolean, fDefault As Boolean
        Private Shared fSkipping As Boolean
        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            SetStyle(ControlStyles.StandardClick Or ControlStyles.StandardDoubleClick, True)
            AddHandler Appearance.Changed, Sub() OnAppearanceChanged()
            AddHandler ImageOptions.Changed, Sub()
                                                 AdjustAutoSize()
                                                 Invalidate()
                                             End Sub
        End Sub
        Private Sub OnAppearanceChanged()
            Appearance.ApplyTo(Me)
            AdjustAutoSize()
            Invalidate()
        End Sub
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property AppearanceHovered As New AppearanceObject
        Public ReadOnly Property AppearancePressed As New AppearanceObject
        Public ReadOnly Property AppearanceDisabled As New AppearanceObject
        Public ReadOnly Property ImageOptions As New SimpleButtonImageOptions
        Public Property Image As Image
            Get
                Return ImageOptions.Image
            End Get
            Set(value As Image)
                ImageOptions.Image = value
            End Set
        End Property
        Public Property ImageLocation As ImageLocation
            Get
                Return ImageOptions.Location
            End Get
            Set(value As ImageLocation)
                ImageOptions.Location = value
            End Set
        End Property
        Public Property DialogResult As DialogResult Implements IButtonControl.DialogResult
        Public Property AllowFocus As Boolean = True
        Public Property ShowFocus As Boolean = True
        Public Property AllowHtmlDraw As DefaultBoolean
        Public Property AutoWidthInLayoutControl As Boolean
        Public Property PaintStyle As Integer
        Public Sub NotifyDefault(value As Boolean) Implements IButtonControl.NotifyDefault
            fDefault = value : Invalidate()
        End Sub
        Public Sub PerformClick() Implements IButtonControl.PerformClick
            If CanSelect OrElse Enabled Then OnClick(EventArgs.Empty)
        End Sub
        Protected Overrides Sub OnClick(e As EventArgs)
            If AllowFocus AndAlso CanFocus AndAlso Not Focused Then Focus()
            Dim f = FindForm()
            MyBase.OnClick(e)
            If f IsNot Nothing AndAlso DialogResult <> DialogResult.None Then f.DialogResult = DialogResult
        End Sub
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If e.Button = MouseButtons.Left Then fPressed = True : Invalidate()
            MyBase.OnMouseDown(e)
        End Sub
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            fPressed = False : Invalidate()
            MyBase.OnMouseUp(e)
        End Sub
        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            fHot = True : Invalidate()
            MyBase.OnMouseEnter(e)
        End Sub
        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            fHot = False : fPressed = False : Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub
        Protected Overrides Sub OnKeyUp(e As KeyEventArgs)
            MyBase.OnKeyUp(e)
            If Not e.Handled AndAlso e.KeyCode = Keys.Space Then PerformClick()
        End Sub
        Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean
            If keyData = Keys.Enter AndAlso Focused Then PerformClick() : Return True
            Return MyBase.ProcessDialogKey(keyData)
        End Function
        Protected Overrides Sub OnGotFocus(e As EventArgs)
            If Not AllowFocus Then
                ' One hop only: a container holding nothing but such buttons would otherwise pass focus round forever.
                If Not fSkipping Then
                    fSkipping = True
                    Try
                        Parent?.SelectNextControl(Me, True, True, True, True)
                    Finally
                        fSkipping = False
                    End Try
                End If
                Return
            End If
            Invalidate()
            MyBase.OnGotFocus(e)
        End Sub
        Protected Overrides Sub OnLostFocus(e As EventArgs)
            Invalidate()
            MyBase.OnLostFocus(e)
        End Sub
        Protected Overrides Sub OnTextChanged(e As EventArgs)
            AdjustAutoSize()
            Invalidate()
            MyBase.OnTextChanged(e)
        End Sub
        Protected Overrides Sub OnFontChanged(e As EventArgs)
            AdjustAutoSize()
            MyBase.OnFontChanged(e)
        End Sub
        <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
        Public Overrides Property AutoSize As Boolean
            Get
                Return MyBase.AutoSize
            End Get
            Set(value As Boolean)
                MyBase.AutoSize = value : AdjustAutoSize()
            End Set
        End Property
        ' Width for text, image and arrow (AutoSize).
        Public Overrides Function GetPreferredSize(proposedSize As Size) As Size
            Dim img = ImageOptions.GetImage()
            Dim h = Math.Max(Height, Font.Height + 8)
            Dim w = 12 + If(String.IsNullOrEmpty(Text), 0, TextRenderer.MeasureText(Text, Font).Width) + If(img Is Nothing, 0, Math.Min(img.Width, h - 4) + 3) + ArrowWidth
            Return New Size(w, h)
        End Function
        Protected Sub AdjustAutoSize()
            If Not AutoSize Then Return
            Dim sz = GetPreferredSize(Size.Empty)
            If sz.Width <> Width Then Width = sz.Width
        End Sub
        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            Invalidate()
            MyBase.OnEnabledChanged(e)
        End Sub
        ''' <summary>Width kept on the right for a drop-down arrow (DropDownButton).</summary>
        Protected Overridable ReadOnly Property ArrowWidth As Integer
            Get
                Return 0
            End Get
        End Property
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics, r = ClientRectangle
            Dim back = If(Appearance.Options.UseBackColor AndAlso Not Appearance.BackColor.IsEmpty, Appearance.BackColor, If(fHot, SystemColors.ControlLight, SystemColors.Control))
            If fPressed Then back = SystemColors.ControlDark
            Using b As New SolidBrush(back)
                g.FillRectangle(b, r)
            End Using
            ControlPaint.DrawBorder(g, r, If(fDefault OrElse Focused, SystemColors.Highlight, SystemColors.ControlDark), ButtonBorderStyle.Solid)
            Dim content = New Rectangle(r.X + 3, r.Y + 2, r.Width - 6 - ArrowWidth, r.Height - 4)
            Dim img = ImageOptions.GetImage()
            If img IsNot Nothing Then
                ' An image-to-text alignment puts the image beside the text, whatever its Location says.
                Dim onlyImage = String.IsNullOrEmpty(Text) OrElse ImageOptions.ImageToTextAlignment = ImageAlignToText.None AndAlso (ImageOptions.Location = ImageLocation.MiddleCenter OrElse ImageOptions.Location = ImageLocation.TopCenter)
                Dim isz = New Size(Math.Min(img.Width, content.Height), Math.Min(img.Height, content.Height))
                Dim ix = If(onlyImage AndAlso String.IsNullOrEmpty(Text), content.X + (content.Width - isz.Width) \ 2, content.X)
                If onlyImage AndAlso Not String.IsNullOrEmpty(Text) AndAlso ImageOptions.Location = ImageLocation.TopCenter Then
                    g.DrawImage(img, New Rectangle(content.X + (content.Width - isz.Width) \ 2, content.Y, isz.Width, isz.Height))
                    content = New Rectangle(content.X, content.Y + isz.Height, content.Width, content.Height - isz.Height)
                Else
                    g.DrawImage(img, New Rectangle(ix, content.Y + (content.Height - isz.Height) \ 2, isz.Width, isz.Height))
                    If Not String.IsNullOrEmpty(Text) Then content = New Rectangle(content.X + isz.Width + 3, content.Y, content.Width - isz.Width - 3, content.Height)
                End If
            End If
            If Not String.IsNullOrEmpty(Text) Then
                Dim fore = If(Not Enabled, SystemColors.GrayText, If(Appearance.Options.UseForeColor AndAlso Not Appearance.ForeColor.IsEmpty, Appearance.ForeColor, ForeColor))
                Dim fl = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine
                Select Case If(Appearance.Options.UseTextOptions, Appearance.TextOptions.HAlignment, HorzAlignment.Center)
                    Case HorzAlignment.Near : fl = fl Or TextFormatFlags.Left
                    Case HorzAlignment.Far : fl = fl Or TextFormatFlags.Right
                    Case Else : fl = fl Or TextFormatFlags.HorizontalCenter
                End Select
                TextRenderer.DrawText(g, Text, Font, content, fore, fl)
            End If
        End Sub
        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(75, 23)
            End Get
        End Property
    End Class

    Public Class SimpleButton
        Inherits BaseButton
    End Class

    ''' <summary>A button with a drop-down arrow; the arrow part calls OnArrowClick, which shows DropDownControl.</summary>
    Public Class DropDownButton
        Inherits SimpleButton
        Public Event ArrowButtonClick As EventHandler
        Public Event ShowDropDownControl As EventHandler
        Private fArrowStyle As DropDownArrowStyle = DropDownArrowStyle.Default
        Public Property DropDownArrowStyle As DropDownArrowStyle
            Get
                Return fArrowStyle
            End Get
            Set(value As DropDownArrowStyle)
                fArrowStyle = value : AdjustAutoSize() : Invalidate()
            End Set
        End Property
        ''' <summary>ContextMenuStrip, DXPopupMenu or any IDXDropDownControl (e.g. a bar PopupMenu).</summary>
        Public Property DropDownControl As Object
        Public Property ActAsDropDown As Boolean
        Public Property MenuManager As Object
        Protected Overrides ReadOnly Property ArrowWidth As Integer
            Get
                Return If(fArrowStyle = DropDownArrowStyle.Hide OrElse fArrowStyle = DropDownArrowStyle.Hidden, 0, 16)
            End Get
        End Property
        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
        End Sub
        Private fArrowHit As Boolean
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            fArrowHit = ArrowWidth > 0 AndAlso e.X >= Width - ArrowWidth
            MyBase.OnMouseDown(e)
        End Sub
        Protected Overrides Sub OnClick(e As EventArgs)
            If fArrowHit OrElse ActAsDropDown Then
                fArrowHit = False
                OnArrowClick()
                Return
            End If
            MyBase.OnClick(e)
        End Sub
        ''' <summary>Shows the drop-down (ContextMenuStrip, DXPopupMenu or IDXDropDownControl) under the button.</summary>
        Protected Overridable Sub OnArrowClick()
            RaiseEvent ArrowButtonClick(Me, EventArgs.Empty)
            ShowDropDown()
        End Sub
        Public Sub ShowDropDown()
            Dim pt As New Point(0, Height)
            If TypeOf DropDownControl Is ContextMenuStrip Then
                DirectCast(DropDownControl, ContextMenuStrip).Show(Me, pt)
            ElseIf TypeOf DropDownControl Is Utils.Menu.DXPopupMenu Then
                DirectCast(DropDownControl, Utils.Menu.DXPopupMenu).ShowPopup(Me, pt)
            ElseIf TypeOf DropDownControl Is Utils.Menu.IDXDropDownControl Then
                DirectCast(DropDownControl, Utils.Menu.IDXDropDownControl).Show(MenuManager, Me, pt)
            End If
            RaiseEvent ShowDropDownControl(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If ArrowWidth = 0 Then Return
            Dim x = Width - ArrowWidth, cy = Height \ 2
            If fArrowStyle = DropDownArrowStyle.SplitButton OrElse fArrowStyle = DropDownArrowStyle.Default Then e.Graphics.DrawLine(SystemPens.ControlDark, x, 3, x, Height - 4)
            Dim cx = x + ArrowWidth \ 2
            e.Graphics.FillPolygon(If(Enabled, SystemBrushes.ControlText, SystemBrushes.GrayText), {New Point(cx - 4, cy - 2), New Point(cx + 4, cy - 2), New Point(cx, cy + 2)})
        End Sub
    End Class

    ''' <summary>A painted label: Appearance font/colours/alignment, AutoSizeMode.</summary>
    Public Class LabelControl
        Inherits BaseControl
        Private fAutoSizeMode As LabelAutoSizeMode = LabelAutoSizeMode.Default
        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
            SetStyle(ControlStyles.Selectable, False)
            TabStop = False
            BackColor = Color.Transparent
            AddHandler Appearance.Changed, Sub()
                                               Appearance.ApplyTo(Me)
                                               AdjustSize()
                                               Invalidate()
                                           End Sub
        End Sub
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property AppearanceHovered As New AppearanceObject
        Public ReadOnly Property AppearancePressed As New AppearanceObject
        Public ReadOnly Property AppearanceDisabled As New AppearanceObject
        Public ReadOnly Property ImageOptions As New ImageOptions
        Public Property ImageAlignToText As ImageAlignToText
        Public Property AllowHtmlString As Boolean
        Public Property LineVisible As Boolean
        Public Property LineLocation As Integer
        Public Property ShowLineShadow As Boolean
        Public Property AutoSizeMode As LabelAutoSizeMode
            Get
                Return fAutoSizeMode
            End Get
            Set(value As LabelAutoSizeMode)
                fAutoSizeMode = value : AdjustSize()
            End Set
        End Property
        Private Function Flags() As TextFormatFlags
            Dim fl = TextFormatFlags.NoPrefix
            Dim wrap = fAutoSizeMode = LabelAutoSizeMode.Vertical OrElse (fAutoSizeMode = LabelAutoSizeMode.None AndAlso Appearance.TextOptions.WordWrap = WordWrap.Wrap)
            fl = fl Or If(wrap, TextFormatFlags.WordBreak, TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis)
            Dim t = Appearance.TextOptions
            Select Case t.HAlignment
                Case HorzAlignment.Center : fl = fl Or TextFormatFlags.HorizontalCenter
                Case HorzAlignment.Far : fl = fl Or TextFormatFlags.Right
            End Select
            Select Case t.VAlignment
                Case VertAlignment.Center : fl = fl Or TextFormatFlags.VerticalCenter
                Case VertAlignment.Bottom : fl = fl Or TextFormatFlags.Bottom
                Case VertAlignment.Default : If Not wrap Then fl = fl Or TextFormatFlags.VerticalCenter
            End Select
            Return fl
        End Function
        Private Sub AdjustSize()
            If fAutoSizeMode = LabelAutoSizeMode.None Then Return
            Dim txt = If(String.IsNullOrEmpty(Text), " ", Text)
            If fAutoSizeMode = LabelAutoSizeMode.Vertical Then
                Dim sz = TextRenderer.MeasureText(txt, Font, New Size(Math.Max(1, Width), Integer.MaxValue), TextFormatFlags.WordBreak)
                Height = sz.Height + 2
            Else
                Dim sz = TextRenderer.MeasureText(txt, Font)
                Dim img = ImageOptions.GetImage()
                Size = New Size(sz.Width + If(img Is Nothing, 0, img.Width + 3), Math.Max(sz.Height, If(img Is Nothing, 0, img.Height)))
            End If
        End Sub
        Protected Overrides Sub OnTextChanged(e As EventArgs)
            AdjustSize() : Invalidate()
            MyBase.OnTextChanged(e)
        End Sub
        Protected Overrides Sub OnFontChanged(e As EventArgs)
            AdjustSize() : Invalidate()
            MyBase.OnFontChanged(e)
        End Sub
        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            If fAutoSizeMode = LabelAutoSizeMode.Vertical Then AdjustSize()
        End Sub
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim r = ClientRectangle
            Dim img = ImageOptions.GetImage()
            If img IsNot Nothing Then
                e.Graphics.DrawImage(img, r.X, r.Y + Math.Max(0, (r.Height - img.Height) \ 2), img.Width, img.Height)
                r = New Rectangle(r.X + img.Width + 3, r.Y, Math.Max(0, r.Width - img.Width - 3), r.Height)
            End If
            Dim fore = If(Enabled, ForeColor, SystemColors.GrayText)
            TextRenderer.DrawText(e.Graphics, Text, Font, r, fore, Flags())
        End Sub
        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(63, 13)
            End Get
        End Property
    End Class

    ''' <summary>A Panel with DevExpress border styles and Appearance; ISupportInitialize for the designers.</summary>
    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize
        Private fBorder As BorderStyles = BorderStyles.Default
        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor, True)
            AddHandler Appearance.Changed, Sub()
                                               Appearance.ApplyTo(Me)
                                               Invalidate()
                                           End Sub
        End Sub
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property LookAndFeel As New LookAndFeel.UserLookAndFeel
        Public Property ContentImage As Image
        Public Property ContentImageAlignment As ContentAlignment = ContentAlignment.MiddleCenter
        Public Property AllowTouchScroll As Boolean
        Public Property ToolTip As String = ""
        Public Shadows Property BorderStyle As BorderStyles
            Get
                Return fBorder
            End Get
            Set(value As BorderStyles)
                fBorder = value : PerformLayout() : Invalidate()
            End Set
        End Property
        Public ReadOnly Property IsDesignMode As Boolean
            Get
                Return DesignMode
            End Get
        End Property
        Protected ReadOnly Property BorderWidth As Integer
            Get
                Return If(fBorder = BorderStyles.NoBorder, 0, 1)
            End Get
        End Property
        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Dim r = MyBase.DisplayRectangle
                Dim b = BorderWidth
                Return New Rectangle(r.X + b, r.Y + b, Math.Max(0, r.Width - 2 * b), Math.Max(0, r.Height - 2 * b))
            End Get
        End Property
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If ContentImage IsNot Nothing Then
                Dim r = ClientRectangle, sz = ContentImage.Size
                Dim x = r.X + (r.Width - sz.Width) \ 2, y = r.Y + (r.Height - sz.Height) \ 2
                e.Graphics.DrawImage(ContentImage, x, y, sz.Width, sz.Height)
            End If
            If BorderWidth > 0 Then
                Dim c = If(Appearance.Options.UseBorderColor AndAlso Not Appearance.BorderColor.IsEmpty, Appearance.BorderColor, SystemColors.ControlDark)
                ControlPaint.DrawBorder(e.Graphics, ClientRectangle, c, ButtonBorderStyle.Solid)
            End If
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            OnEndInit()
        End Sub
        Protected Overridable Sub OnEndInit()
            Appearance.ApplyTo(Me)
        End Sub
    End Class

    Public Class GroupCaptionImageOptions
        Inherits ImageOptions
        Public Property Location As GroupElementLocation
    End Class

    ''' <summary>A panel with a caption bar (Text) and header buttons (CustomHeaderButtons) raising CustomButtonClick.</summary>
    Public Class GroupControl
        Inherits PanelControl
        Public Event CustomButtonClick As XtraBars.Docking2010.BaseButtonEventHandler
        Public Event CustomButtonChecked As XtraBars.Docking2010.BaseButtonEventHandler
        Public Event CustomButtonUnchecked As XtraBars.Docking2010.BaseButtonEventHandler
        Private ReadOnly fButtonRects As New List(Of KeyValuePair(Of Rectangle, IBaseButton))
        Public Sub New()
            AddHandler AppearanceCaption.Changed, Sub() Invalidate()
            AddHandler CustomHeaderButtons.CollectionChanged, Sub() Invalidate()
        End Sub
        Public ReadOnly Property AppearanceCaption As New AppearanceObject
        Public ReadOnly Property CaptionImageOptions As New GroupCaptionImageOptions
        Public ReadOnly Property CustomHeaderButtons As New ObservableButtonCollection
        Public Property CaptionLocation As Locations = Locations.Default
        Public Property CustomHeaderButtonsLocation As GroupElementLocation = GroupElementLocation.Default
        Public Property ShowCaption As Boolean = True
        Public Property GroupStyle As Integer
        <Browsable(True), EditorBrowsable(EditorBrowsableState.Always), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value : Invalidate()
            End Set
        End Property
        Private ReadOnly Property CaptionFont As Font
            Get
                Return If(AppearanceCaption.HasFont, AppearanceCaption.Font, Font)
            End Get
        End Property
        Protected ReadOnly Property CaptionHeight As Integer
            Get
                If Not ShowCaption Then Return 0
                Return Math.Max(20, CaptionFont.Height + 8)
            End Get
        End Property
        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Dim r = MyBase.DisplayRectangle
                Dim h = CaptionHeight
                Return New Rectangle(r.X, r.Y + h, r.Width, Math.Max(0, r.Height - h))
            End Get
        End Property
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Not ShowCaption Then Return
            Dim g = e.Graphics
            Dim hr As New Rectangle(0, 0, Width, CaptionHeight)
            Dim back = If(AppearanceCaption.Options.UseBackColor AndAlso Not AppearanceCaption.BackColor.IsEmpty, AppearanceCaption.BackColor, SystemColors.ControlLight)
            Using b As New SolidBrush(back)
                g.FillRectangle(b, hr)
            End Using
            g.DrawLine(SystemPens.ControlDark, 0, hr.Bottom - 1, Width, hr.Bottom - 1)
            ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            Dim x = 6
            Dim img = CaptionImageOptions.GetImage()
            If img IsNot Nothing Then
                Dim s = Math.Min(16, hr.Height - 4)
                g.DrawImage(img, x, (hr.Height - s) \ 2, s, s) : x += s + 4
            End If
            ' header buttons on the right
            fButtonRects.Clear()
            Dim bx = Width - 4
            For Each btn In CustomHeaderButtons.Reverse()
                Dim p = btn.Properties
                If p Is Nothing OrElse Not p.Visible Then Continue For
                Dim bimg = p.ImageOptions?.GetImage()
                Dim cap = If(TypeOf btn Is ButtonsPanelControl.GroupBoxButton AndAlso Not DirectCast(btn, ButtonsPanelControl.GroupBoxButton).UseCaption, "", p.Caption)
                Dim w = 6 + If(bimg Is Nothing, 0, 16) + If(String.IsNullOrEmpty(cap), 0, TextRenderer.MeasureText(cap, Font).Width + 2)
                w = Math.Max(w, 20)
                Dim r As New Rectangle(bx - w, 2, w, hr.Height - 4)
                bx -= w + 2
                ControlPaint.DrawBorder(g, r, If(p.Checked, SystemColors.Highlight, SystemColors.ControlDark), ButtonBorderStyle.Solid)
                Dim tx = r.X + 3
                If bimg IsNot Nothing Then g.DrawImage(bimg, tx, r.Y + (r.Height - 16) \ 2, 16, 16) : tx += 17
                If Not String.IsNullOrEmpty(cap) Then TextRenderer.DrawText(g, cap, Font, New Rectangle(tx, r.Y, r.Right - tx, r.Height), If(p.Enabled, ForeColor, SystemColors.GrayText), TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
                fButtonRects.Add(New KeyValuePair(Of Rectangle, IBaseButton)(r, btn))
                If Not String.IsNullOrEmpty(p.ToolTip) Then BaseControl.TipProvider.SetToolTip(Me, p.ToolTip)
            Next
            Dim fore = If(AppearanceCaption.Options.UseForeColor AndAlso Not AppearanceCaption.ForeColor.IsEmpty, AppearanceCaption.ForeColor, ForeColor)
            TextRenderer.DrawText(g, Text, CaptionFont, New Rectangle(x, 0, Math.Max(0, bx - x), hr.Height), fore, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
        End Sub
        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            For Each kv In fButtonRects
                If kv.Key.Contains(e.Location) AndAlso kv.Value.Properties.Enabled Then
                    PerformButtonClick(kv.Value) : Return
                End If
            Next
        End Sub
        ''' <summary>Clicks a header button as the user would.</summary>
        Public Sub PerformButtonClick(button As IBaseButton)
            Dim args As New XtraBars.Docking2010.BaseButtonEventArgs(button)
            Dim gb = TryCast(button, ButtonsPanelControl.GroupBoxButton)
            If gb IsNot Nothing AndAlso gb.Style = XtraBars.Docking2010.ButtonStyle.CheckButton Then
                button.Properties.Checked = Not button.Properties.Checked
                If button.Properties.Checked Then RaiseEvent CustomButtonChecked(Me, args) Else RaiseEvent CustomButtonUnchecked(Me, args)
                Invalidate()
            End If
            RaiseEvent CustomButtonClick(Me, args)
        End Sub
        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub
    End Class

    Public Class ObservableButtonCollection
        Inherits BaseButtonCollection
        Public Event CollectionChanged As EventHandler
        Protected Overrides Sub InsertItem(index As Integer, item As IBaseButton)
            MyBase.InsertItem(index, item) : RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index) : RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems() : RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>One side of a SplitContainerControl.</summary>
    Public Class SplitGroupPanel
        Inherits PanelControl
        Public Sub New()
            BorderStyle = BorderStyles.NoBorder
        End Sub
    End Class

    ''' <summary>Two panels with a draggable splitter (Horizontal = side by side).</summary>
    Public Class SplitContainerControl
        Inherits ContainerControl
        Implements ISupportInitialize
        Private fPos As Integer = 100, fHorizontal As Boolean = True, fDrag As Boolean, fVisibility As SplitPanelVisibility
        Private Const SplitterWidth As Integer = 5
        Public Sub New()
            Panel1 = New SplitGroupPanel With {.Name = "Panel1", .Text = "Panel1"}
            Panel2 = New SplitGroupPanel With {.Name = "Panel2", .Text = "Panel2"}
            Controls.Add(Panel1) : Controls.Add(Panel2)
        End Sub
        Public ReadOnly Property Panel1 As SplitGroupPanel
        Public ReadOnly Property Panel2 As SplitGroupPanel
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property LookAndFeel As New LookAndFeel.UserLookAndFeel
        Public Property FixedPanel As SplitFixedPanel = SplitFixedPanel.Panel1
        Public Property CollapsePanel As SplitCollapsePanel
        Public Property IsSplitterFixed As Boolean
        Public Property ShowSplitGlyph As DefaultBoolean
        Public Property BorderStyle As BorderStyles
        Public Property Collapsed As Boolean
        Public Property Horizontal As Boolean
            Get
                Return fHorizontal
            End Get
            Set(value As Boolean)
                fHorizontal = value : PerformLayout()
            End Set
        End Property
        Public Property SplitterPosition As Integer
            Get
                Return fPos
            End Get
            Set(value As Integer)
                fPos = Math.Max(0, value) : PerformLayout()
            End Set
        End Property
        Public Property PanelVisibility As SplitPanelVisibility
            Get
                Return fVisibility
            End Get
            Set(value As SplitPanelVisibility)
                fVisibility = value : PerformLayout()
            End Set
        End Property
        Private ReadOnly Property Total As Integer
            Get
                Return If(fHorizontal, ClientSize.Width, ClientSize.Height)
            End Get
        End Property
        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            If Panel1 Is Nothing Then Return
            Dim r = ClientRectangle
            Panel1.Visible = fVisibility <> SplitPanelVisibility.Panel2
            Panel2.Visible = fVisibility <> SplitPanelVisibility.Panel1
            If fVisibility = SplitPanelVisibility.Panel1 Then Panel1.Bounds = r : Return
            If fVisibility = SplitPanelVisibility.Panel2 Then Panel2.Bounds = r : Return
            Dim p = Math.Min(fPos, Math.Max(0, Total - SplitterWidth))
            If FixedPanel = SplitFixedPanel.Panel2 Then p = Math.Max(0, Total - SplitterWidth - fPos)
            If fHorizontal Then
                Panel1.Bounds = New Rectangle(0, 0, p, r.Height)
                Panel2.Bounds = New Rectangle(p + SplitterWidth, 0, Math.Max(0, r.Width - p - SplitterWidth), r.Height)
            Else
                Panel1.Bounds = New Rectangle(0, 0, r.Width, p)
                Panel2.Bounds = New Rectangle(0, p + SplitterWidth, r.Width, Math.Max(0, r.Height - p - SplitterWidth))
            End If
        End Sub
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If Not IsSplitterFixed AndAlso e.Button = MouseButtons.Left Then fDrag = True : Capture = True
        End Sub
        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If Not IsSplitterFixed Then Cursor = If(fHorizontal, Cursors.VSplit, Cursors.HSplit)
            If Not fDrag Then Return
            Dim v = If(fHorizontal, e.X, e.Y)
            SplitterPosition = If(FixedPanel = SplitFixedPanel.Panel2, Total - SplitterWidth - v, v)
        End Sub
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            fDrag = False : Capture = False
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            PerformLayout()
        End Sub
    End Class

    Public Class NavigatorButton
        Public Property Visible As Boolean = True
        Public Property Enabled As Boolean = True
        Public Property Hint As String = ""
        Public Property ImageIndex As Integer = -1
        Friend Kind As String
    End Class
    Public Class NavigatorButtons
        Public ReadOnly Property First As New NavigatorButton With {.Kind = "|<"}
        Public ReadOnly Property PrevPage As New NavigatorButton With {.Kind = "<<", .Visible = False}
        Public ReadOnly Property Prev As New NavigatorButton With {.Kind = "<"}
        Public ReadOnly Property [Next] As New NavigatorButton With {.Kind = ">"}
        Public ReadOnly Property NextPage As New NavigatorButton With {.Kind = ">>", .Visible = False}
        Public ReadOnly Property Last As New NavigatorButton With {.Kind = ">|"}
        Public ReadOnly Property Append As New NavigatorButton With {.Kind = "+"}
        Public ReadOnly Property Remove As New NavigatorButton With {.Kind = "-"}
        Public ReadOnly Property EndEdit As New NavigatorButton With {.Kind = "OK"}
        Public ReadOnly Property CancelEdit As New NavigatorButton With {.Kind = "X"}
        Friend Function All() As NavigatorButton()
            Return {First, PrevPage, Prev, [Next], NextPage, Last, Append, Remove, EndEdit, CancelEdit}
        End Function
    End Class

    ''' <summary>Record navigator over a data source (BindingSource/DataTable): buttons, "Record n of m", Position.</summary>
    Public Class DataNavigator
        Inherits Control
        Public Event PositionChanged As EventHandler
        Public Event ButtonClick As EventHandler
        Private fSource As Object, fCm As CurrencyManager
        Private ReadOnly fLabel As New Label With {.AutoSize = False, .TextAlign = ContentAlignment.MiddleCenter}
        Public Sub New()
            Controls.Add(fLabel)
            AddHandler Appearance.Changed, Sub() Appearance.ApplyTo(Me)
        End Sub
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property Buttons As New NavigatorButtons
        Public Property TextLocation As NavigatorButtonsTextLocation = NavigatorButtonsTextLocation.Center
        Public Property TextStringFormat As String = "Record {0} of {1}"
        Public Property ShowToolTips As Boolean
        Public Property DataMember As String = ""
        Public Property DataSource As Object
            Get
                Return fSource
            End Get
            Set(value As Object)
                fSource = value : Bind()
            End Set
        End Property
        Private Sub Bind()
            If fCm IsNot Nothing Then
                RemoveHandler fCm.PositionChanged, AddressOf CmChanged
                RemoveHandler fCm.ListChanged, AddressOf CmChanged
            End If
            fCm = Nothing
            If fSource IsNot Nothing Then
                Try
                    fCm = TryCast(If(BindingContext, New BindingContext())(fSource, DataMember), CurrencyManager)
                Catch ex As ArgumentException
                End Try
            End If
            If fCm IsNot Nothing Then
                AddHandler fCm.PositionChanged, AddressOf CmChanged
                AddHandler fCm.ListChanged, AddressOf CmChanged
            End If
            fLastPos = Position
            Rebuild() : UpdateText()
        End Sub
        Protected Overrides Sub OnBindingContextChanged(e As EventArgs)
            MyBase.OnBindingContextChanged(e)
            If fSource IsNot Nothing Then Bind()
        End Sub
        Private fLastPos As Integer = -1
        Private Sub CmChanged(sender As Object, e As EventArgs)
            UpdateText()
            If Position = fLastPos Then Return
            fLastPos = Position
            RaiseEvent PositionChanged(Me, EventArgs.Empty)
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return If(fCm Is Nothing, 0, fCm.Count)
            End Get
        End Property
        Public Property Position As Integer
            Get
                Return If(fCm Is Nothing, -1, fCm.Position)
            End Get
            Set(value As Integer)
                If fCm IsNot Nothing AndAlso fCm.Count > 0 Then fCm.Position = Math.Max(0, Math.Min(fCm.Count - 1, value))
            End Set
        End Property
        Private Sub UpdateText()
            fLabel.Text = String.Format(TextStringFormat, If(Count = 0, 0, Position + 1), Count)
        End Sub
        Private Sub Rebuild()
            For Each c In Controls.OfType(Of Button)().ToList() : Controls.Remove(c) : c.Dispose() : Next
            Dim x = 0
            For Each b In Buttons.All().Where(Function(nb) nb.Visible)
                Dim btn As New Button With {.Text = b.Kind, .Tag = b, .Enabled = b.Enabled, .Bounds = New Rectangle(x, 0, 24, Height), .TabStop = False, .FlatStyle = FlatStyle.Flat}
                AddHandler btn.Click, Sub(s, e) Act(DirectCast(DirectCast(s, Button).Tag, NavigatorButton))
                Controls.Add(btn)
                x += 24
                If b Is Buttons.Last Then
                    fLabel.Bounds = New Rectangle(x, 0, 110, Height) : x += 110
                End If
            Next
            If Not Buttons.Last.Visible Then fLabel.Bounds = New Rectangle(x, 0, 110, Height)
        End Sub
        Private Sub Act(b As NavigatorButton)
            RaiseEvent ButtonClick(Me, EventArgs.Empty)
            If fCm Is Nothing Then Return
            Select Case b.Kind
                Case "|<" : Position = 0
                Case "<" : Position -= 1
                Case ">" : Position += 1
                Case ">|" : Position = Count - 1
                Case "+" : fCm.AddNew()
                Case "-" : If Count > 0 Then fCm.RemoveAt(Position)
                Case "OK" : fCm.EndCurrentEdit()
                Case "X" : fCm.CancelCurrentEdit()
            End Select
        End Sub
        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            Rebuild()
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.ButtonsPanelControl
    Public Class ButtonImageOptions
        Inherits ImageOptions
        Public Property Location As ImageLocation = ImageLocation.Default
    End Class

    ''' <summary>A header button of a GroupControl.</summary>
    Public Class GroupBoxButton
        Implements IBaseButton
        Private ReadOnly fProps As New BaseButtonProperties()
        Public Sub New()
        End Sub
        Public Sub New(caption As String)
            fProps.Caption = caption
        End Sub
        ' Designer form: (caption, imageOnly?, imageOptions, style, toolTip, width, enabled, superTip, useCaption, checked, visible, tag, groupIndex)
        Public Sub New(caption As String, flag As Boolean, imageOptions As ButtonImageOptions, style As XtraBars.Docking2010.ButtonStyle, toolTip As String,
                       width As Integer, enabled As Boolean, superTip As SuperToolTip, useCaption As Boolean, checked As Boolean, visible As Boolean,
                       tag As Object, groupIndex As Integer)
            fProps.Caption = caption
            If imageOptions IsNot Nothing Then fProps.ImageOptions = imageOptions
            fProps.Style = style : fProps.ToolTip = toolTip : fProps.Width = width : fProps.Enabled = enabled
            Me.SuperTip = superTip : fProps.UseCaption = useCaption : fProps.Checked = checked : fProps.Visible = visible
            fProps.Tag = tag : fProps.GroupIndex = groupIndex
        End Sub
        Public ReadOnly Property Properties As IButtonProperties Implements IBaseButton.Properties
            Get
                Return fProps
            End Get
        End Property
        Public Property SuperTip As SuperToolTip
        Public Property Caption As String
            Get
                Return fProps.Caption
            End Get
            Set(value As String)
                fProps.Caption = value
            End Set
        End Property
        Public Property Tag As Object
            Get
                Return fProps.Tag
            End Get
            Set(value As Object)
                fProps.Tag = value
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return fProps.Visible
            End Get
            Set(value As Boolean)
                fProps.Visible = value
            End Set
        End Property
        Public Property Checked As Boolean
            Get
                Return fProps.Checked
            End Get
            Set(value As Boolean)
                fProps.Checked = value
            End Set
        End Property
        Public Property UseCaption As Boolean
            Get
                Return fProps.UseCaption
            End Get
            Set(value As Boolean)
                fProps.UseCaption = value
            End Set
        End Property
        Public Property Style As XtraBars.Docking2010.ButtonStyle
            Get
                Return fProps.Style
            End Get
            Set(value As XtraBars.Docking2010.ButtonStyle)
                fProps.Style = value
            End Set
        End Property
        Public ReadOnly Property ImageOptions As ImageOptions
            Get
                Return fProps.ImageOptions
            End Get
        End Property
    End Class
End Namespace

Namespace DevExpress.XtraEditors.DXErrorProvider
    Public Enum ErrorType
        None = 0
        [Default] = 1
        Information = 2
        Warning = 3
        Critical = 4
    End Enum
    ''' <summary>Error icons next to controls (a WinForms ErrorProvider).</summary>
    Public Class DXErrorProvider
        Inherits Component
        Private ReadOnly fProvider As New ErrorProvider()
        Private ReadOnly fErrors As New Dictionary(Of Control, String)
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub
        Public Property ContainerControl As ContainerControl
        Public Sub SetError(control As Control, errorText As String, Optional errorType As ErrorType = ErrorType.Default)
            If control Is Nothing Then Return
            fProvider.SetError(control, If(errorText, ""))
            If String.IsNullOrEmpty(errorText) Then fErrors.Remove(control) Else fErrors(control) = errorText
        End Sub
        Public Function GetError(control As Control) As String
            Dim s As String = Nothing
            Return If(fErrors.TryGetValue(control, s), s, "")
        End Function
        Public ReadOnly Property HasErrors As Boolean
            Get
                Return fErrors.Count > 0
            End Get
        End Property
        Public Sub ClearErrors()
            For Each c In fErrors.Keys.ToList() : fProvider.SetError(c, "") : Next
            fErrors.Clear()
        End Sub
    End Class
End Namespace

Namespace DevExpress.Utils
    Public Class FlyoutPanelOptions
        Public Property AnchorType As Win.PopupToolWindowAnchor = Win.PopupToolWindowAnchor.Top
        Public Property AnimationType As Win.PopupToolWindowAnimation = Win.PopupToolWindowAnimation.Slide
        Public Property CloseOnHidingOwner As Boolean = True
        Public Property CloseOnOuterClick As Boolean
        Public Property Location As Point
        Public Property HorzIndent As Integer
        Public Property VertIndent As Integer
    End Class
    Public Class FlyoutPanelButtonOptions
        Public Property ButtonPanelHeight As Integer = 30
        Public Property ShowButtonPanel As Boolean
        Public Property ButtonPanelLocation As Integer
        Public ReadOnly Property Buttons As New BaseButtonCollection
    End Class

    ''' <summary>A panel hidden at run time until ShowPopup places it at its owner control (Options.AnchorType).</summary>
    Public Class FlyoutPanel
        Inherits XtraEditors.PanelControl
        Public Event Showing As EventHandler
        Public Event Shown As EventHandler
        Public Event Hiding As EventHandler
        Public Event Hidden As EventHandler
        Public Event ButtonClick As XtraBars.Docking2010.BaseButtonEventHandler
        Private fOpen As Boolean
        Public Sub New()
            If LicenseManager.UsageMode = LicenseUsageMode.Runtime Then MyBase.Visible = False
        End Sub
        Public ReadOnly Property Options As New FlyoutPanelOptions
        Public ReadOnly Property OptionsButtonPanel As New FlyoutPanelButtonOptions
        Public ReadOnly Property OptionsBeakPanel As New FlyoutPanelOptions
        Public Property OwnerControl As Control
        Public Property ParentForm As Form
        Public ReadOnly Property IsPopupOpen As Boolean
            Get
                Return fOpen
            End Get
        End Property
        Protected Overrides Sub OnEndInit()
            MyBase.OnEndInit()
            If Not DesignMode AndAlso Not fOpen Then Visible = False
        End Sub
        Public Sub ShowPopup(Optional immediate As Boolean = False)
            RaiseEvent Showing(Me, EventArgs.Empty)
            ' It pops up on top of its form, whichever tab page or container it was declared in.
            Dim host As Control = If(ParentForm, If(OwnerControl?.FindForm(), Parent?.FindForm()))
            If host IsNot Nothing AndAlso Parent IsNot host Then host.Controls.Add(Me)
            If Parent IsNot Nothing Then
                Dim owner = If(OwnerControl, Parent)
                Dim ob As Rectangle = If(owner Is Parent, Parent.ClientRectangle, Parent.RectangleToClient(owner.RectangleToScreen(owner.ClientRectangle)))
                Dim sz = Size, pt As Point
                Select Case Options.AnchorType
                    Case Win.PopupToolWindowAnchor.Manual : pt = New Point(ob.X + Options.Location.X, ob.Y + Options.Location.Y)
                    Case Win.PopupToolWindowAnchor.Top : pt = New Point(ob.X + (ob.Width - sz.Width) \ 2, ob.Y)
                    Case Win.PopupToolWindowAnchor.Bottom : pt = New Point(ob.X + (ob.Width - sz.Width) \ 2, ob.Bottom - sz.Height)
                    Case Win.PopupToolWindowAnchor.Left : pt = New Point(ob.X, ob.Y + (ob.Height - sz.Height) \ 2)
                    Case Win.PopupToolWindowAnchor.Right : pt = New Point(ob.Right - sz.Width, ob.Y + (ob.Height - sz.Height) \ 2)
                    Case Win.PopupToolWindowAnchor.TopLeft : pt = New Point(ob.X, ob.Y)
                    Case Win.PopupToolWindowAnchor.TopRight : pt = New Point(ob.Right - sz.Width, ob.Y)
                    Case Win.PopupToolWindowAnchor.BottomLeft : pt = New Point(ob.X, ob.Bottom - sz.Height)
                    Case Win.PopupToolWindowAnchor.BottomRight : pt = New Point(ob.Right - sz.Width, ob.Bottom - sz.Height)
                    Case Else : pt = New Point(ob.X + (ob.Width - sz.Width) \ 2, ob.Y + (ob.Height - sz.Height) \ 2)
                End Select
                pt.Offset(Options.HorzIndent, Options.VertIndent)
                ' Whole inside the form's client area.
                Location = New Point(Math.Max(0, Math.Min(pt.X, Parent.ClientSize.Width - sz.Width)), Math.Max(0, Math.Min(pt.Y, Parent.ClientSize.Height - sz.Height)))
            End If
            fOpen = True
            Visible = True
            BringToFront()
            RaiseEvent Shown(Me, EventArgs.Empty)
        End Sub
        Public Sub HidePopup(Optional immediate As Boolean = False)
            If Not fOpen AndAlso Not Visible Then Return
            RaiseEvent Hiding(Me, EventArgs.Empty)
            fOpen = False
            Visible = False
            RaiseEvent Hidden(Me, EventArgs.Empty)
        End Sub
        Public Sub HideBeakForm(Optional immediate As Boolean = False)
            HidePopup(immediate)
        End Sub
    End Class
End Namespace
