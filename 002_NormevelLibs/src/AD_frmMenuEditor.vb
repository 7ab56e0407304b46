' Lets a user maintain the menu entries of each module: a grid lists the modules, and
' double-clicking one reloads a tree of that module's menus. The tree, the detail editors and the
' action bar all share MenuList.MenuBind, so moving to a node shows its fields. iStatus drives the
' mode: 0 for an empty list, 1 for browsing, 2 for add or copy, 3 for edit. Saving in mode 1
' renumbers every menu from the tree's current shape; any other mode validates and saves the
' current row. Load has to run DataLoad before DataBind, and DataBind runs only that once. Text
' comparison makes the Select Case tests on field names and tags ignore case.
Option Compare Text
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList
Imports System.Windows.Forms
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraBars
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Public Class AD_frmMenuEditor

#Region "Khai dinh bien cuc bo"
    Private Property MenuList As AD_clsMenuList = New AD_clsMenuList
    Private Property ModuleID As String = "AD"
    ''' <summary>
    ''' Running counter shared by both OrderSave overloads, so numbering continues across the whole
    ''' tree rather than restarting at each parent.
    ''' </summary>
    Private Property iRow As Integer = 0
#End Region

#Region "Thu tuc - ham"
    Private Sub GridView()
        With New JS_GridLayout
            .GridID = "AMD"
            .GridView = dgvModule
            .GridLayout()
        End With
    End Sub

    Private Sub ModuleLoad()
        Call MenuList.ModuleLoad()
        dgcModule.DataSource = MenuList.ModuleBind
    End Sub

    Private Sub DataLoad()
        MenuList.ModuleID = ModuleID
        Call MenuList.MenuEdit()
        With TreeList1
            .OptionsView.AutoWidth = False
            .OptionsBehavior.ReadOnly = True
            ' MenuID and ParentID rows are turned into a hierarchy by the tree itself.
            .KeyFieldName = "MenuID"
            .ParentFieldName = "ParentID"
            .DataSource = MenuList.MenuBind
        End With
        'Col
        For i As Integer = 0 To TreeList1.Columns.Count - 1
            Select Case TreeList1.Columns(i).FieldName
                Case "ModuleID"
                    TreeList1.Columns(i).Visible = False
                Case Else
                    TreeList1.Columns(i).BestFit()
            End Select
        Next
        ' Set after BestFit so the name column keeps a fixed width whatever its contents measure.
        TreeList1.Columns("MenuName").Width = 300
        'Action Bar
        JS_ActionBar1.DataSource = MenuList.MenuBind
        'Expand
        TreeList1.ExpandAll()
        ' A nonempty list starts in browse mode (1), where Save only rewrites the order; an empty
        ' list gets 0.
        iStatus = IIf(MenuList.MenuCount > 0, 1, 0)
    End Sub

    Private Sub DataBind()
        txtMenuID.DataBindings.Add(New Binding("Text", MenuList.MenuBind, "MenuID", True))
        txtMenuName.DataBindings.Add(New Binding("Text", MenuList.MenuBind, "MenuName", True))
        txtTooltips.DataBindings.Add(New Binding("Text", MenuList.MenuBind, "Tooltips", True))
        txtRemark.DataBindings.Add(New Binding("Text", MenuList.MenuBind, "Remark", True))
        txtParentID.DataBindings.Add(New Binding("Text", MenuList.MenuBind, "ParentID", True))
        txtCZID.DataBindings.Add(New Binding("Text", MenuList.MenuBind, "CZID", True))
        nudiRow.DataBindings.Add(New Binding("Value", MenuList.MenuBind, "iRow", True))
        chkIsParent.DataBindings.Add(New Binding("Checked", MenuList.MenuBind, "IsParent", True))
        chkCanAdd.DataBindings.Add(New Binding("Checked", MenuList.MenuBind, "CanAdd", True))
        chkCanEdit.DataBindings.Add(New Binding("Checked", MenuList.MenuBind, "CanEdit", True))
        chkCanDel.DataBindings.Add(New Binding("Checked", MenuList.MenuBind, "CanDel", True))
        chkCanPrt.DataBindings.Add(New Binding("Checked", MenuList.MenuBind, "CanPrt", True))
        chkCanSPC.DataBindings.Add(New Binding("Checked", MenuList.MenuBind, "CanSPC", True))
    End Sub

    Private Function BefSave() As Boolean
        JS_ErrorPro.Clear()
        ' Moving focus off the field being typed in lets its binding push the value into the row
        ' before it is written and checked.
        txtRemark.Focus()
        MenuList.MenuWrite()
        ' Or does not short-circuit, so all three fields are validated and each failing one can be
        ' flagged at once.
        If JS_ErrorValidate(txtMenuID, "") Or _
          JS_ErrorValidate(txtMenuName, "") Or _
          JS_ErrorValidate(txtParentID, "") Then Return False
        ' The duplicate key check runs only in add mode; in edit mode the ID box is disabled, so
        ' the key cannot change.
        If iStatus = (2) AndAlso MenuList.MenuExists(txtMenuID.Text) Then
            JS_ErrorPro.SetIconAlignment(txtMenuID, ErrorIconAlignment.MiddleLeft)
            JS_ErrorPro.SetError(txtMenuID, "Mã Menu bị trùng.")
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Numbers nodes depth-first in display order. Roots A (children A1, A2) and B give A=1, A1=2,
    ''' A2=3, B=4. A root passes its own ID as its parent.
    ''' </summary>
    Private Sub OrderSave()
        'Root
        iRow = 0
        For Each Node As TreeListNode In TreeList1.Nodes
            iRow += 1
            MenuList.MenuOrder(Node("MenuID"), Node("MenuID"), iRow)
            If (Node.HasChildren) Then OrderSave(Node)
        Next
    End Sub

    Private Sub OrderSave(ByVal _pNode As TreeListNode)
        For Each Node In _pNode.Nodes
            iRow += 1
            MenuList.MenuOrder(Node("MenuID"), _pNode("MenuID"), iRow)
            If (Node.HasChildren) Then OrderSave(Node)
        Next
    End Sub
#End Region

#Region "Cac su kien"
    Private Sub Me_Load(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form itself grants add, edit and delete permissions, whatever the shared object held
        ' before.
        If MenuAllow Is Nothing Then MenuAllow = New JS_MenuAllow
        With MenuAllow
            .IsAdd = True
            .IsDel = True
            .IsEdit = True
            .IsAdd = True
            .IsAdd = True
        End With
        GridView()
        ModuleLoad()
        DataLoad()
        DataBind()
        nudiRow.MinValue = 0
        nudiRow.MaxValue = 1000
        ' Single-node drag lets the user reorder menus; a Save in browse mode then stores the new
        ' order through OrderSave.
        TreeList1.OptionsDragAndDrop.DragNodesMode = DragNodesMode.Single
        TreeList1.OptionsDragAndDrop.DropNodesMode = DropNodesMode.Default
        JS_ActionBar1.MenuItemAdd("btnAdd", "mnuCopy", "Sao chép", "Copy", My.Resources.Apply_16x16)
    End Sub

    Private Sub dgvModule_RowClick(ByVal sender As System.Object, _
                                   ByVal e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles dgvModule.RowClick
        ' Only double-clicks load a module. A negative handle is not a data row, so it is ignored.
        If CType(e, MouseEventArgs).Clicks > 1 Then
            If e.RowHandle < 0 Then Exit Sub
            ModuleID = dgvModule.GetRowCellValue(e.RowHandle, "ModuleID")
            DataLoad()
        End If
    End Sub

    Private Sub JS_ActionBar1_ClickAdd(ByVal Sender As Object, _
                                     ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickAdd
        iStatus = (2)
        ' The selected row is copied; on an empty list a blank row is added.
        If MenuList.MenuData.Rows.Count > 0 AndAlso MenuList.MenuBind.Position >= 0 Then
            Call JS_CopyRow(MenuList.MenuData, MenuList.MenuBind.Position)
        Else
            Call MenuList.MenuAdd()
        End If
        ' The new or copied row is appended to the table, so the last position selects it for
        ' editing.
        MenuList.MenuBind.Position = MenuList.MenuData.Rows.Count - 1
        ' The new row's order value starts at the current menu count, which puts it after the
        ' existing menus.
        nudiRow.Value = MenuList.MenuCount
        txtMenuID.Focus()
    End Sub

    Private Sub JS_ActionBar1_ClickDel(ByVal Sender As Object, _
                                    ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickDel
        With MenuList
            .MenuID = txtMenuID.Text
            ' The tree is reloaded only when the delete reports success, so a failed delete leaves
            ' the view as it was.
            If .MenuDel() Then DataLoad()
        End With
    End Sub

    Private Sub JS_ActionBar1_ClickEdit(ByVal Sender As Object, _
                        ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEdit
        iStatus = (3)
    End Sub

    Private Sub JS_ActionBar1_ClickSave(ByVal Sender As Object, _
                                    ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSave
        If (iStatus = 1) Then
            OrderSave()
        Else
            If Not BefSave() Then Exit Sub
            With MenuList
                .MenuID = txtMenuID.Text
                .ModuleID = ModuleID
                .ParentID = txtParentID.Text
                If .MenuSave Then DataLoad()
            End With
        End If
    End Sub

    Private Sub JS_ActionBar1_ClickSaveBef(sender As Object, _
                e As System.EventArgs) Handles JS_ActionBar1.ClickSaveBef
        txtMenuName.Focus()
    End Sub


    Private Sub JS_ActionBar1_ClickUndo(ByVal Sender As Object, _
                                    ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickUndo
        Call DataLoad()
    End Sub

    Private Sub JS_ActionBar1MenuClick(ByVal Sender As Object, _
                         ByVal e As System.EventArgs) Handles JS_ActionBar1.MenuClick
        ' The tag matches the "Copy" key given when the menu item was added in Load.
        Select Case Sender.Tag
            Case "Copy"
                iStatus = (2)
                Call JS_CopyRow(MenuList.MenuData, MenuList.MenuBind.Position)
                MenuList.MenuBind.Position = MenuList.MenuData.Rows.Count - 1
                ' The copy's order value is one past the value of the row it was copied from.
                nudiRow.Value += 1
                txtMenuID.Focus()
        End Select
    End Sub


    Private Sub JS_ActionBar1_StatusChanged(ByVal Sender As Object, _
                ByVal e As System.EventArgs) Handles JS_ActionBar1.StatusChanged
        ' The key field can only be typed into while adding, since an existing MenuID identifies
        ' the row being saved.
        txtMenuID.Enabled = IIf(iStatus = (2), True, False)
        ' The tree's Enabled state follows CanClose, which stops the user switching nodes while
        ' that is False.
        TreeList1.Enabled = CanClose
        JS_ActionBar1.SaveEnable = (True)
    End Sub

    Private Sub btnTooltip_Click(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles btnTooltip.Click
        ' Fills the tooltip with the menu name as a starting text the user can then change.
        txtTooltips.Text = txtMenuName.Text
    End Sub

#End Region

End Class
