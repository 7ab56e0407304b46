' Stand-in for DevExpress.XtraBars (not the vendor's code): BarManager, Bar, the bar items the project uses
' (BarButtonItem, BarStaticItem, BarHeaderItem, BarEditItem, BarSubItem, SkinBarSubItem), LinkPersistInfo,
' BarDockControl and ItemClickEventArgs. Each bar is shown as a ToolStrip (the status bar as a StatusStrip) inside
' the BarDockControl on its side; items become ToolStrip items whose captions follow the item and whose clicks
' raise ItemClick.
Imports System.Drawing
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraBars
    <Flags>
    Public Enum BarCanDockStyle
        None = 0
        Floating = 1
        Left = 2
        Top = 4
        Right = 8
        Bottom = 16
        Standalone = 32
        All = 63
    End Enum

    Public Enum BarDockStyle
        None = 0
        Left = 1
        Top = 2
        Right = 3
        Bottom = 4
        Standalone = 5
    End Enum

    Public Enum BarItemLinkAlignment
        [Default] = 0
        Left = 1
        Right = 2
    End Enum

    Public Enum BarItemPaintStyle
        Standard = 0
        Caption = 1
        CaptionInMenu = 2
        CaptionGlyph = 3
    End Enum

    <Flags>
    Public Enum BarLinkUserDefines
        None = 0
        Caption = 1
        Glyph = 2
        PaintStyle = 4
        Width = 8
    End Enum

    Public Enum MenuDrawMode
        [Default] = 0
        SmallImagesText = 1
        LargeImagesText = 2
        LargeImagesTextDescription = 3
    End Enum

    Public Class ItemClickEventArgs
        Inherits EventArgs
        Public Sub New(item As BarItem, link As LinkPersistInfo)
            Me.Item = item
            Me.Link = link
        End Sub
        Public ReadOnly Property Item As BarItem
        Public ReadOnly Property Link As LinkPersistInfo
    End Class

    Public Delegate Sub ItemClickEventHandler(sender As Object, e As ItemClickEventArgs)

    ''' <summary>A command shown on bars; every place it is shown (a ToolStrip item) follows its caption and image.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public MustInherit Class BarItem
        Inherits Component

        Private _caption As String = ""
        Protected ReadOnly Shown As New List(Of ToolStripItem)

        Public Sub New()
            AddHandler ImageOptions.Changed, Sub(s, e) UpdateShown()
        End Sub

        Public Event ItemClick As ItemClickEventHandler

        Public Property Name As String = ""
        Public Property Id As Integer
        Public Property Tag As Object
        Public Property Alignment As BarItemLinkAlignment
        Public Property PaintStyle As BarItemPaintStyle
        Public ReadOnly Property ImageOptions As New ImageOptions
        Public ReadOnly Property ItemAppearance As New StateAppearances
        Public Property Manager As BarManager

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                UpdateShown()
            End Set
        End Property

        Public Sub PerformClick()
            OnItemClick(Nothing)
        End Sub

        Protected Overridable Sub OnItemClick(link As LinkPersistInfo)
            RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me, link))
        End Sub

        ''' <summary>The ToolStrip item that shows this item on a bar.</summary>
        Friend Function CreateShown(link As LinkPersistInfo) As ToolStripItem
            Dim t = CreateToolStripItem()
            t.Tag = link
            t.Alignment = If(Alignment = BarItemLinkAlignment.Right, ToolStripItemAlignment.Right, ToolStripItemAlignment.Left)
            AddHandler t.Click, Sub(s, e) OnItemClick(link)
            Shown.Add(t)
            UpdateItem(t)
            Return t
        End Function

        Protected Overridable Function CreateToolStripItem() As ToolStripItem
            Return New ToolStripButton
        End Function

        Protected Sub UpdateShown()
            For Each t In Shown
                UpdateItem(t)
            Next
        End Sub

        ''' <summary>Copies caption, image and the normal appearance onto a shown item.</summary>
        Protected Overridable Sub UpdateItem(t As ToolStripItem)
            Dim img = ImageOptions.GetImage()
            t.Text = Caption
            t.Image = img
            t.ToolTipText = Caption
            If img Is Nothing Then
                t.DisplayStyle = ToolStripItemDisplayStyle.Text
            ElseIf PaintStyle = BarItemPaintStyle.CaptionGlyph OrElse Caption = "" Then
                t.DisplayStyle = If(Caption = "", ToolStripItemDisplayStyle.Image, ToolStripItemDisplayStyle.ImageAndText)
            ElseIf PaintStyle = BarItemPaintStyle.Caption Then
                t.DisplayStyle = ToolStripItemDisplayStyle.Text
            Else
                t.DisplayStyle = ToolStripItemDisplayStyle.Image
            End If
            Dim ap = ItemAppearance.Normal
            If ap.Options.UseFont AndAlso ap.HasFont Then t.Font = ap.Font
            If ap.Options.UseForeColor AndAlso Not ap.ForeColor.IsEmpty Then t.ForeColor = ap.ForeColor
        End Sub
    End Class

    Public Class BarButtonItem
        Inherits BarItem
    End Class

    ''' <summary>Static text (a label) on a bar.</summary>
    Public Class BarStaticItem
        Inherits BarItem
        Protected Overrides Function CreateToolStripItem() As ToolStripItem
            Return New ToolStripLabel
        End Function
        Protected Overrides Sub UpdateItem(t As ToolStripItem)
            MyBase.UpdateItem(t)
            If Caption <> "" Then t.DisplayStyle = If(t.Image Is Nothing, ToolStripItemDisplayStyle.Text, ToolStripItemDisplayStyle.ImageAndText)
        End Sub
    End Class

    ''' <summary>A bold caption (menu header) on a bar.</summary>
    Public Class BarHeaderItem
        Inherits BarStaticItem
        Protected Overrides Sub UpdateItem(t As ToolStripItem)
            MyBase.UpdateItem(t)
            t.Font = New Font(t.Font, FontStyle.Bold)
        End Sub
    End Class

    ''' <summary>An editor on a bar: shows EditValue as Edit displays it (its DisplayFormat).</summary>
    Public Class BarEditItem
        Inherits BarItem

        Private _edit As RepositoryItem
        Private _value As Object

        Public Property Edit As RepositoryItem
            Get
                Return _edit
            End Get
            Set(value As RepositoryItem)
                If _edit IsNot Nothing Then RemoveHandler _edit.PropertiesChanged, AddressOf EditChanged
                _edit = value
                If _edit IsNot Nothing Then AddHandler _edit.PropertiesChanged, AddressOf EditChanged
                UpdateShown()
            End Set
        End Property

        Public Property EditValue As Object
            Get
                Return _value
            End Get
            Set(value As Object)
                _value = value
                UpdateShown()
            End Set
        End Property

        Private Sub EditChanged(sender As Object, e As EventArgs)
            UpdateShown()
        End Sub

        Protected Overrides Function CreateToolStripItem() As ToolStripItem
            Return New ToolStripLabel
        End Function

        ''' <summary>Shows the value as the editor displays it (read-only on the bar).</summary>
        Protected Overrides Sub UpdateItem(t As ToolStripItem)
            t.ToolTipText = Caption
            t.Text = If(_edit Is Nothing, If(_value Is Nothing, "", Convert.ToString(_value)), _edit.GetDisplayText(_value))
            t.Padding = New Padding(6, 0, 6, 0)
        End Sub
    End Class

    ''' <summary>A drop-down of other items' links.</summary>
    Public Class BarSubItem
        Inherits BarItem

        Public ReadOnly Property LinksPersistInfo As New LinksInfo
        Public Property ShowMenuCaption As Boolean
        Public Property MenuDrawMode As MenuDrawMode
        Public ReadOnly Property ItemInMenuAppearance As New StateAppearances

        Protected Overrides Function CreateToolStripItem() As ToolStripItem
            Dim d As New ToolStripDropDownButton
            AddHandler d.DropDownOpening, Sub(s, e) FillMenu(d)
            d.DropDownItems.Add(New ToolStripMenuItem("")) ' lets the arrow open before the first fill
            Return d
        End Function

        Protected Overridable Sub FillMenu(d As ToolStripDropDownButton)
            d.DropDownItems.Clear()
            If ShowMenuCaption AndAlso Caption <> "" Then d.DropDownItems.Add(New ToolStripLabel(Caption) With {.Font = New Font(d.Font, FontStyle.Bold)})
            For Each link In LinksPersistInfo
                If link.Item Is Nothing Then Continue For
                Dim item = link.Item
                Dim mi As New ToolStripMenuItem(item.Caption, item.ImageOptions.GetImage())
                AddHandler mi.Click, Sub(s, e) item.PerformClick()
                If link.BeginGroup AndAlso d.DropDownItems.Count > 0 Then d.DropDownItems.Add(New ToolStripSeparator)
                d.DropDownItems.Add(mi)
            Next
        End Sub
    End Class

    ''' <summary>A drop-down listing the skins; picking one makes it the application's skin.</summary>
    Public Class SkinBarSubItem
        Inherits BarSubItem

        Protected Overrides Sub FillMenu(d As ToolStripDropDownButton)
            d.DropDownItems.Clear()
            If ShowMenuCaption AndAlso Caption <> "" Then d.DropDownItems.Add(New ToolStripLabel(Caption) With {.Font = New Font(d.Font, FontStyle.Bold)})
            Dim current = DevExpress.LookAndFeel.UserLookAndFeel.Default.ActiveSkinName
            Dim size = If(MenuDrawMode = MenuDrawMode.LargeImagesText, DevExpress.Skins.SkinIconsSize.Large, DevExpress.Skins.SkinIconsSize.Small)
            For Each skin In DevExpress.Skins.SkinManager.SkinNames
                Dim name = skin
                Dim mi As New ToolStripMenuItem(name, DevExpress.Skins.SkinCollectionHelper.GetSkinIcon(name, size)) With {.Checked = name = current}
                AddHandler mi.Click, Sub(s, e) DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle(name)
                d.DropDownItems.Add(mi)
            Next
        End Sub
    End Class

    ''' <summary>One link of an item on a bar (designer form: item, begin-group flag, width).</summary>
    Public Class LinkPersistInfo
        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub
        Public Sub New(item As BarItem, beginGroup As Boolean)
            Me.Item = item
            Me.BeginGroup = beginGroup
        End Sub
        Public Sub New(userDefine As BarLinkUserDefines, item As BarItem, caption As String, beginGroup As Boolean,
                       mostRecentlyUsed As Boolean, visible As Boolean, width As Integer)
            Me.Item = item
            Me.BeginGroup = beginGroup
            Me.Visible = visible
            If (userDefine And BarLinkUserDefines.Width) <> 0 Then Me.Width = width
        End Sub
        Public Property Item As BarItem
        Public Property BeginGroup As Boolean
        Public Property Visible As Boolean = True
        Public Property Width As Integer
    End Class

    Public Class LinksInfo
        Inherits DevExpress.Utils.AddRangeCollection(Of LinkPersistInfo)
    End Class

    Public Class BarOptions
        Public Property AllowQuickCustomization As Boolean = True
        Public Property DisableCustomization As Boolean
        Public Property DrawDragBorder As Boolean = True
        Public Property UseWholeRow As Boolean
        Public Property MultiLine As Boolean
    End Class

    ''' <summary>A toolbar or status bar of a BarManager.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class Bar
        Inherits Component

        Public Property BarName As String = ""
        Public Property Text As String = ""
        Public Property CanDockStyle As BarCanDockStyle = BarCanDockStyle.All
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        Public Property DockStyle As BarDockStyle = BarDockStyle.Top
        Public Property Visible As Boolean = True
        Public ReadOnly Property LinksPersistInfo As New LinksInfo
        Public ReadOnly Property OptionsBar As New BarOptions
        Public ReadOnly Property BarAppearance As New StateAppearances
        Public Property Manager As BarManager
        Friend Strip As ToolStrip
    End Class

    Public Class BarCollection
        Inherits DevExpress.Utils.AddRangeCollection(Of Bar)
    End Class

    Public Class BarItemCollection
        Inherits DevExpress.Utils.AddRangeCollection(Of BarItem)
    End Class

    Public Class BarDockControlCollection
        Inherits System.Collections.ObjectModel.Collection(Of BarDockControl)
    End Class

    ''' <summary>The strip along one side of the form where bars are docked.</summary>
    <ToolboxItem(False)>
    Public Class BarDockControl
        Inherits Control
        Public Property Manager As BarManager
    End Class

    ''' <summary>Owns the bars and items of a form; at EndInit the bars are built into the form's BarDockControls.</summary>
    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub

        Public ReadOnly Property Bars As New BarCollection
        Public ReadOnly Property Items As New BarItemCollection
        Public ReadOnly Property DockControls As New BarDockControlCollection
        Public ReadOnly Property RepositoryItems As New RepositoryItemCollection
        Public Property Form As Control
        Public Property DockManager As Object
        Public Property MaxItemId As Integer
        Public Property StatusBar As Bar
        Public Property MainMenu As Bar

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            For Each i In Items
                i.Manager = Me
            Next
            For Each b In Bars
                BuildBar(b)
            Next
        End Sub

        Private Sub BuildBar(bar As Bar)
            If bar.Strip IsNot Nothing OrElse Not bar.Visible Then Return
            bar.Manager = Me
            Dim strip As ToolStrip = If(bar Is StatusBar, New StatusStrip With {.SizingGrip = False}, New ToolStrip)
            strip.LayoutStyle = ToolStripLayoutStyle.HorizontalStackWithOverflow
            strip.GripStyle = ToolStripGripStyle.Hidden
            strip.Text = bar.Text
            bar.Strip = strip
            ' Right-aligned links are laid from the right edge, so they are added in reverse to keep their order.
            Dim links = bar.LinksPersistInfo.Where(Function(l) l.Item IsNot Nothing AndAlso l.Visible).ToList()
            Dim ordered = links.Where(Function(l) l.Item.Alignment <> BarItemLinkAlignment.Right).
                Concat(links.Where(Function(l) l.Item.Alignment = BarItemLinkAlignment.Right).Reverse())
            For Each link In ordered
                Dim right = link.Item.Alignment = BarItemLinkAlignment.Right
                If link.BeginGroup AndAlso Not right AndAlso strip.Items.Count > 0 Then strip.Items.Add(New ToolStripSeparator)
                strip.Items.Add(link.Item.CreateShown(link))
                If link.BeginGroup AndAlso right Then strip.Items.Add(New ToolStripSeparator With {.Alignment = ToolStripItemAlignment.Right})
            Next
            Dim side = DockSide(bar.DockStyle)
            Dim host As Control = DockControls.FirstOrDefault(Function(d) d.Dock = side)
            If host Is Nothing Then host = Form
            If host Is Nothing Then Return
            If TypeOf host Is BarDockControl Then
                strip.Dock = DockStyle.Fill
                If side = DockStyle.Top OrElse side = DockStyle.Bottom Then
                    host.Height = Math.Max(host.Height, strip.PreferredSize.Height)
                Else
                    host.Width = Math.Max(host.Width, strip.PreferredSize.Width)
                End If
            Else
                strip.Dock = side
            End If
            host.Controls.Add(strip)
        End Sub

        Private Shared Function DockSide(s As BarDockStyle) As DockStyle
            Select Case s
                Case BarDockStyle.Bottom : Return DockStyle.Bottom
                Case BarDockStyle.Left : Return DockStyle.Left
                Case BarDockStyle.Right : Return DockStyle.Right
                Case Else : Return DockStyle.Top
            End Select
        End Function
    End Class
End Namespace
