' Stand-in for DevExpress.XtraTabbedMdi (not the vendor's code): XtraTabbedMdiManager shows the MDI children of
' MdiParent as tabs on a strip docked above the MDI client area. Children open maximized; clicking a tab activates
' its child, a middle click or the tab's close button closes it; the tab follows the child's caption and is removed
' when the child closes.
Imports System.Drawing
Imports DevExpress.Utils
Imports DevExpress.XtraTab

Namespace DevExpress.XtraTabbedMdi
    Public Enum CloseTabOnMiddleClick
        [Default] = 0
        Never = 1
        OnMouseDown = 2
        OnMouseUp = 3
    End Enum

    Public Enum SetNextMdiChildMode
        [Default] = 0
        TabControl = 1
        Windows = 2
    End Enum

    Public Class XtraTabbedMdiManager
        Inherits Component
        Implements ISupportInitialize

        Private _parent As Form
        Private _client As MdiClient
        Private ReadOnly _strip As New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden, .Dock = DockStyle.Top,
            .LayoutStyle = ToolStripLayoutStyle.HorizontalStackWithOverflow, .Visible = False}
        Private ReadOnly _tabs As New Dictionary(Of Form, ToolStripButton)
        Private _activated As Form

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub

        Public Property AllowDragDrop As DefaultBoolean
        Public Property AllowGlyphSkinning As DefaultBoolean
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Property ClosePageButtonShowMode As ClosePageButtonShowMode
        Public Property CloseTabOnMiddleClick As CloseTabOnMiddleClick = CloseTabOnMiddleClick.OnMouseUp
        Public Property FloatOnDoubleClick As DefaultBoolean
        Public Property FloatOnDrag As DefaultBoolean
        Public Property HeaderButtons As TabButtons
        Public Property HeaderButtonsShowMode As TabButtonShowMode
        Public Property PageImagePosition As TabPageImagePosition
        Public Property SetNextMdiChildMode As SetNextMdiChildMode
        Public Property ShowHeaderFocus As DefaultBoolean
        Public Property ShowToolTips As DefaultBoolean

        ''' <summary>The MDI container whose children are shown as tabs.</summary>
        Public Property MdiParent As Form
            Get
                Return _parent
            End Get
            Set(value As Form)
                If _parent Is value Then Return
                If _parent IsNot Nothing Then
                    RemoveHandler _parent.MdiChildActivate, AddressOf ChildActivated
                    _parent.Controls.Remove(_strip)
                End If
                _parent = value
                If _parent IsNot Nothing Then
                    AddHandler _parent.MdiChildActivate, AddressOf ChildActivated
                    AddHandler _parent.HandleCreated, Sub(s, e) Attach()
                    Attach()
                End If
            End Set
        End Property

        ''' <summary>The open children in tab order.</summary>
        Public ReadOnly Property Pages As IList(Of Form)
            Get
                Return _tabs.Keys.ToList()
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Attach()
        End Sub

        ''' <summary>Puts the tab strip just above the MDI client (docked after the form's side panels) and watches it.</summary>
        Private Sub Attach()
            If _parent Is Nothing OrElse Not _parent.IsMdiContainer Then Return
            Dim client = _parent.Controls.OfType(Of MdiClient)().FirstOrDefault()
            If client Is Nothing Then Return
            If Not _parent.Controls.Contains(_strip) Then _parent.Controls.Add(_strip)
            ' Docking runs from the back of the z-order; the client (fill) must come last, the strip just before it.
            _strip.BringToFront()
            client.BringToFront()
            If _client IsNot client Then
                If _client IsNot Nothing Then RemoveHandler _client.ControlAdded, AddressOf ChildAdded
                _client = client
                AddHandler _client.ControlAdded, AddressOf ChildAdded
            End If
        End Sub

        Private Sub ChildAdded(sender As Object, e As ControlEventArgs)
            Dim child = TryCast(e.Control, Form)
            If child Is Nothing OrElse _tabs.ContainsKey(child) Then Return
            Dim tab As New ToolStripButton(child.Text) With {.ToolTipText = child.Text}
            AddHandler tab.MouseUp, Sub(s, m)
                                        If m.Button = MouseButtons.Middle AndAlso CloseTabOnMiddleClick <> CloseTabOnMiddleClick.Never Then
                                            child.Close()
                                        ElseIf m.Button = MouseButtons.Left Then
                                            child.Activate()
                                        End If
                                    End Sub
            Dim close As New ToolStripButton("×") With {.ToolTipText = "Close", .Padding = New Padding(0), .Margin = New Padding(0, 1, 6, 2)}
            AddHandler close.Click, Sub(s, a) child.Close()
            tab.Tag = close
            _tabs(child) = tab
            _strip.Items.Add(tab)
            _strip.Items.Add(close)
            _strip.Visible = True
            AddHandler child.TextChanged, Sub(s, a)
                                              tab.Text = child.Text
                                              tab.ToolTipText = child.Text
                                          End Sub
            AddHandler child.FormClosed, Sub(s, a) RemoveTab(child)
            AddHandler child.Activated, Sub(s, a) _activated = child
            AddHandler child.Load, Sub(s, a) child.WindowState = FormWindowState.Maximized
            Try
                child.WindowState = FormWindowState.Maximized
            Catch ex As Exception
            End Try
        End Sub

        Private Sub RemoveTab(child As Form)
            Dim tab As ToolStripButton = Nothing
            If Not _tabs.TryGetValue(child, tab) Then Return
            _tabs.Remove(child)
            _strip.Items.Remove(CType(tab.Tag, ToolStripItem))
            _strip.Items.Remove(tab)
            _strip.Visible = _tabs.Count > 0
        End Sub

        Private Sub ChildActivated(sender As Object, e As EventArgs)
            Dim active = _parent.ActiveMdiChild
            ' A child made active gets its Activated, which Mono does not always raise for an MDI child.
            If active IsNot Nothing AndAlso active IsNot _activated AndAlso _tabs.ContainsKey(active) Then
                GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(active, {EventArgs.Empty})
            End If
            For Each p In _tabs
                p.Value.Checked = p.Key Is active
                p.Value.Font = New Font(_strip.Font, If(p.Key Is active, FontStyle.Bold, FontStyle.Regular))
            Next
        End Sub
    End Class
End Namespace

' Tab enums of DevExpress.XtraTab that only the tabbed MDI manager uses.
Namespace DevExpress.XtraTab
    Public Enum ClosePageButtonShowMode
        [Default] = 0
        InActiveTabPageHeader = 1
        InAllTabPageHeaders = 2
        InActiveTabPageAndTabControlHeader = 3
        InAllTabPagesAndTabControlHeader = 4
    End Enum

    <Flags>
    Public Enum TabButtons
        None = 0
        Prev = 1
        [Next] = 2
        Close = 4
        [Default] = 8
    End Enum

    Public Enum TabButtonShowMode
        [Default] = 0
        Always = 1
        WhenNeeded = 2
        Never = 3
    End Enum

    Public Enum TabPageImagePosition
        None = 0
        Near = 1
        Far = 2
        Center = 3
    End Enum
End Namespace
