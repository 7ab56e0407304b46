' Stand-in for DevExpress.XtraBars.Docking (not the vendor's code): DockManager, DockPanel, ControlContainer,
' DockingContainer, DockVisibility and VisibilityChanged. A DockPanel is a WinForms panel docked on its side with a
' caption strip and a pin button. Visible = pinned; AutoHide = collapsed to a narrow strip with the caption, that
' slides out over the form while the mouse or focus is in it (or on Show) and collapses again afterwards;
' Hidden = not shown. Changing Visibility (code or pin button) raises VisibilityChanged.
Imports System.Drawing
Imports DevExpress.Utils

Namespace DevExpress.XtraBars.Docking
    Public Enum DockingStyle
        Float = 0
        Top = 1
        Bottom = 2
        Left = 3
        Right = 4
        Fill = 5
    End Enum

    Public Enum DockVisibility
        Visible = 0
        Hidden = 1
        AutoHide = 2
    End Enum

    Public Class VisibilityChangedEventArgs
        Inherits EventArgs
        Public Sub New(panel As DockPanel, visibility As DockVisibility, oldVisibility As DockVisibility)
            Me.Panel = panel
            Me.Visibility = visibility
            Me.OldVisibility = oldVisibility
        End Sub
        Public ReadOnly Property Panel As DockPanel
        Public ReadOnly Property Visibility As DockVisibility
        Public ReadOnly Property OldVisibility As DockVisibility
    End Class

    Public Delegate Sub VisibilityChangedEventHandler(sender As Object, e As VisibilityChangedEventArgs)

    Public Class DockPanelOptions
        Public Property AllowDockAsTabbedDocument As Boolean = True
        Public Property AllowDockBottom As Boolean = True
        Public Property AllowDockFill As Boolean = True
        Public Property AllowDockLeft As Boolean = True
        Public Property AllowDockRight As Boolean = True
        Public Property AllowDockTop As Boolean = True
        Public Property AllowFloating As Boolean = True
        Public Property FloatOnDblClick As Boolean = True
        Public Property ShowCloseButton As Boolean = True
        Public Property ShowMaximizeButton As Boolean = True
        Public Property ShowAutoHideButton As Boolean = True
    End Class

    Public Class DockingOptions
        Public Property ShowCloseButton As Boolean = True
        Public Property ShowMaximizeButton As Boolean = True
        Public Property ShowAutoHideButton As Boolean = True
    End Class

    ''' <summary>The client area of a dock panel (fills the panel below its caption).</summary>
    <ToolboxItem(False)>
    Public Class ControlContainer
        Inherits Panel
    End Class

    ''' <summary>Appearance of a group of panels (kept only).</summary>
    Public Class DockingContainer
        Public ReadOnly Property Appearance As New AppearanceObject
    End Class

    <ToolboxItem(False)>
    Public Class DockPanel
        Inherits Panel

        Private Const CaptionHeight As Integer = 22
        Private Const StripSize As Integer = 24

        Private _dock As DockingStyle = DockingStyle.Left
        Private _visibility As DockVisibility = DockVisibility.Visible
        Private _fullSize As Integer
        Private _expanded As Boolean
        Private _savedIndex As Integer
        Private ReadOnly _pin As New Button
        Private ReadOnly _timer As New Timer With {.Interval = 400}

        Public Sub New()
            Padding = New Padding(2, CaptionHeight, 2, 2)
            DoubleBuffered = True
            _pin.FlatStyle = FlatStyle.Flat
            _pin.FlatAppearance.BorderSize = 0
            _pin.Size = New Size(CaptionHeight - 4, CaptionHeight - 4)
            _pin.TabStop = False
            AddHandler _pin.Click, AddressOf PinClick
            AddHandler _pin.Paint, AddressOf PinPaint
            Controls.Add(_pin)
            AddHandler _timer.Tick, AddressOf TimerTick
            UpdatePin()
        End Sub

        Public Event VisibilityChanged As VisibilityChangedEventHandler

        Public Property ID As Guid
        Public ReadOnly Property Options As New DockPanelOptions
        Public Property OriginalSize As Size
        Public Property SavedSizeFactor As Double
        Public Property DockManager As DockManager

        ''' <summary>The side the panel is docked on.</summary>
        Public Shadows Property Dock As DockingStyle
            Get
                Return _dock
            End Get
            Set(value As DockingStyle)
                _dock = value
                If Not _expanded Then MyBase.Dock = Side()
                If _visibility = DockVisibility.AutoHide Then Collapse()
            End Set
        End Property

        Private ReadOnly Property Horizontal As Boolean
            Get
                Return _dock = DockingStyle.Left OrElse _dock = DockingStyle.Right
            End Get
        End Property

        Private Function Side() As DockStyle
            Select Case _dock
                Case DockingStyle.Top : Return DockStyle.Top
                Case DockingStyle.Bottom : Return DockStyle.Bottom
                Case DockingStyle.Left : Return DockStyle.Left
                Case DockingStyle.Right : Return DockStyle.Right
                Case DockingStyle.Fill : Return DockStyle.Fill
                Case Else : Return DockStyle.None
            End Select
        End Function

        Public Property Visibility As DockVisibility
            Get
                Return _visibility
            End Get
            Set(value As DockVisibility)
                If value = _visibility Then Return
                Dim old = _visibility
                If old = DockVisibility.AutoHide Then Restore()
                _visibility = value
                Select Case value
                    Case DockVisibility.Hidden
                        MyBase.Visible = False
                    Case DockVisibility.Visible
                        MyBase.Visible = True
                    Case DockVisibility.AutoHide
                        MyBase.Visible = True
                        Collapse()
                End Select
                UpdatePin()
                Invalidate()
                RaiseEvent VisibilityChanged(Me, New VisibilityChangedEventArgs(Me, value, old))
            End Set
        End Property

        ''' <summary>Shows the panel: slides an auto-hidden panel out, makes a hidden one visible.</summary>
        Public Shadows Sub Show()
            Select Case _visibility
                Case DockVisibility.AutoHide : Expand(True)
                Case DockVisibility.Hidden : Visibility = DockVisibility.Visible
                Case Else : MyBase.Show()
            End Select
        End Sub

        Public Shadows Sub Hide()
            Visibility = DockVisibility.Hidden
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If TypeOf e.Control Is ControlContainer Then
                e.Control.Dock = DockStyle.Fill
                e.Control.Visible = Not (_visibility = DockVisibility.AutoHide AndAlso Not _expanded)
            End If
        End Sub

        Private Sub PinClick(sender As Object, e As EventArgs)
            Visibility = If(_visibility = DockVisibility.AutoHide, DockVisibility.Visible, DockVisibility.AutoHide)
        End Sub

        ''' <summary>A pin: upright while pinned (Visible), lying while auto-hidden.</summary>
        Private Sub PinPaint(sender As Object, e As PaintEventArgs)
            Dim c = _pin.ClientSize, x = c.Width \ 2, y = c.Height \ 2
            Dim p = SystemPens.ControlText
            If _visibility = DockVisibility.AutoHide Then
                e.Graphics.DrawRectangle(p, x - 6, y - 3, 6, 6)
                e.Graphics.DrawLine(p, x - 7, y - 4, x - 7, y + 4)
                e.Graphics.DrawLine(p, x - 7, y, x + 5, y)
            Else
                e.Graphics.DrawRectangle(p, x - 3, y - 6, 6, 6)
                e.Graphics.DrawLine(p, x - 4, y + 1, x + 4, y + 1)
                e.Graphics.DrawLine(p, x, y + 1, x, y + 6)
            End If
        End Sub

        Private Sub UpdatePin()
            _pin.Invalidate()
            _pin.Visible = Options.ShowAutoHideButton AndAlso (_visibility <> DockVisibility.AutoHide OrElse _expanded)
            LayoutPin()
        End Sub

        Private Sub LayoutPin()
            _pin.Location = New Point(Math.Max(0, Width - _pin.Width - 3), 2)
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            LayoutPin()
            Invalidate()
        End Sub

        Private Sub SetContentVisible(visible As Boolean)
            For Each c As Control In Controls
                If c IsNot _pin Then c.Visible = visible
            Next
        End Sub

        ''' <summary>Auto-hide at rest: a narrow strip on the panel's side showing the caption.</summary>
        Private Sub Collapse()
            If _expanded Then
                _expanded = False
                _timer.Stop()
                If Parent IsNot Nothing Then Parent.Controls.SetChildIndex(Me, Math.Min(_savedIndex, Parent.Controls.Count - 1))
                MyBase.Dock = Side()
            Else
                _fullSize = If(Horizontal, Width, Height)
            End If
            If _fullSize <= StripSize Then _fullSize = If(Horizontal, OriginalSize.Width, OriginalSize.Height)
            If _fullSize <= StripSize Then _fullSize = 200
            Padding = New Padding(0)
            SetContentVisible(False)
            If Horizontal Then Width = StripSize Else Height = StripSize
            UpdatePin()
            Invalidate()
        End Sub

        ''' <summary>Slides the auto-hidden panel out over the form, at its full size, until mouse and focus leave.</summary>
        Private Sub Expand(takeFocus As Boolean)
            If _expanded OrElse Parent Is Nothing Then Return
            Dim b = Bounds
            _savedIndex = Parent.Controls.GetChildIndex(Me)
            _expanded = True
            MyBase.Dock = DockStyle.None
            Select Case _dock
                Case DockingStyle.Right : b = New Rectangle(b.Right - _fullSize, b.Top, _fullSize, b.Height)
                Case DockingStyle.Bottom : b = New Rectangle(b.Left, b.Bottom - _fullSize, b.Width, _fullSize)
                Case DockingStyle.Top : b = New Rectangle(b.Left, b.Top, b.Width, _fullSize)
                Case Else : b = New Rectangle(b.Left, b.Top, _fullSize, b.Height)
            End Select
            Bounds = b
            Padding = New Padding(2, CaptionHeight, 2, 2)
            SetContentVisible(True)
            BringToFront()
            UpdatePin()
            If takeFocus Then SelectNextControl(Nothing, True, True, True, False)
            _timer.Start()
        End Sub

        ''' <summary>Leaving auto-hide: docked again at the full size with the content shown.</summary>
        Private Sub Restore()
            If _expanded Then
                _expanded = False
                _timer.Stop()
                If Parent IsNot Nothing Then Parent.Controls.SetChildIndex(Me, Math.Min(_savedIndex, Parent.Controls.Count - 1))
            End If
            MyBase.Dock = Side()
            Padding = New Padding(2, CaptionHeight, 2, 2)
            SetContentVisible(True)
            If Horizontal Then Width = _fullSize Else Height = _fullSize
        End Sub

        Private Sub TimerTick(sender As Object, e As EventArgs)
            If Not _expanded OrElse Parent Is Nothing Then Return
            Dim inside = Bounds.Contains(Parent.PointToClient(MousePosition))
            If Not inside AndAlso Not ContainsFocus Then Collapse()
        End Sub

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            MyBase.OnMouseEnter(e)
            If _visibility = DockVisibility.AutoHide AndAlso Not _expanded Then Expand(False)
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            If _visibility = DockVisibility.AutoHide AndAlso Not _expanded Then Expand(True)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            If _visibility = DockVisibility.AutoHide AndAlso Not _expanded Then
                g.FillRectangle(SystemBrushes.ControlDark, ClientRectangle)
                If Horizontal Then
                    g.TranslateTransform(StripSize - 4, 6)
                    g.RotateTransform(90)
                    g.DrawString(Text, Font, SystemBrushes.ControlLightLight, 0, 0)
                    g.ResetTransform()
                Else
                    g.DrawString(Text, Font, SystemBrushes.ControlLightLight, 6, 4)
                End If
                Return
            End If
            Dim cap As New Rectangle(0, 0, Width, CaptionHeight)
            g.FillRectangle(SystemBrushes.ActiveCaption, cap)
            TextRenderer.DrawText(g, Text, Font, New Rectangle(4, 0, Width - 30, CaptionHeight), SystemColors.ActiveCaptionText,
                                  TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.Left)
            g.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
        End Sub
    End Class

    Public Class DockPanelCollection
        Inherits DevExpress.Utils.AddRangeCollection(Of DockPanel)
    End Class

    Public Class DockingContainerCollection
        Inherits DevExpress.Utils.AddRangeCollection(Of DockingContainer)
    End Class

    Public Class StringList
        Inherits DevExpress.Utils.AddRangeCollection(Of String)
    End Class

    ''' <summary>Holds a form's dock panels (RootPanels); the panels dock themselves.</summary>
    Public Class DockManager
        Inherits Component
        Implements ISupportInitialize

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub

        Public Property Form As ContainerControl
        Public Property MenuManager As Object
        Public ReadOnly Property RootPanels As New DockPanelCollection
        Public ReadOnly Property Containers As New DockingContainerCollection
        Public ReadOnly Property TopZIndexControls As New StringList
        Public ReadOnly Property DockingOptions As New DockingOptions

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            For Each p In RootPanels
                p.DockManager = Me
            Next
        End Sub
    End Class
End Namespace
