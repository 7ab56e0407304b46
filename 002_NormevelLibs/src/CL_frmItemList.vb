' Maintains the item list through a grid of found rows and a detail panel bound to the current
' row. Both show the same List.ListBind, so moving in the grid changes the record the text boxes
' edit. The action bar drives add, edit, copy, save, undo and delete through iStatus, which is 0
' with no rows, 1 when viewing, 2 when adding and 3 when editing. Many handlers check iStatus
' before acting, and StatusChanged enables or disables controls to match it. Option Compare Text
' makes the Select Case checks on tags such as "Excel" or "Copy" ignore letter case.
Option Compare Text

Public Class CL_frmItemList

    ''' <summary>
    ''' Shared data source for the grid, the action bar and every bound detail control, so a
    ''' position change in one moves all of them.
    ''' </summary>
    Private Property List As New CL_clsItemList

    Private Sub Grid()

        'Lưới danh sách
        Me.dgcList.Dock = DockStyle.Fill

        'Gridview
        Dim _Layout As New JS_GridLayout
        ' Grid column layout is stored and restored per menu ID.
        With _Layout
            .GridID = MenuAllow.MenuID
            .GridView = Me.dgvList
            .GridLayout()
        End With

        ' Dữ liệu nhóm hàng
        Dim _Cmb As New CL_cmbItemCate
        ' Only categories with IsLocked=0 are offered in the category combo.
        With _Cmb
            .Combo = Me.cmbItemCateID
            .Where = " WHERE (IsLocked=0)"
            .DataLoad()
        End With

        'Tìm kiếm
        With Me.JS_FindBar1
            .Excel = "CZLZCenDyKh2pQByReakTw"
            ' The select button is shown only when the form is opened modally, where SelectedClick
            ' returns the chosen ID to the caller.
            .SelectedVisible = Me.Modal
            .FindLoad(MenuAllow.MenuID)
            .Find()
        End With

        'Ẩn menu tìm kiếm
        Me.DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide

    End Sub

    ''' <summary>
    ''' Reloads List with the find bar's WHERE clause and rebinds it. Setting the grid's DataSource
    ''' raises dgvList_DataSourceChanged, which resets iStatus from the row count.
    ''' </summary>
    Private Sub DataFind(ByVal _Where As String)

        'Dữ liệu lưới
        List.ListLoad(_Where)
        Me.dgcList.DataSource = List.ListBind
        Me.JS_ActionBar1.DataSource = List.ListBind
        Me.dgvList.BestFitColumns()

    End Sub

    ''' <summary>
    ''' Bindings are added once, at load. Adding a second binding to the same property would throw.
    ''' Formatting is enabled so nulls and types convert for display.
    ''' </summary>
    Private Sub DataBind()

        ' 1. Thông tin chung.
        Me.cmbItemCateID.DataBindings.Add(New Binding("Text", Me.List.ListBind, "ItemCateID", True))
        Me.txtItemID.DataBindings.Add(New Binding("Text", Me.List.ListBind, "ItemID", True))
        Me.txtItemName.DataBindings.Add(New Binding("Text", Me.List.ListBind, "ItemName", True))
        Me.txtBarcode.DataBindings.Add(New Binding("Text", Me.List.ListBind, "Barcode", True))
        Me.txtModel.DataBindings.Add(New Binding("Text", Me.List.ListBind, "Model", True))
        Me.txtUMName.DataBindings.Add(New Binding("Text", Me.List.ListBind, "UMName", True))
        Me.chkIsSeri.DataBindings.Add(New Binding("Checked", Me.List.ListBind, "IsSeri", True))
        Me.chkIsLocked.DataBindings.Add(New Binding("Checked", Me.List.ListBind, "IsLocked", True))
        Me.txtRemark.DataBindings.Add(New Binding("Text", Me.List.ListBind, "Remark", True))

    End Sub

    ''' <summary>
    ''' ListWrite runs before validation, and iSave carries the status (2 add, 3 edit) so ListExists
    ''' can judge duplicates. The checks use Or rather than OrElse, so all three required fields are
    ''' tested and each shows its own error icon.
    ''' </summary>
    Private Function BefSave() As Boolean

        'Thông báo lỗi
        JS_Common.JS_ErrorPro.Clear()

        ' Kiểm tra tình trạng
        Me.List.ListWrite()
        Me.List.iSave = Me.iStatus

        'Nhập thiếu dữ liệu
        If JS_Funs.JS_ErrorValidate(Me.txtItemID, "") _
            Or JS_Funs.JS_ErrorValidate(Me.txtItemName, "") _
            Or JS_Funs.JS_ErrorValidate(Me.txtUMName, "") _
        Then Return False

        ' Kiểm tra trùng dữ liệu 
        If Me.List.ListExists() Then
            ' A duplicate key is flagged on the ID box, and the save stops.
            JS_Common.JS_ErrorPro.SetIconAlignment(Me.txtItemID, Windows.Forms.ErrorIconAlignment.MiddleLeft)
            JS_Common.JS_ErrorPro.SetError(Me.txtItemID, "Mã danh mục này bị trùng.")
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' MenuID is set on List before Grid runs the first find, and the bindings are created after
    ''' the grid is set up.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.List.MenuID = MenuAllow.MenuID

        'Tạo lưới
        Grid()

        ' Dữ liệu
        DataBind()

        ' Thêm control vào menu
        Me.JS_ActionBar1.MenuItemAdd("btnAdd", "mnuCopy", "Sao chép (Ctrl+N)", "Copy", My.Resources.Notes2)

    End Sub

    ''' <summary>
    ''' F7 reopens the auto-hidden find panel and focuses it.
    ''' </summary>
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode

            Case Keys.F7 ' Tìm kiếm
                Me.DockPanel1.Show()
                Me.JS_FindBar1.Focus()

        End Select

    End Sub

    Private Sub dgvList_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvList.DataSourceChanged
        ' IIf returns Object, so the result is 1 when any row exists and 0 for an empty result.
        Me.iStatus = IIf(List.ListCount() > 0, 1, 0)
    End Sub

    Private Sub JS_FindBar1_FindClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_FindBar1.FindClick
        DataFind(Me.JS_FindBar1.Where)
    End Sub

    Private Sub JS_FindBar1_SelectedClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_FindBar1.SelectedClick
        ' Passes the current item's ID back through MenuAllow.ParaFR before the modal form closes
        ' with OK.
        MenuAllow.ParaFR.EntryID = Me.txtItemID.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub JS_FindBar1_MenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JS_FindBar1.MenuItemClick

        ' An Excel import replaces the list, so the grid and action bar are rebound to it.
        Select Case sender.Tag

            Case "Excel"
                Me.List.ListImp()
                Me.dgcList.DataSource = List.ListBind
                Me.JS_ActionBar1.DataSource = List.ListBind

        End Select

    End Sub

    Private Sub btnReID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReID.Click

        ' Renaming a key is allowed only while viewing a saved row.
        If Me.iStatus <> 1 Then Exit Sub

        Dim _Edit As New AD_frmChangeKey
        With _Edit
            .MenuID = MenuAllow.MenuID
            .MenuName = Me.Text
            .MRowID = Me.txtItemID.Text
            .EntryID1 = Me.txtItemID.Text
            .IsCL = True
            .MaxLen = Me.txtItemID.Properties.MaxLength
            ' The new key is copied into the ID box only when the dialog confirms.
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.txtItemID.Text = .EntryID2
            End If
        End With

    End Sub

    ''' <summary>
    ''' The category name always follows the combo. UMName and IsSeri defaults are copied only when
    ''' iStatus is above 1 (adding or editing), so browsing rows never overwrites their stored
    ''' values.
    ''' </summary>
    Private Sub cmbItemCateID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItemCateID.TextChanged
        Me.txtItemCateName.Text = Me.cmbItemCateID.GetColumnValue("ItemCateName")
        If Me.iStatus <= 1 Then Exit Sub
        Me.txtUMName.Text = Me.cmbItemCateID.GetColumnValue("UMName")
        Me.chkIsSeri.Checked = Me.cmbItemCateID.GetColumnValue("IsSeri")
    End Sub

#Region "Nút trên lưới"

    Private Sub CustomButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles grbList.CustomButtonClick

        Const BtnTaskLogs As String = "Task"

        ' Logs are shown only for a saved, viewed row. A second click on the button closes the
        ' popup.
        If Me.iStatus <> 1 Then Exit Sub
        Select Case e.Button.Properties.Tag

            Case BtnTaskLogs
                If Me.flpLogs.IsPopupOpen Then
                    Me.flpLogs.HidePopup()
                Else
                    Me.flpLogs.ShowPopup()
                    With Me.JS_EntryLogs1
                        .MenuID = MenuAllow.MenuID
                        .MRowID = Me.txtItemID.Text
                        .IsLogs = True
                        .IsInherit = False
                        .DataLoad()
                    End With
                End If
        End Select

    End Sub

#End Region

#Region "Nút trên thanh Action"

    Private Sub JS_ActionBar1_ClickAdd(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickAdd

        ' The filter is switched off so the new blank row is not hidden by it.
        Me.dgvList.ActiveFilterEnabled = False

        '--- Trạng thái xử lý.
        List.ListAdd()
        Me.iStatus = 2

        '--- Set Focus tới
        Me.txtItemID.Focus()

    End Sub

    Private Sub JS_ActionBar1_ClickDel(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickDel

        ' After a delete succeeds, the row leaves the binding and AcceptChanges clears it from
        ' pending changes. Deleting the last row sets iStatus to 0.
        If List.ListDel Then
            Me.List.ListBind.RemoveAt(Me.List.ListBind.Position)
            Me.List.ListData.AcceptChanges()
            Me.iStatus = IIf(List.ListCount() > 0, 1, 0)
        End If

    End Sub

    Private Sub JS_ActionBar1_ClickEdit(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEdit

        '--- Trạng thái xử lý.
        Me.iStatus = 3

        '--- Set Focus tới
        Me.txtItemName.Focus()

    End Sub

    Private Sub JS_ActionBar1_ClickPrint(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickPrint

        Me.List.ListPrint()

    End Sub

    Private Sub JS_ActionBar1_ClickSave(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSave

        'Kiểm tra trước khi ghi
        If Not BefSave() Then Exit Sub

        ' Save dữ liệu.
        With Me.List
            ' AcceptChanges after a save makes the saved values the baseline, so a later Undo's
            ' RejectChanges cannot roll them back.
            If .ListSave Then
                Me.iStatus = 1
                .ListData.AcceptChanges()
            Else
                Exit Sub
            End If
        End With

    End Sub

    Private Sub JS_ActionBar1_ClickUndo(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickUndo

        '--- Xử lý theo trạng thái nào.
        Select Case Me.iStatus
            ' Undoing an add drops the unsaved new row. Undoing an edit restores the row's
            ' original values.
            Case 2
                Me.List.ListBind.RemoveAt(Me.List.ListBind.Position)
                Me.List.ListData.AcceptChanges()
                Me.iStatus = IIf(List.ListCount() > 0, 1, 0)
            Case 3
                Me.List.ListData.RejectChanges()
                Me.iStatus = 1
        End Select

        ' Về bản đầu tiên
        If Me.List.ListBind.Position <> Me.JS_ActionBar1.PositionOld Then
            Me.List.ListBind.Position = Me.JS_ActionBar1.PositionOld
        End If

    End Sub

    Private Sub JS_ActionBar1_StatusChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.StatusChanged
        ' Key renaming needs view status and edit rights. The grid and find bar are usable only
        ' when CanClose allows. During an edit the ID box is locked.
        Me.btnReID.Enabled = Me.iStatus = 1 AndAlso MenuAllow.IsEdit

        Me.dgcList.Enabled = CBool(Me.CanClose)
        Me.dgvList.ActiveFilterEnabled = Me.iStatus = 1
        Me.JS_FindBar1.Enabled = Me.CanClose
        If Me.iStatus = 3 Then Me.txtItemID.Enabled = False
    End Sub

    Private Sub JS_ActionBar1_MenuClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.MenuClick

        Select Case Sender.Tag

            Case "Copy"
                Copy()

        End Select

    End Sub

    ''' <summary>
    ''' Ctrl+N on the action bar is a shortcut for the copy menu item.
    ''' </summary>
    Private Sub JS_ActionBar1_ControlShortcut(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles JS_ActionBar1.ControlShortcut
        If e.KeyCode = Keys.N Then
            Copy()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Copy is refused when adding is disallowed or no row exists to copy (status 0). Status 2 is
    ''' set before ListCopy so that undo treats the copy as a new row.
    ''' </summary>
    Private Sub Copy()

        ' Tính năng bị cấm.
        If Not Me.JS_ActionBar1.AddEnable OrElse iStatus = 0 Then Exit Sub

        ' Kiểm tra trước khi Copy
        Me.iStatus = 2
        Me.List.ListCopy()

        '--- Set Focus tới
        Me.txtItemID.Focus()

    End Sub

End Class
