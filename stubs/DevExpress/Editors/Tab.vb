' Stand-in for DevExpress.XtraTab (+ .Buttons, .ViewInfo) and DevExpress.XtraBars.Navigation (not the vendor's
' code): a painted tab header over XtraTabPage panels (SelectedTabPage, SelectedPageChanged, header buttons),
' and TabNavigationPage. The XtraTab enums used by the MDI manager live in Bars/TabbedMdi.vb.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraTab
    Public Class PageAppearance
        Inherits AppearanceObject
        Public ReadOnly Property Header As New AppearanceObject
        Public ReadOnly Property HeaderActive As New AppearanceObject
        Public ReadOnly Property HeaderDisabled As New AppearanceObject
        Public ReadOnly Property HeaderHotTracked As New AppearanceObject
        Public ReadOnly Property PageClient As New AppearanceObject
    End Class

    ''' <summary>A page of an XtraTabControl (its Text is the tab caption).</summary>
    Public Class XtraTabPage
        Inherits Panel
        Private fVisible As Boolean = True
        Public Sub New()
            AddHandler Appearance.Changed, Sub() Appearance.ApplyTo(Me)
            AddHandler Appearance.PageClient.Changed, Sub() Appearance.PageClient.ApplyTo(Me)
        End Sub
        Public ReadOnly Property Appearance As New PageAppearance
        Public ReadOnly Property ImageOptions As New ImageOptions
        Public Property Image As Image
            Get
                Return ImageOptions.Image
            End Get
            Set(value As Image)
                ImageOptions.Image = value
            End Set
        End Property
        Public Property Tooltip As String = ""
        Public Property ShowCloseButton As DefaultBoolean
        Public Property TabPageWidth As Integer
        ''' <summary>False hides the page and its tab.</summary>
        Public Property PageVisible As Boolean
            Get
                Return fVisible
            End Get
            Set(value As Boolean)
                fVisible = value
                TabControl?.RefreshPages()
            End Set
        End Property
        Public Property PageEnabled As Boolean = True
        Public ReadOnly Property TabControl As XtraTabControl
            Get
                Return TryCast(Parent, XtraTabControl)
            End Get
        End Property
        <Browsable(True), EditorBrowsable(EditorBrowsableState.Always), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                TabControl?.Invalidate()
            End Set
        End Property
    End Class

    Public Class XtraTabPageCollection
        Inherits DevExpress.Utils.AddRangeCollection(Of XtraTabPage)
        Private ReadOnly fOwner As XtraTabControl
        Friend Sub New(owner As XtraTabControl)
            fOwner = owner
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As XtraTabPage)
            If item Is Nothing OrElse Contains(item) Then Return
            MyBase.InsertItem(index, item)
            fOwner.PageAdded(item)
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            Dim p = Me(index)
            MyBase.RemoveItem(index)
            fOwner.PageRemoved(p)
        End Sub
        Protected Overrides Sub ClearItems()
            Dim all = Me.ToList()
            MyBase.ClearItems()
            For Each p In all : fOwner.PageRemoved(p) : Next
        End Sub
        Public Overloads Function Add(text As String) As XtraTabPage
            Dim p As New XtraTabPage With {.Text = text}
            Add(p)
            Return p
        End Function
        Public Sub Move(newPosition As Integer, page As XtraTabPage)
            If Not Contains(page) Then Return
            Items.Remove(page)
            Items.Insert(Math.Max(0, Math.Min(newPosition, Count)), page)
            fOwner.RefreshPages()
        End Sub
    End Class

    Public Class TabPageChangedEventArgs
        Inherits EventArgs
        Public Sub New(prevPage As XtraTabPage, page As XtraTabPage)
            Me.PrevPage = prevPage : Me.Page = page
        End Sub
        Public ReadOnly Property PrevPage As XtraTabPage
        Public ReadOnly Property Page As XtraTabPage
    End Class
    Public Delegate Sub TabPageChangedEventHandler(sender As Object, e As TabPageChangedEventArgs)
    Public Class TabPageChangingEventArgs
        Inherits TabPageChangedEventArgs
        Public Sub New(prevPage As XtraTabPage, page As XtraTabPage)
            MyBase.New(prevPage, page)
        End Sub
        Public Property Cancel As Boolean
    End Class
    Public Delegate Sub TabPageChangingEventHandler(sender As Object, e As TabPageChangingEventArgs)
    Public Enum TabHeaderLocation
        Top = 0
        Bottom = 1
        Left = 2
        Right = 3
    End Enum

    ''' <summary>Tabs over XtraTabPage panels: the header row shows the visible pages' captions and the
    ''' CustomHeaderButtons; a click selects a page (SelectedPageChanging/SelectedPageChanged).</summary>
    Public Class XtraTabControl
        Inherits Control
        Implements ISupportInitialize
        Public Event SelectedPageChanged As TabPageChangedEventHandler
        Public Event SelectedPageChanging As TabPageChangingEventHandler
        Public Event CustomHeaderButtonClick As ViewInfo.CustomHeaderButtonEventHandler
        Public Event CloseButtonClick As EventHandler
        Private fSelected As XtraTabPage
        Private ReadOnly fTabRects As New List(Of KeyValuePair(Of Rectangle, XtraTabPage))
        Private ReadOnly fButtonRects As New List(Of KeyValuePair(Of Rectangle, Buttons.CustomHeaderButton))
        Private fSyncing As Boolean
        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            TabPages = New XtraTabPageCollection(Me)
            AddHandler CustomHeaderButtons.CollectionChanged, Sub() Invalidate()
        End Sub
        Public ReadOnly Property TabPages As XtraTabPageCollection
        Public ReadOnly Property CustomHeaderButtons As New Buttons.CustomHeaderButtonCollection
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property AppearancePage As New PageAppearance
        Public ReadOnly Property LookAndFeel As New LookAndFeel.UserLookAndFeel
        Public Property HeaderLocation As TabHeaderLocation
        Public Property HeaderAutoFill As DefaultBoolean
        Public Property ShowTabHeader As DefaultBoolean = DefaultBoolean.Default
        Public Property ClosePageButtonShowMode As ClosePageButtonShowMode
        Public Property HeaderButtons As TabButtons
        Public Property HeaderButtonsShowMode As TabButtonShowMode
        Public Property PageImagePosition As TabPageImagePosition
        Public Property MultiLine As DefaultBoolean
        Public Property TabPageWidth As Integer
        Public Property BorderStyle As BorderStyles
        Public Property BorderStylePage As BorderStyles
        Public Property Images As Object

        Friend Sub PageAdded(p As XtraTabPage)
            If Not fSyncing AndAlso p.Parent IsNot Me Then
                fSyncing = True
                Try
                    Controls.Add(p)
                Finally
                    fSyncing = False
                End Try
            End If
            If fSelected Is Nothing AndAlso p.PageVisible Then fSelected = p
            RefreshPages()
        End Sub
        Friend Sub PageRemoved(p As XtraTabPage)
            If Not fSyncing AndAlso p.Parent Is Me Then
                fSyncing = True
                Try
                    Controls.Remove(p)
                Finally
                    fSyncing = False
                End Try
            End If
            If fSelected Is p Then
                Dim prev = fSelected
                fSelected = TabPages.FirstOrDefault(Function(x) x.PageVisible)
                RaiseEvent SelectedPageChanged(Me, New TabPageChangedEventArgs(prev, fSelected))
            End If
            RefreshPages()
        End Sub
        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            Dim p = TryCast(e.Control, XtraTabPage)
            If p IsNot Nothing AndAlso Not fSyncing AndAlso Not TabPages.Contains(p) Then
                fSyncing = True
                Try
                    TabPages.Add(p)
                Finally
                    fSyncing = False
                End Try
            End If
        End Sub
        Protected Overrides Sub OnControlRemoved(e As ControlEventArgs)
            MyBase.OnControlRemoved(e)
            Dim p = TryCast(e.Control, XtraTabPage)
            If p IsNot Nothing AndAlso Not fSyncing AndAlso TabPages.Contains(p) Then
                fSyncing = True
                Try
                    TabPages.Remove(p)
                Finally
                    fSyncing = False
                End Try
            End If
        End Sub

        Public Property SelectedTabPage As XtraTabPage
            Get
                Return fSelected
            End Get
            Set(value As XtraTabPage)
                If value Is fSelected Then Return
                If value IsNot Nothing AndAlso Not TabPages.Contains(value) Then TabPages.Add(value)
                Dim ch As New TabPageChangingEventArgs(fSelected, value)
                RaiseEvent SelectedPageChanging(Me, ch)
                If ch.Cancel Then Return
                Dim prev = fSelected
                fSelected = value
                RefreshPages()
                RaiseEvent SelectedPageChanged(Me, New TabPageChangedEventArgs(prev, value))
            End Set
        End Property
        Public Property SelectedTabPageIndex As Integer
            Get
                Return If(fSelected Is Nothing, -1, TabPages.IndexOf(fSelected))
            End Get
            Set(value As Integer)
                If value >= 0 AndAlso value < TabPages.Count Then SelectedTabPage = TabPages(value)
            End Set
        End Property
        Private ReadOnly Property HeaderHeight As Integer
            Get
                If ShowTabHeader = DefaultBoolean.False Then Return 0
                Return Math.Max(22, Font.Height + 8)
            End Get
        End Property
        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Dim h = HeaderHeight
                Return New Rectangle(1, h + 1, Math.Max(0, ClientSize.Width - 2), Math.Max(0, ClientSize.Height - h - 2))
            End Get
        End Property
        Friend Sub RefreshPages()
            If fSelected IsNot Nothing AndAlso (Not fSelected.PageVisible OrElse Not TabPages.Contains(fSelected)) Then
                fSelected = TabPages.FirstOrDefault(Function(x) x.PageVisible)
            End If
            Dim r = DisplayRectangle
            For Each p In TabPages
                p.Bounds = r
                p.Visible = p Is fSelected
            Next
            fSelected?.BringToFront()
            Invalidate()
        End Sub
        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            Dim r = DisplayRectangle
            For Each p In TabPages
                If p.Bounds <> r Then p.Bounds = r
            Next
        End Sub
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            Dim h = HeaderHeight
            g.Clear(BackColor)
            ControlPaint.DrawBorder(g, New Rectangle(0, h, Width, Height - h), SystemColors.ControlDark, ButtonBorderStyle.Solid)
            fTabRects.Clear() : fButtonRects.Clear()
            If h = 0 Then Return
            Dim x = 2
            For Each p In TabPages.Where(Function(pg) pg.PageVisible)
                Dim img = p.ImageOptions.GetImage()
                Dim w = If(p.TabPageWidth > 0, p.TabPageWidth, TextRenderer.MeasureText(p.Text, Font).Width + 16 + If(img Is Nothing, 0, 18))
                Dim r As New Rectangle(x, If(p Is fSelected, 0, 2), w, h - If(p Is fSelected, 0, 2))
                Using b As New SolidBrush(If(p Is fSelected, SystemColors.Window, SystemColors.Control))
                    g.FillRectangle(b, r)
                End Using
                ControlPaint.DrawBorder(g, r, SystemColors.ControlDark, ButtonBorderStyle.Solid)
                Dim tx = r.X + 8
                If img IsNot Nothing Then g.DrawImage(img, tx - 4, r.Y + (r.Height - 16) \ 2, 16, 16) : tx += 14
                TextRenderer.DrawText(g, p.Text, Font, New Rectangle(tx, r.Y, r.Right - tx, r.Height), If(p.PageEnabled, ForeColor, SystemColors.GrayText), TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
                fTabRects.Add(New KeyValuePair(Of Rectangle, XtraTabPage)(r, p))
                x += w + 1
            Next
            Dim bx = Width - 2
            For Each b In CustomHeaderButtons.Reverse()
                If Not b.Visible Then Continue For
                Dim img = b.ImageOptions.GetImage()
                Dim cap = b.Caption
                Dim w = Math.Max(20, 6 + If(img Is Nothing, 0, 16) + If(cap = "", 0, TextRenderer.MeasureText(cap, Font).Width))
                Dim r As New Rectangle(bx - w, 2, w, h - 4)
                bx -= w + 2
                ControlPaint.DrawBorder(g, r, SystemColors.ControlDark, ButtonBorderStyle.Solid)
                Dim tx = r.X + 3
                If img IsNot Nothing Then g.DrawImage(img, tx, r.Y + (r.Height - 16) \ 2, 16, 16) : tx += 17
                Dim glyph = If(cap <> "", cap, If(img Is Nothing, b.ToolTip, ""))
                If glyph <> "" Then TextRenderer.DrawText(g, glyph, Font, New Rectangle(tx, r.Y, r.Right - tx, r.Height), If(b.Enabled, ForeColor, SystemColors.GrayText), TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
                fButtonRects.Add(New KeyValuePair(Of Rectangle, Buttons.CustomHeaderButton)(r, b))
            Next
        End Sub
        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            For Each kv In fButtonRects
                If kv.Key.Contains(e.Location) Then
                    If kv.Value.Enabled Then PerformHeaderButtonClick(kv.Value)
                    Return
                End If
            Next
            For Each kv In fTabRects
                If kv.Key.Contains(e.Location) AndAlso kv.Value.PageEnabled Then SelectedTabPage = kv.Value : Return
            Next
        End Sub
        ''' <summary>Clicks a header button as the user would.</summary>
        Public Sub PerformHeaderButtonClick(button As Buttons.CustomHeaderButton)
            RaiseEvent CustomHeaderButtonClick(Me, New ViewInfo.CustomHeaderButtonEventArgs(button, fSelected))
        End Sub
        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            RefreshPages()
        End Sub
        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            If keyData = (Keys.Control Or Keys.Tab) OrElse keyData = (Keys.Control Or Keys.Shift Or Keys.Tab) Then
                Dim vis = TabPages.Where(Function(p) p.PageVisible).ToList()
                If vis.Count > 1 Then
                    Dim i = vis.IndexOf(fSelected)
                    i = If((keyData And Keys.Shift) = Keys.Shift, (i - 1 + vis.Count) Mod vis.Count, (i + 1) Mod vis.Count)
                    SelectedTabPage = vis(i)
                    Return True
                End If
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            RefreshPages()
        End Sub
        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(300, 300)
            End Get
        End Property
    End Class
End Namespace

Namespace DevExpress.XtraTab.Buttons
    ''' <summary>A button in the tab header (an EditorButton).</summary>
    Public Class CustomHeaderButton
        Inherits EditorButton
        Public Sub New()
        End Sub
        Public Sub New(kind As ButtonPredefines)
            MyBase.New(kind)
        End Sub
        ' Designer form: (kind, caption, width, enabled, visible, imageOptions, appearance, toolTip, tag, superTip)
        Public Sub New(kind As ButtonPredefines, caption As String, width As Integer, enabled As Boolean, visible As Boolean,
                       imageOptions As EditorButtonImageOptions, appearance As AppearanceObject, toolTip As String, tag As Object, superTip As SuperToolTip)
            MyBase.New(kind, caption)
            Me.Width = width : Me.Enabled = enabled : Me.Visible = visible
            If imageOptions IsNot Nothing Then Me.ImageOptions = imageOptions
            Me.Appearance.Assign(appearance) : Me.ToolTip = toolTip : Me.Tag = tag : Me.SuperTip = superTip
        End Sub
    End Class
    Public Class CustomHeaderButtonCollection
        Inherits DevExpress.Utils.AddRangeCollection(Of CustomHeaderButton)
        Public Event CollectionChanged As EventHandler
        Protected Overrides Sub InsertItem(index As Integer, item As CustomHeaderButton)
            MyBase.InsertItem(index, item) : RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index) : RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems() : RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraTab.ViewInfo
    Public Class CustomHeaderButtonEventArgs
        Inherits EventArgs
        Public Sub New(button As Buttons.CustomHeaderButton, activePage As XtraTabPage)
            Me.Button = button : Me.ActivePage = activePage
        End Sub
        Public ReadOnly Property Button As Buttons.CustomHeaderButton
        Public ReadOnly Property ActivePage As XtraTabPage
    End Class
    Public Delegate Sub CustomHeaderButtonEventHandler(sender As Object, e As CustomHeaderButtonEventArgs)
End Namespace

Namespace DevExpress.XtraBars.Navigation
    ''' <summary>Base of navigation pages: a panel with a Caption.</summary>
    Public Class NavigationPageBase
        Inherits XtraEditors.PanelControl
        Private fCaption As String = ""
        Public Property Caption As String
            Get
                Return fCaption
            End Get
            Set(value As String)
                fCaption = If(value, "")
                Parent?.Invalidate()
            End Set
        End Property
        Public Property PageVisible As Boolean = True
        Public Property PageEnabled As Boolean = True
        Public ReadOnly Property ImageOptions As New ImageOptions
    End Class
    ''' <summary>A page of a tab pane.</summary>
    Public Class TabNavigationPage
        Inherits NavigationPageBase
    End Class
End Namespace
