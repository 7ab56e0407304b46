' Stand-in for DevExpress.XtraNavBar (not the vendor's code): NavBarControl with groups whose content is a
' NavBarGroupControlContainer, laid out as a navigation pane: the active group's caption on top, its container
' filling the middle, one button per group at the bottom (clicking one makes that group active).
Imports System.Drawing
Imports DevExpress.Utils

Namespace DevExpress.XtraNavBar
    <Flags>
    Public Enum NavBarDragDrop
        None = 0
        [Default] = 1
        AllowDrag = 2
        AllowDrop = 4
        AllowOuterDrop = 8
    End Enum

    Public Enum NavBarGroupStyle
        [Default] = 0
        SmallIconsText = 1
        LargeIconsText = 2
        SmallIconsList = 3
        LargeIconsList = 4
        ControlContainer = 5
    End Enum

    Public Enum NavBarImage
        [Default] = 0
        Small = 1
        Large = 2
    End Enum

    Public Enum NavBarViewKind
        [Default] = 0
        ExplorerBar = 1
        SideBar = 2
        NavigationPane = 3
    End Enum

    ''' <summary>The content area of a group (holds any controls).</summary>
    <ToolboxItem(False)>
    Public Class NavBarGroupControlContainer
        Inherits Panel
    End Class

    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class NavBarGroup
        Inherits Component

        Private _caption As String = ""
        Private _container As NavBarGroupControlContainer
        Friend Button As Button
        Friend NavBar As NavBarControl

        Public Sub New()
        End Sub
        Public Sub New(caption As String)
            _caption = caption
        End Sub

        Public Property Name As String = ""
        Public Property Tag As Object
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Property GroupCaptionUseImage As NavBarImage
        Public Property GroupStyle As NavBarGroupStyle
        Public Property LargeImage As Image
        Public Property SmallImage As Image
        Public Property Expanded As Boolean = True

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                NavBar?.UpdateGroup(Me)
            End Set
        End Property

        Public Property ControlContainer As NavBarGroupControlContainer
            Get
                Return _container
            End Get
            Set(value As NavBarGroupControlContainer)
                _container = value
                NavBar?.UpdateGroup(Me)
            End Set
        End Property
    End Class

    Public Class NavBarGroupCollection
        Inherits DevExpress.Utils.AddRangeCollection(Of NavBarGroup)

        Private ReadOnly _owner As NavBarControl

        Friend Sub New(owner As NavBarControl)
            _owner = owner
        End Sub

        Public Overloads Function Add() As NavBarGroup
            Dim g As New NavBarGroup
            Add(g)
            Return g
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As NavBarGroup)
            MyBase.InsertItem(index, item)
            _owner.GroupAdded(item)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim g = Me(index)
            MyBase.RemoveItem(index)
            _owner.GroupRemoved(g)
        End Sub

        Protected Overrides Sub ClearItems()
            Dim all = Me.ToList()
            MyBase.ClearItems()
            For Each g In all
                _owner.GroupRemoved(g)
            Next
        End Sub
    End Class

    Public Class NavPaneOptions
        Public Property ExpandedWidth As Integer
        Public Property ShowExpandButton As Boolean = True
        Public Property ShowGroupImageInHeader As Boolean
    End Class

    <ToolboxItem(False)>
    Public Class NavBarControl
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _header As New Label With {.Dock = DockStyle.Top, .Height = 26, .TextAlign = ContentAlignment.MiddleLeft,
            .BackColor = SystemColors.ActiveCaption, .ForeColor = SystemColors.ActiveCaptionText, .Padding = New Padding(4, 0, 0, 0),
            .ImageAlign = ContentAlignment.MiddleRight}
        Private ReadOnly _buttons As New Panel With {.Dock = DockStyle.Bottom, .Height = 0}
        Private _active As NavBarGroup

        Public Sub New()
            Groups = New NavBarGroupCollection(Me)
            Controls.Add(_buttons)
            Controls.Add(_header)
        End Sub

        Public ReadOnly Property Groups As NavBarGroupCollection
        Public Property DragDropFlags As NavBarDragDrop
        Public Property NavigationPaneMaxVisibleGroups As Integer = -1
        Public ReadOnly Property OptionsNavPane As New NavPaneOptions
        Public Property PaintStyleKind As NavBarViewKind

        Public Property ActiveGroup As NavBarGroup
            Get
                Return _active
            End Get
            Set(value As NavBarGroup)
                _active = value
                ShowActive()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If TypeOf e.Control Is NavBarGroupControlContainer Then
                e.Control.Dock = DockStyle.Fill
                e.Control.Visible = _active IsNot Nothing AndAlso _active.ControlContainer Is e.Control
                ' Docked last, so it fills what the caption and the group buttons leave.
                e.Control.BringToFront()
            End If
        End Sub

        Friend Sub GroupAdded(g As NavBarGroup)
            g.NavBar = Me
            g.Button = New Button With {.Dock = DockStyle.Top, .Height = 28, .FlatStyle = FlatStyle.Flat, .TextAlign = ContentAlignment.MiddleLeft,
                .TextImageRelation = TextImageRelation.ImageBeforeText, .ImageAlign = ContentAlignment.MiddleLeft}
            AddHandler g.Button.Click, Sub(s, e) ActiveGroup = g
            _buttons.Controls.Add(g.Button)
            g.Button.BringToFront()
            UpdateGroup(g)
            If _active Is Nothing Then ActiveGroup = g Else LayoutButtons()
        End Sub

        Friend Sub GroupRemoved(g As NavBarGroup)
            If g.Button IsNot Nothing Then
                _buttons.Controls.Remove(g.Button)
                g.Button.Dispose()
                g.Button = Nothing
            End If
            If g.ControlContainer IsNot Nothing AndAlso Controls.Contains(g.ControlContainer) Then
                Controls.Remove(g.ControlContainer)
                g.ControlContainer.Dispose()
            End If
            g.NavBar = Nothing
            If _active Is g Then _active = Nothing
            ActiveGroup = If(_active, Groups.FirstOrDefault())
        End Sub

        Friend Sub UpdateGroup(g As NavBarGroup)
            If g.Button Is Nothing Then Return
            g.Button.Text = g.Caption
            g.Button.Image = g.SmallImage
            If g.Appearance.HasFont Then g.Button.Font = g.Appearance.Font
            If g Is _active Then ShowActive()
        End Sub

        Private Sub LayoutButtons()
            Dim max = If(NavigationPaneMaxVisibleGroups > 0, NavigationPaneMaxVisibleGroups, Integer.MaxValue)
            Dim shown = 0
            For Each g In Groups
                If g.Button Is Nothing Then Continue For
                Dim visible = shown < max
                g.Button.Visible = visible
                If visible Then shown += 1
                g.Button.Font = New Font(If(g.Appearance.HasFont, g.Appearance.Font, Font), If(g Is _active, FontStyle.Bold, FontStyle.Regular))
            Next
            _buttons.Height = shown * 28
        End Sub

        Private Sub ShowActive()
            For Each g In Groups
                If g.ControlContainer IsNot Nothing Then g.ControlContainer.Visible = g Is _active
            Next
            _header.Text = If(_active Is Nothing, "", _active.Caption)
            _header.Image = If(_active IsNot Nothing AndAlso OptionsNavPane.ShowGroupImageInHeader, _active.SmallImage, Nothing)
            If _active IsNot Nothing AndAlso _active.Appearance.HasFont Then _header.Font = New Font(_active.Appearance.Font, FontStyle.Bold)
            LayoutButtons()
        End Sub
    End Class
End Namespace
