' Maintains the branch list: a grid and a set of editors all bound to one binding source owned by
' AD_clsBranchList, with add, edit, delete, save, undo and print driven by JS_ActionBar1 events.
' Load sets the menu ID, lays out the grid, runs the find bar's search, then binds the editors.
' iStatus carries the mode (0 no rows, 1 browsing, 2 adding, 3 editing); handlers change it and
' StatusChanged enables or disables controls to match. When the form is opened modally, the find
' bar's select action hands the current branch ID back to the caller through
' MenuAllow.ParaFR.EntryID and closes the form.
Option Compare Text

Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraEditors.Mask

Public Class AD_frmBranchList
    Inherits JS_Form

    ''' <summary>
    ''' ListBind is shared by the grid, the action bar and every bound editor, so moving its
    ''' position changes the record shown in all of them at once.
    ''' </summary>
    Private Property List As New AD_clsBranchList

    ''' <summary>
    ''' Applies the layout stored under this menu's ID to dgvList.
    ''' </summary>
    Private Sub GridView()
        Dim dgcMasterID As New JS_GridLayout
        With dgcMasterID
            .GridID = MenuAllow.MenuID
            .GridView = dgvList
            .GridLayout()
        End With
    End Sub

    ''' <summary>
    ''' Reloads rows with the find bar's filter text and points the grid and the action bar at the
    ''' same binding source. Column widths are fitted after loading so they match the new content.
    ''' </summary>
    Private Sub DataFind(_Where As String)
        List.ListLoad(_Where)
        dgcList.DataSource = List.ListBind
        JS_ActionBar1.DataSource = List.ListBind

        Me.dgvList.BestFitColumns()
    End Sub

    Private Sub DataBind()
        ' With rows present the search panel collapses to auto-hide; with none it stays open so
        ' the user can search again.
        If dgvList.RowCount > 0 Then
            DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
        Else
            DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
        End If

        ' Formatting is enabled on each binding. Binding the same control property twice throws,
        ' so this method must run only once per form.
        txtBranchID.DataBindings.Add(New Binding("Text", List.ListBind, "BranchID", True))
        txtBranchName.DataBindings.Add(New Binding("Text", List.ListBind, "BranchName", True))
        txtBranchAddr.DataBindings.Add(New Binding("Text", List.ListBind, "BranchAddr", True))
        txtCodeID.DataBindings.Add(New Binding("Text", List.ListBind, "CodeID", True))
        txtEmail.DataBindings.Add(New Binding("Text", List.ListBind, "Email", True))
        txtFax.DataBindings.Add(New Binding("Text", List.ListBind, "Fax", True))
        txtInsurCode.DataBindings.Add(New Binding("Text", List.ListBind, "InsurCode", True))
        txtTaxCode.DataBindings.Add(New Binding("Text", List.ListBind, "TaxCode", True))
        txtTel.DataBindings.Add(New Binding("Text", List.ListBind, "Tel", True))
        txtWebsite.DataBindings.Add(New Binding("Text", List.ListBind, "Web", True))
        txtDirector.DataBindings.Add(New Binding("Text", List.ListBind, "Director", True))
        txtTitle.DataBindings.Add(New Binding("Text", List.ListBind, "Title", True))
        imgLogo.DataBindings.Add(New Binding("Image", List.ListBind, "Logo", True))
        chkIsLocked.DataBindings.Add(New Binding("Checked", List.ListBind, "IsLocked", True))
        txtPrintLine1.DataBindings.Add(New Binding("Text", List.ListBind, "PrintLine1", True))
        txtPrintLine2.DataBindings.Add(New Binding("Text", List.ListBind, "PrintLine2", True))
        txtPrintLine3.DataBindings.Add(New Binding("Text", List.ListBind, "PrintLine3", True))
    End Sub

    ''' <summary>
    ''' Copies the editors into List first (ListWrite, with iSave set to the current mode), then
    ''' checks required fields, then checks for a duplicate ID. Returns False on any failure,
    ''' leaving the errors shown on the controls.
    ''' </summary>
    Private Function BefSave() As Boolean
        Dim bError As Boolean = False
        JS_ErrorPro.Clear()

        List.iSave = iStatus
        List.ListWrite()

        ' VB's Or does not short-circuit, so every validator runs and all missing fields are
        ' flagged together instead of stopping at the first.
        bError = bError Or JS_ErrorValidate(txtBranchID, "")
        bError = bError Or JS_ErrorValidate(txtBranchName, "")
        bError = bError Or JS_ErrorValidate(txtBranchAddr, "")
        bError = bError Or JS_ErrorValidate(txtPrintLine1, "")
        bError = bError Or JS_ErrorValidate(txtPrintLine2, "")
        bError = bError Or JS_ErrorValidate(txtPrintLine3, "")

        If bError Then
            Return False
        End If

        ''Kiểm tra Mã Nhà máy/Đơn vị có bị trùng
        If List.ListExists() Then
            ' The duplicate is reported on the ID field itself, with the icon placed to its left.
            JS_ErrorPro.SetIconAlignment(Me.txtBranchID, ErrorIconAlignment.MiddleLeft)
            JS_ErrorPro.SetError(Me.txtBranchID, "Mã Nhà máy/Đơn vị bị trùng.")
            Return False
        End If

        Return True
    End Function

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        List.MenuID = MenuAllow.MenuID
        GridView()

        With JS_FindBar1
            ' The select button appears only in a modal window, because SelectedClick closes the
            ' form through DialogResult.
            .SelectedVisible = Me.Modal
            .FindLoad(MenuAllow.MenuID)
            .Find()
        End With

        DataBind()

        txtEmail.Properties.Mask.MaskType = MaskType.RegEx
        txtEmail.Properties.Mask.EditMask = "\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*"
    End Sub

    Private Sub Me_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F7
                ' F7 reopens the search panel even after it has auto-hidden.
                Me.DockPanel1.Show()
                Me.JS_FindBar1.Focus()
        End Select
    End Sub

    Private Sub dgvList_DataSourceChanged(sender As Object, e As EventArgs) Handles dgvList.DataSourceChanged
        ' A new data source drops any add or edit mode: 1 if rows were loaded, otherwise 0.
        iStatus = IIf(List.ListCount > 0, 1, 0)
    End Sub


    Private Sub JS_FindBar1_FindClick(Sender As Object, e As EventArgs) Handles JS_FindBar1.FindClick
        DataFind(JS_FindBar1.Where)
    End Sub

    Private Sub JS_FindBar1_SelectedClick(Sender As Object, e As EventArgs) Handles JS_FindBar1.SelectedClick
        ' The caller reads the selected branch from ParaFR after the dialog returns OK.
        MenuAllow.ParaFR.EntryID = txtBranchID.Text
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnUpImage_Click(sender As Object, e As EventArgs) Handles btnUpImage.Click
        Using oDialog As New OpenFileDialog
        With oDialog
            .Title = "Chọn logo"
            .Filter = "Image Files(*.JPG;*.PNG)|*.JPG;*.PNG"
            .Multiselect = False

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                If .FileName <> "" Then
                    ' imgLogo is set only when ListPic reports success. ListPic gets the image
                    ' loaded from the file and the picture box gets a copy of it.
                    Using oImage As System.Drawing.Image = System.Drawing.Image.FromFile(.FileName)
                        If List.ListPic(oImage, False) Then
                            ' The file image is disposed at End Using, so the picture box needs
                            ' its own bitmap. Disposing the original also releases the file lock
                            ' taken by FromFile.
                            imgLogo.Image = New System.Drawing.Bitmap(oImage)
                        End If
                    End Using
                End If
            End If
        End With
        End Using
    End Sub

    Private Sub btnDelImage_Click(sender As Object, e As EventArgs) Handles btnDelImage.Click
        If imgLogo.Image Is Nothing Then
            Exit Sub
        End If
        If MessageBox.Show("Anh/Chị có chắc là xóa Logo này không ?", "Thông Báo", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            With List
                ' ListPic with True clears the stored logo. The picture box is emptied only when
                ' that succeeds.
                If .ListPic(Nothing, True) Then
                    imgLogo.Image = Nothing
                End If
            End With
        End If
    End Sub

    Private Sub btnID_Click(sender As Object, e As EventArgs) Handles btnID.Click
        ' The ID can be changed only while browsing. The change dialog gets the current ID and the
        ' editor's length limit, and its EntryID2 result is shown in the editor on OK.
        If iStatus <> 1 Then Exit Sub
        With New AD_frmChangeKey
            .MenuID = MenuAllow.MenuID
            .MenuName = Me.Text
            .MRowID = txtBranchID.Text
            .EntryID1 = txtBranchID.Text
            .IsCL = True
            .MaxLen = txtBranchID.Properties.MaxLength

            If .ShowDialog = DialogResult.OK Then
                txtBranchID.Text = .EntryID2
            End If
        End With
    End Sub

    Private Sub JS_ActionBar1_ClickAdd(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickAdd
        dgvList.ActiveFilterEnabled = False ''Không lọc dũ liệu khi thêm mới
        List.ListAdd()

        ' Mode 2 marks an unsaved new row, which undo removes instead of reverting.
        iStatus = 2
        txtBranchID.Focus()
    End Sub

    Private Sub JS_ActionBar1_ClickDel(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickDel
        ' After a successful delete, the row is removed from the binding and AcceptChanges keeps
        ' the table from holding a pending deletion. The mode falls to 0 once the list is empty.
        If List.ListDel Then
            List.ListBind.RemoveAt(List.ListBind.Position)
            List.ListData.AcceptChanges()

            iStatus = IIf(List.ListCount > 0, 1, 0)
        End If
    End Sub

    Private Sub JS_ActionBar1_ClickEdit(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickEdit
        ' Focus goes to the name because StatusChanged disables the ID editor in mode 3.
        iStatus = 3
        txtBranchName.Focus()
    End Sub

    Private Sub JS_ActionBar1_ClickPrint(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickPrint
        List.ListPrint()
    End Sub

    Private Sub JS_ActionBar1_ClickSave(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSave
        ' If the checks fail, the mode stays 2 or 3 so the user can correct the input and save
        ' again.
        If BefSave() = False Then Exit Sub

        With List
            If .ListSave Then
                iStatus = 1
            End If
        End With
    End Sub

    Private Sub JS_ActionBar1_ClickUndo(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickUndo
        ''---Phục hồi dữ liệu
        Select Case iStatus
            Case 2  ''new
                ' The new row was never saved, so removing it and accepting changes leaves the
                ' table as it was before the add.
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges()

                iStatus = IIf(List.ListCount > 0, 1, 0)
            Case 3  ''Edit
                ' RejectChanges rolls back every unsaved change in the table, not only the current
                ' row.
                List.ListData.RejectChanges()

                iStatus = 1
        End Select

        '--cuon ve vi tri truoc khi thêm mới or sua
        If Not List.ListBind.Position = JS_ActionBar1.PositionOld Then List.ListBind.Position = JS_ActionBar1.PositionOld
    End Sub

    Private Sub JS_ActionBar1_StatusChanged(Sender As Object, e As EventArgs) Handles JS_ActionBar1.StatusChanged
        ' Runs on every mode change. Key change, logo buttons and grid filtering work only while
        ' browsing (mode 1), and key change also needs edit permission on the menu.
        btnID.Enabled = (iStatus = 1 AndAlso MenuAllow.IsEdit)
        dgcList.Enabled = CanClose
        dgvList.ActiveFilterEnabled = (iStatus = 1)
        btnUpImage.Enabled = (iStatus = 1)
        btnDelImage.Enabled = (iStatus = 1)
        JS_FindBar1.Enabled = CanClose

        If iStatus = 3 Then
            ' During an edit the ID is locked, so a key change has to go through btnID.
            txtBranchID.Enabled = False
        End If
    End Sub
End Class
