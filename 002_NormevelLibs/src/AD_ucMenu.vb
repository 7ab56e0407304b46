' Builds a navigation menu where each module row becomes a NavBar group holding its own tree of
' menu items, and opens a form when a leaf item is double-clicked. MenuLoad must run first: it
' fetches the data into one shared AD_clsMenuList, whose ModuleID and ParentID are set before each
' MenuRoot or MenuChild query. Every tree built is kept in TreeList so ChangeColor can recolor
' them later. Opening a form goes through a worker thread that marshals back to the UI thread, and
' IsProcessing blocks overlapping requests.
Imports System.Threading
Imports DevExpress.XtraNavBar

Public Class AD_ucMenu
    Delegate Sub CallBack()

    ''' <summary>
    ''' Holds one tree per module group, filled by TreeView; MenuLoad clears it so a rebuild does
    ''' not keep stale trees.
    ''' </summary>
    Private Property TreeList As New List(Of TreeView)
    Private Property Menu As AD_clsMenuList

    Public Sub MenuLoad()
        TreeList.Clear()

        Menu = New AD_clsMenuList
        Menu.MenuGet()
        ModuleLoad()
    End Sub
    ''' <summary>
    ''' Does nothing in design mode; otherwise copies the current shared colors onto every tree
    ''' built so far, so it only has an effect after MenuLoad.
    ''' </summary>
    Public Sub ChangeColor()
        If JS_Common.JS_DesignMode Then
            Return
        End If

        If TreeList.Count <= 0 Then Return

        Dim i As Integer
        For i = 0 To TreeList.Count - 1
            TreeList(i).BackColor = JS_Common.JS_BackColor
            TreeList(i).ForeColor = JS_Common.JS_ForeColor
        Next

    End Sub
    Private Sub ModuleLoad()
        Menu.ModuleLoad()

        ' Groups are cleared before rebuilding. Both image lists are looked up by ModuleID, so a
        ' group's icon is found through its Name.
        navMenuERP.Groups.Clear()

        For Each row As DataRow In Menu.ModuleList.Rows
            Dim Group As New NavBarGroup
            With Group
                .Name = row("ModuleID")
                .Caption = row("ModuleName")
                .LargeImage = Me.imlModule.Images.Item(.Name)
                .SmallImage = Me.imlModule.Images.Item(.Name)

                .GroupCaptionUseImage = NavBarImage.Small
                .GroupStyle = NavBarGroupStyle.ControlContainer
                .Appearance.Font = New Font("Tahoma", 9, FontStyle.Regular, GraphicsUnit.Point, 0)
            End With

            navMenuERP.Groups.Add(Group)

            TreeView(Group)
        Next

        navMenuERP.Refresh()
    End Sub
    Private Sub TreeView(_Group As NavBarGroup)
        Dim tvMenu As New TreeView

        Dim Container As New NavBarGroupControlContainer
        Me.navMenuERP.Controls.Add(Container)

        _Group.ControlContainer = Container
        Container.Controls.Add(tvMenu)

        With tvMenu
            .Font = New Font("Tahoma", 9, FontStyle.Regular, GraphicsUnit.Point, 0)
            .BorderStyle = BorderStyle.None
            .Dock = DockStyle.Fill
            .Height = 300

            .BackColor = JS_Common.JS_BackColor
            .ForeColor = JS_Common.JS_ForeColor

            .ImageList = imlMenu
            .ImageIndex = 0
            .SelectedImageIndex = 2

            .ShowNodeToolTips = True
        End With

        TreeList.Add(tvMenu)

        ' The group name (the ModuleID) selects which module's root items MenuRoot returns, so it
        ' must be set before that call.
        Menu.ModuleID = _Group.Name

        Dim dtRootMenu As DataTable = Menu.MenuRoot()

        tvMenu.BeginUpdate()
        For Each row As DataRow In dtRootMenu.Rows
            Dim Node As New TreeNode
            With Node
                .Name = row("MenuID")
                .Text = row("MenuName")
                .ImageIndex = 0

                ' An empty Tooltips value falls back to the item name, so the tip reads as the
                ' MenuID, a dash and the name; otherwise the dash is followed by the tooltip text.
                If row("Tooltips").Equals("") Then
                    .ToolTipText = row("MenuID") & " - " & row("MenuName")
                Else
                    .ToolTipText = row("MenuID") & " - " & row("Tooltips")
                End If
            End With

            tvMenu.Nodes.Add(Node)

            If row("IsParent") Then
                ChildNode(Node)
            End If
        Next
        tvMenu.EndUpdate()

        tvMenu.ExpandAll()

        ' Gives the tree an initial selection; a module with no root items leaves nothing
        ' selected.
        If tvMenu.Nodes.Count > 0 Then
            tvMenu.SelectedNode = tvMenu.Nodes(0)
        End If

        AddHandler tvMenu.NodeMouseDoubleClick, AddressOf NodeMouseDoubleClick
    End Sub
    Private Sub ChildNode(pNode As TreeNode)
        ' ParentID is shared state on Menu. The child table is fetched before the loop, so
        ' recursive calls that overwrite ParentID do not disturb the rows being iterated. Leaves
        ' keep image 1, and items with children switch to image 0.
        Menu.ParentID = pNode.Name
        Dim dtChildMenu As DataTable = Menu.MenuChild()

        For Each row As DataRow In dtChildMenu.Rows
            Dim Node As New TreeNode
            With Node
                .Name = row("MenuID")
                .Text = row("MenuName")
                .ImageIndex = 1

                If row("Tooltips").Equals("") Then
                    .ToolTipText = row("MenuID") & " - " & row("MenuName")
                Else
                    .ToolTipText = row("MenuID") & " - " & row("Tooltips")
                End If
            End With

            pNode.Nodes.Add(Node)

            If row("IsParent") Then
                Node.ImageIndex = 0
                ChildNode(Node)
            End If
        Next
    End Sub
    Private Property IsProcessing As Boolean
    Private Sub CallForm(_Node As TreeNode)
        IsProcessing = True
        ' When called from the worker thread, this re-enters itself on the UI thread through
        ' Invoke, which blocks the worker until the form has been opened.
        If Me.InvokeRequired = True Then
            Dim act As New CallBack(Sub() Me.CallForm(_Node))
            Invoke(act)
        Else
            Try
                JS_Subs.JS_WaitFormShow()
                Dim MenuAllow As New JS_MenuAllow
                With MenuAllow
                    .MenuID = _Node.Name
                    .MenuName = _Node.Text
                End With
                JS_Menu.JS_MenuMdi(MenuAllow)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            Finally
                IsProcessing = False
                JS_Subs.JS_WaitFormClose()
            End Try
        End If

    End Sub

    Private Sub NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs)
        ' Only leaf items open forms; a node with children is left to the tree's own double-click
        ' handling.
        If e.Node.Nodes.Count > 0 Then
            Return
        End If

        If IsProcessing = True Then
            Return
        End If

        ' The flag is set here, before the thread starts, so a second double-click that arrives
        ' before CallForm runs is already ignored.
        IsProcessing = True
        Dim th As New Thread(Sub() Me.CallForm(e.Node))
        th.Start()
    End Sub
End Class
