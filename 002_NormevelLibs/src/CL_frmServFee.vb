' Maintains a list of service fee entries whose rows, binding source and save/delete calls all
' live in one CL_clsServFee object. On load it sets up the grid and find bar, then binds the ID,
' name and locked fields to the list's ListBind. The find bar's Where text is passed to ListLoad,
' which refills the grid and the action bar. The shared iStatus value is 0 with no rows and 1 when
' rows exist and nothing is pending; add or copy set it to 2 and edit sets it to 3. Saving goes
' through BefSave, which writes edits, validates and checks for a duplicate ID before ListSave.
Option Compare Text
Public Class CL_frmServFee
    Inherits JS_Form
    ''' <summary>
    ''' One list object holds the rows and the save and delete calls for every handler on this form.
    ''' </summary>
    Dim List As New CL_clsServFee

#Region "Nạp chồng hàm căn bản"
    Private Sub Grid()
        'Lưới
        dgcList.Dock = DockStyle.Fill
        With New JS_GridLayout
            .GridID = MenuAllow.MenuID
            .GridView = dgvList
            .GridLayout()
        End With
        'Tìm kiếm
        With JS_FindBar1
            .Excel = ""
            ' The Select button shows only when the form is opened as a dialog, matching
            ' SelectedClick, which returns an ID with DialogResult.OK.
            .SelectedVisible = Me.Modal
            .FindLoad(MenuAllow.MenuID)
            .Find()
        End With
        ' The search panel starts collapsed, and F7 brings it back.
        DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
    End Sub
    Private Sub DataFind(ByVal _Where As String)
        List.ListLoad(_Where)

        ' The grid and the action bar are given the same ListBind, so the current row is the same
        ' in both.
        dgcList.DataSource = List.ListBind
        JS_ActionBar1.DataSource = List.ListBind

        dgvList.BestFitColumns()
    End Sub
    Private Sub DataBind()
        'Binding
        Me.txtServFeeID.DataBindings.Add(New System.Windows.Forms.Binding("Text", List.ListBind, "ServFeeID", True))
        Me.txtServFeeName.DataBindings.Add(New System.Windows.Forms.Binding("Text", List.ListBind, "ServFeeName", True))
        Me.chkIsLocked.DataBindings.Add(New System.Windows.Forms.Binding("Checked", List.ListBind, "IsLocked", True))
    End Sub
    Private Function BefSave() As Boolean
        JS_ErrorPro.Clear()
        ' ListWrite runs before validation so the typed values reach the list, and iSave tells the
        ' duplicate check whether this is an add (2) or an edit (3).
        List.ListWrite()
        List.iSave = iStatus

        ' Or, not OrElse, runs both checks, so both empty fields get an error mark at once;
        ' JS_ErrorValidate returns True when a field fails.
        If JS_ErrorValidate(Me.txtServFeeID, "") Or JS_ErrorValidate(Me.txtServFeeName, "") Then
            Return False
        Else
            ' A duplicate ID blocks the save, and the error icon is placed at the left of the ID
            ' box.
            If List.ListExists() Then
                JS_ErrorPro.SetIconAlignment(Me.txtServFeeID, ErrorIconAlignment.MiddleLeft)
                JS_ErrorPro.SetError(Me.txtServFeeID, "Mã danh mục này bị trùng.")
                Return False
            Else
                Return True
            End If
        End If
    End Function

#End Region

#Region "Xử lý trên form"
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Biên trên Form
        List.MenuID = MenuAllow.MenuID
        Grid()
        DataBind()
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
        ' Each new data source resets the mode, for example to 0 when a search returns no rows.
        iStatus = IIf(List.ListCount > 0, 1, 0)
    End Sub
    Private Sub JS_FindBar1_FindClick(Sender As Object, e As EventArgs) Handles JS_FindBar1.FindClick
        DataFind(JS_FindBar1.Where)
    End Sub
    Private Sub JS_FindBar1_SelectedClick(Sender As Object, e As EventArgs) Handles JS_FindBar1.SelectedClick
        ' The chosen ID goes back to the caller through MenuAllow.ParaFR before the dialog closes.
        MenuAllow.ParaFR.EntryID = txtServFeeID.Text
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub JS_FindBar1_MenuItemClick(sender As Object, e As EventArgs) Handles JS_FindBar1.MenuItemClick
        Select Case sender.Tag
            Case "Excel"
                List.ListImp()

                dgcList.DataSource = List.ListBind
                JS_ActionBar1.DataSource = List.ListBind
        End Select
    End Sub

    Private Sub btnReID_Click(sender As Object, e As EventArgs) Handles btnReID.Click
        ' The ID can be renamed only in mode 1, so a key change never mixes with a pending add or
        ' edit.
        If iStatus <> 1 Then Exit Sub
        With New AD_frmChangeKey
            .MenuID = MenuAllow.MenuID
            .MenuName = Me.Text
            .MRowID = txtServFeeID.Text
            .EntryID1 = txtServFeeID.Text
            .IsCL = True
            .MaxLen = txtServFeeID.Properties.MaxLength
            If .ShowDialog() = DialogResult.OK Then
                ' Writing the new key to the bound text box updates the current row.
                Me.txtServFeeID.Text = .EntryID2
            End If
        End With
    End Sub
    Private Sub CustomButtonClick(sender As Object, e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles grbList.CustomButtonClick
        ' The logs popup works only when a saved row is current, and the button toggles it open or
        ' closed.
        If iStatus <> 1 Then Exit Sub
        Select Case e.Button.Properties.Tag
            Case "Task"
                If flpLogs.IsPopupOpen Then
                    flpLogs.HidePopup()
                Else
                    flpLogs.ShowPopup()

                    'Nạp thông tin
                    With JS_EntryLogs1
                        .MenuID = MenuAllow.MenuID
                        .MRowID = txtServFeeID.Text

                        .IsLogs = True
                        .IsInherit = False

                        .DataLoad()
                    End With
                End If
        End Select
    End Sub

#End Region

#Region "Xử lý trên ActionBar"
    Private Sub JS_ActionBar1_ClickAdd(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickAdd
        ' The grid filter is turned off so an active filter cannot hide the new row.
        dgvList.ActiveFilterEnabled = False
        List.ListAdd()
        iStatus = 2
        txtServFeeID.Focus()
    End Sub
    Private Sub JS_ActionBar1_ClickDel(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickDel
        If List.ListDel() Then
            List.ListBind.RemoveAt(List.ListBind.Position)
            ' Accepting after the removal stops the deleted row from staying as a pending change.
            List.ListData.AcceptChanges() 'Để có thể thay đổi trong Grid
            iStatus = IIf(List.ListCount > 0, 1, 0)
        End If
    End Sub
    Private Sub JS_ActionBar1_ClickEdit(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickEdit
        iStatus = 3
        Me.txtServFeeName.Focus()
    End Sub
    Private Sub JS_ActionBar1_ClickPrint(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickPrint
        List.ListPrint()
    End Sub
    Private Sub JS_ActionBar1_ClickSave(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSave
        If BefSave() = False Then Exit Sub
        'Ghi
        With List
            ' AcceptChanges runs only after a successful save, so a later undo's RejectChanges
            ' cannot bring back old values.
            If .ListSave Then iStatus = 1 : .ListData.AcceptChanges()
        End With
    End Sub
    Private Sub JS_ActionBar1_ClickUndo(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickUndo
        Select Case iStatus
            Case 2
                ' Undoing an add drops the new row; undoing an edit rejects the changes and
                ' returns to mode 1.
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges() 'Để có thể thay đổi trong Grid
                iStatus = IIf(List.ListCount > 0, 1, 0)
            Case 3 : List.ListData.RejectChanges() : iStatus = 1
        End Select

        'Dòng lệnh Move
        If List.ListBind.Position <> JS_ActionBar1.PositionOld Then List.ListBind.Position = JS_ActionBar1.PositionOld
    End Sub
    Private Sub JS_ActionBar1_StatusChanged(Sender As Object, e As EventArgs) Handles JS_ActionBar1.StatusChanged

        btnReID.Enabled = (iStatus = 1 AndAlso MenuAllow.IsEdit)

        ' The grid and find bar are locked whenever CanClose is false, so the user cannot leave a
        ' row with unsaved edits.
        dgcList.Enabled = CanClose
        dgvList.ActiveFilterEnabled = (iStatus = 1)
        JS_FindBar1.Enabled = CanClose

        ' In edit mode the ID stays read-only; keys change only through btnReID.
        If iStatus = 3 Then txtServFeeID.Enabled = False
    End Sub
    Private Sub JS_ActionBar1_MenuClick(Sender As Object, e As EventArgs) Handles JS_ActionBar1.MenuClick
        Select Case DirectCast(Sender, Object).Tag
            Case "Copy" : Copy()
        End Select
    End Sub
    Private Sub JS_ActionBar1_ControlShortcut(sender As Object, e As KeyEventArgs) Handles JS_ActionBar1.ControlShortcut
        Select Case e.KeyCode
            Case Keys.N : Copy() 'Sao chép
        End Select
    End Sub
    Private Sub Copy()
        ' Copying needs the Add permission and a current row, since mode 0 means the list is
        ' empty.
        If JS_ActionBar1.AddEnable = False OrElse iStatus = 0 Then Exit Sub
        iStatus = 2
        List.ListCopy()
        txtServFeeID.Focus()
    End Sub

#End Region

End Class
