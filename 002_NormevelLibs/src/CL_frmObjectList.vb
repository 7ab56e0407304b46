' Shows a list of business objects in a grid and edits the selected one in bound fields. Grid()
' sets up the grid, lookups and find bar, and DataFind loads CL_clsObjectList and shares its
' ListBind with the grid and action bar. DataBind ties the edit controls to that same ListBind, so
' moving in the grid moves the fields. iStatus holds the mode: 0 no rows, 1 browsing, 2 adding, 3
' editing. Action bar handlers change the mode, BefSave guards saving, and Undo uses the table's
' change tracking. Option Compare Text makes the string Tag checks below case-insensitive.
Option Compare Text
Public Class CL_frmObjectList
    Inherits JS_Form
    ''' <summary>
    ''' Loads, validates, saves, deletes, imports and copies the rows, and owns the ListBind that
    ''' every control here binds to.
    ''' </summary>
    Private WithEvents List As New CL_clsObjectList
#Region "Functions And Subs"
    ''' <summary>
    ''' Cấu hình lưới
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Grid()
        'Lưới 
        dgcList.Dock = DockStyle.Fill
        'Nạp layout lưới
        With New JS_GridLayout
            ' Grid layout and find settings are keyed by the menu ID, so this form's saved layout
            ' is kept apart from other lists.
            .GridID = MenuAllow.MenuID
            .GridView = dgvList
            .GridLayout()
        End With

        'Nạp trạng thái cho combo
        With New CL_cmbProvinceList
            .Combo = cmbProvinceID
            .Where = " WHERE (IsLocked=0)"
            .DataLoad()
        End With

        'Nạp trạng thái cho combo
        With New CL_cmbObjectCate
            .Combo = cmbObjCateID
            .Where = " WHERE (IsLocked=0)"
            .DataLoad()
        End With

        'Tìm kiếm
        With JS_FindBar1
            .IsUpdate = False
            .Excel = "AyFsTGMhgETcBlS-sSlu_Q"
            ' The select button shows only when the form is opened modally as a picker; see
            ' SelectedClick.
            .SelectedVisible = Me.Modal
            ' FindLoad receives the menu ID before Find() is called.
            .FindLoad(MenuAllow.MenuID)
            .Find()
        End With
        'Ẩn công cụ tìm kiếm
        DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
    End Sub

    ''' <summary>
    ''' Tìm dữ liệu
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DataFind(ByVal _Where As String)
        'Load dữ liệu vào list
        List.ListLoad(_Where)
        'Gán dữ liệu vào Grid
        dgcList.DataSource = List.ListBind
        JS_ActionBar1.DataSource = List.ListBind
        ' Columns are re-fitted after each load because the content widths change with the data.
        dgvList.BestFitColumns()
    End Sub

    ''' <summary>
    ''' Dữ liệu Binding
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DataBind()
        'Chuỗi binding cơ sở
        txtObjectID.DataBindings.Add(New Binding("Text", List.ListBind, "ObjectID", True))
        txtObjectName.DataBindings.Add(New Binding("Text", List.ListBind, "ObjectName", True))
        cmbObjCateID.DataBindings.Add(New Binding("Text", List.ListBind, "ObjCateID", True))
        cmbProvinceID.DataBindings.Add(New Binding("Text", List.ListBind, "ProvinceID", True))

        txtAddr.DataBindings.Add(New Binding("Text", List.ListBind, "Addr", True))
        txtTaxCode.DataBindings.Add(New Binding("Text", List.ListBind, "TaxCode", True))
        txtTel.DataBindings.Add(New Binding("Text", List.ListBind, "Tel", True))
        txtFax.DataBindings.Add(New Binding("Text", List.ListBind, "Fax", True))
        txtContact.DataBindings.Add(New Binding("Text", List.ListBind, "Contact", True))
        txtTitle.DataBindings.Add(New Binding("Text", List.ListBind, "Title", True))
        txtMobile.DataBindings.Add(New Binding("Text", List.ListBind, "Mobile", True))
        txtEmail.DataBindings.Add(New Binding("Text", List.ListBind, "Email", True))

        ' Checkboxes bind "Checked" rather than "Text" so that the flag columns map to booleans.
        chkIsCustomer.DataBindings.Add(New Binding("Checked", List.ListBind, "IsCustomer", True))
        chkIsVendor.DataBindings.Add(New Binding("Checked", List.ListBind, "IsVendor", True))
        chkIsEmployee.DataBindings.Add(New Binding("Checked", List.ListBind, "IsEmployee", True))
        chkIsDepart.DataBindings.Add(New Binding("Checked", List.ListBind, "IsDepart", True))
        chkIsLocked.DataBindings.Add(New Binding("Checked", List.ListBind, "IsLocked", True))
    End Sub

    ''' <summary>
    ''' Kiểm tra dữ liệu trước khi lưu
    ''' </summary>
    ''' <remarks></remarks>
    Private Function BefSave() As Boolean
        'Xóa bỏ Error
        JS_ErrorPro.Clear()
        'Bắt lỗi không nhập
        List.ListWrite()
        List.iSave = iStatus
        Dim iActive As Boolean = False
        ' Or is used instead of OrElse so that every field is validated and all missing-value
        ' errors show at once, not only the first.
        iActive = iActive Or JS_ErrorValidate(txtObjectID, "")
        iActive = iActive Or JS_ErrorValidate(txtObjectName, "")
        iActive = iActive Or JS_ErrorValidate(txtAddr, "")
        iActive = iActive Or JS_ErrorValidate(cmbObjCateID, "")
        iActive = iActive Or JS_ErrorValidate(cmbProvinceID, "")
        If iActive Then
            Return False
        End If
        ' The duplicate check runs only after every required field is filled; a duplicate marks
        ' the ID box and blocks the save.
        If List.ListExists Then
            JS_ErrorPro.SetIconAlignment(txtObjectID, ErrorIconAlignment.MiddleLeft)
            JS_ErrorPro.SetError(txtObjectID, "Mã danh mục này bị trùng.")
            Return False
        Else
            Return True
        End If
    End Function
#End Region

#Region "Form Event"
    ''' <summary>
    ''' Form Load
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The list receives the menu ID before Grid and DataBind start loading and binding.
        List.MenuID = MenuAllow.MenuID
        Grid()
        DataBind()
        ' Adds a Copy entry to the Add button's menu; MenuClick and Ctrl+N both send it to Copy().
        JS_ActionBar1.MenuItemAdd("btnAdd", "mnuCopy", "Sao chép (Ctrl+N)", "Copy", My.Resources.Notes2)
    End Sub

    Private Sub Me_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F7
                DockPanel1.Show()
                JS_FindBar1.Focus()
        End Select
    End Sub

    Private Sub dgvList_DataSourceChanged(sender As Object, e As EventArgs) Handles dgvList.DataSourceChanged
        'Thay đổi lưới thì cập nhật dữ liệu
        iStatus = IIf(List.ListCount > 0, 1, 0)
    End Sub

#End Region

#Region "JS_FindBar1 Event"
    ''' <summary>
    ''' Thực hiện tìm kiếm
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub JS_FindBar1_FindClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_FindBar1.FindClick
        DataFind(JS_FindBar1.Where)
    End Sub

    Private Sub JS_FindBar1_SelectedClick(Sender As Object, e As EventArgs) Handles JS_FindBar1.SelectedClick
        ' The current row's ID is handed back through ParaFR, and the OK result closes the modal
        ' form for the caller to read it.
        MenuAllow.ParaFR.EntryID = txtObjectID.Text
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub JS_FindBar1_MenuItemClick(sender As Object, e As EventArgs) Handles JS_FindBar1.MenuItemClick
        Select Case sender.Tag
            Case "Excel"
                ' After an Excel import the list's ListBind is bound again to the grid and the
                ' action bar.
                List.ListImp()
                dgcList.DataSource = List.ListBind
                JS_ActionBar1.DataSource = List.ListBind
        End Select
    End Sub
#End Region

    Private Sub btnReID_Click(sender As Object, e As EventArgs) Handles btnReID.Click
        ' Key changes are only allowed while browsing a saved row, not while adding or editing.
        If iStatus <> 1 Then
            Exit Sub
        End If
        With New AD_frmChangeKey
            .MenuID = MenuAllow.MenuID
            .MenuName = Me.Text
            .MRowID = txtObjectID.Text
            .EntryID1 = txtObjectID.Text
            .IsCL = True
            ' The dialog uses the same max length as the ID box, so the new key fits the field.
            .MaxLen = txtObjectID.Properties.MaxLength
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                txtObjectID.Text = .EntryID2
            End If
        End With
    End Sub

    Private Sub cmbObjCateID_TextChanged(sender As Object, e As EventArgs) Handles cmbObjCateID.TextChanged
        ' Fills the read-only name box from the lookup row that matches the selected code; it runs
        ' on every text change, including changes made by binding.
        txtObjCateName.Text = cmbObjCateID.GetColumnValue("ObjCateName")
    End Sub
    Private Sub cmbProvinceID_TextChanged(sender As Object, e As EventArgs) Handles cmbProvinceID.TextChanged
        txtProvinceName.Text = cmbProvinceID.GetColumnValue("ProvinceName")
    End Sub
    Private Sub CustomButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles grbList.CustomButtonClick
        If iStatus <> 1 Then
            Exit Sub
        End If
        Select Case e.Button.Properties.Tag
            Case "Task"
                ' The Task button toggles the logs popup and loads logs for the current ID only
                ' when it opens.
                If flpLogs.IsPopupOpen Then
                    flpLogs.HidePopup()
                Else
                    flpLogs.ShowPopup()
                    With JS_EntryLogs1
                        .MenuID = MenuAllow.MenuID
                        .MRowID = txtObjectID.Text
                        .IsLogs = True
                        .IsInherit = False
                        .DataLoad()
                    End With
                End If
        End Select
    End Sub

#Region "JS_ActionBar1 Event"
    Private Sub JS_ActionBar1_ClickAdd(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickAdd
        ' The active filter is turned off so the new blank row is not hidden by a filter it would
        ' not match.
        dgvList.ActiveFilterEnabled = False
        List.ListAdd()
        iStatus = 2
        txtObjectID.Focus()
    End Sub

    Private Sub JS_ActionBar1_ClickDel(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickDel
        If List.ListDel Then
            ' The row is removed from the binding and then accepted, so it does not stay as a
            ' pending deletion that a later RejectChanges in Undo would restore.
            List.ListBind.RemoveAt(List.ListBind.Position)
            List.ListData.AcceptChanges()
            iStatus = IIf(List.ListCount > 0, 1, 0)
        End If
    End Sub

    Private Sub JS_ActionBar1_ClickEdit(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEdit
        iStatus = 3
        ' Focus goes to the name because StatusChanged disables the ID box in edit mode.
        txtObjectName.Focus()
    End Sub

    Private Sub JS_ActionBar1_ClickPrint(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickPrint
        List.ListPrint()
    End Sub

    Private Sub JS_ActionBar1_ClickSave(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSave
        If Not BefSave() Then
            Exit Sub
        End If
        With List
            If .ListSave() Then
                iStatus = 1
                ' Accepting the changes after a successful save makes the saved values the
                ' baseline, so a later Undo does not revert them.
                .ListData.AcceptChanges()
            End If
        End With
    End Sub

    Private Sub JS_ActionBar1_ClickUndo(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickUndo
        Select Case iStatus
            Case 2
                ' In add mode (2), Undo drops the unsaved new row; in edit mode (3), RejectChanges
                ' restores the original values of the whole table.
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges()
                iStatus = IIf(List.ListCount > 0, 1, 0)
            Case 3
                List.ListData.RejectChanges()
                iStatus = 1
        End Select
        'Di chuyển đến dòng cũ
        If List.ListBind.Position <> JS_ActionBar1.PositionOld Then
            List.ListBind.Position = JS_ActionBar1.PositionOld
        End If
    End Sub

    Private Sub JS_ActionBar1_StatusChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.StatusChanged
        btnReID.Enabled = iStatus = 1 AndAlso MenuAllow.IsEdit
        ' The grid and find bar are locked whenever the form cannot close, which keeps the user
        ' from leaving a row that is being added or edited.
        dgcList.Enabled = CanClose
        dgvList.ActiveFilterEnabled = (iStatus = 1)
        JS_FindBar1.Enabled = CanClose
        If iStatus = 3 Then
            txtObjectID.Enabled = False
        End If
    End Sub
    Private Sub JS_ActionBar1_MenuClick(Sender As Object, e As EventArgs) Handles JS_ActionBar1.MenuClick
        Select Case Sender.Tag
            Case "Copy"
                Copy()
        End Select
    End Sub
    Private Sub JS_ActionBar1_ControlShortcut(sender As Object, e As KeyEventArgs) Handles JS_ActionBar1.ControlShortcut
        If e.KeyCode = Keys.N Then
            Copy()
        End If
    End Sub
    Private Sub Copy()
        ' Copy needs Add permission and a current row; with iStatus 0 there is nothing to copy.
        If Not JS_ActionBar1.AddEnable OrElse iStatus = 0 Then
            Exit Sub
        End If
        ' The mode becomes adding before ListCopy, so Undo and Save treat the copy as a new row.
        iStatus = 2
        List.ListCopy()
        txtObjectID.Focus()
    End Sub
#End Region

End Class
