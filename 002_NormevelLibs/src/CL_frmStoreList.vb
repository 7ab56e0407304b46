' Windows form that lists stores in a grid and edits the current row through bound text boxes,
' combos and check boxes. Me_Load gives List its menu ID, then Grid sets up the layout, lookup
' combos and find bar, and DataBind ties the editors to List.ListBind. The find bar's Where clause
' goes through DataFind into List.ListLoad, and the grid and action bar share the same ListBind,
' so the editors follow the grid's current row. iStatus carries the form state (0 no rows, 1
' browsing, 2 adding or copying, 3 editing), which the action-bar handlers set and StatusChanged
' turns into enabled controls. Saving runs BefSave's validation and duplicate check before
' List.ListSave.
Option Compare Text

Public Class CL_frmStoreList
    ''' <summary>
    ''' Single list object; its ListBind is the one binding source shared by the grid, the action
    ''' bar and every bound editor.
    ''' </summary>
    Private WithEvents List As New CL_clsStoreList
    Private Sub Grid()

        dgcList.Dock = DockStyle.Fill

        '[Layout Grid] 
        With New JS_GridLayout
            ' Grid layout is keyed by the menu ID, the same ID used for the find bar and logs.
            .GridID = MenuAllow.MenuID
            .GridView = dgvList
            .GridLayout()
        End With
        '[Addmin] 
        With New AD_cmbBranchList()
            .MenuID = "ADB"
            .Combo = cmbBranchID
            .IsAllow = False
            ' Only unlocked branches are offered; the user combo below uses the same filter.
            .Where = " WHERE (IsLocked=0)"
            .DataLoad()
        End With

        With New AD_cmbUserList
            .Combo = cmbUserID
            .Where = " WHERE  (IsLocked=0)"
            .DataLoad()
        End With
        '[System]:Hệ thống chung 
        With New AD_cmbSysList
            .Combo = cmbKindID
            .FilterID = "CLS"
            .DataLoad()
        End With


        '[FindBar] 
        With JS_FindBar1
            .Excel = "F3QRgQm2DMFpTrYnwIiKzw"
            ' The select button is shown only when the form is opened modally, as a picker whose
            ' choice is returned in SelectedClick.
            .SelectedVisible = Modal
            .FindLoad(MenuAllow.MenuID)
            .Find()
        End With
        ' The find panel starts auto-hidden; F7 in Me_KeyDown shows it and focuses the find bar.
        DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
    End Sub
    ''' <summary>
    ''' Reloads List with the given filter, then rebinds the grid and action bar, because the load
    ''' may replace ListBind.
    ''' </summary>
    Private Sub DataFind(ByVal _Where As String)
        List.ListLoad(_Where)
        dgcList.DataSource = List.ListBind
        JS_ActionBar1.DataSource = List.ListBind
        dgvList.BestFitColumns()
    End Sub
    ''' <summary>
    ''' Run once from Me_Load; adding a second binding to the same control property makes WinForms
    ''' throw.
    ''' </summary>
    Private Sub DataBind()
        txtStoreID.DataBindings.Add(New Binding("Text", List.ListBind, "StoreID", True))
        txtStoreName.DataBindings.Add(New Binding("Text", List.ListBind, "StoreName", True))

        cmbBranchID.DataBindings.Add(New Binding("Text", List.ListBind, "BranchID", True))
        cmbUserID.DataBindings.Add(New Binding("Text", List.ListBind, "UserID", True))

        cmbKindID.DataBindings.Add(New Binding("Text", List.ListBind, "KindID", True))

        chkIsLessZero.DataBindings.Add(New Binding("Checked", List.ListBind, "IsLessZero", True))
        chkIsLocked.DataBindings.Add(New Binding("Checked", List.ListBind, "IsLocked", True))

    End Sub
    Private Function BefSave() As Boolean
        JS_ErrorPro.Clear()

        ' Pushes the editors' values into List and tells it whether this is an add (2) or an edit
        ' (3) before checking.
        List.ListWrite()
        List.iSave = iStatus
        Dim IsError As Boolean = False
        ' Or, not OrElse, so every control is validated and each failing one gets its own error
        ' icon.
        IsError = JS_ErrorValidate(txtStoreID) Or IsError
        IsError = JS_ErrorValidate(txtStoreName) Or IsError
        IsError = JS_ErrorValidate(cmbBranchID) Or IsError
        IsError = JS_ErrorValidate(cmbKindID) Or IsError
        If IsError Then Return False
        ' The duplicate-key check runs only after all required fields pass; the message says the
        ' code is duplicated.
        If List.ListExists() Then
            JS_ErrorPro.SetIconAlignment(txtStoreID, ErrorIconAlignment.MiddleLeft)
            JS_ErrorPro.SetError(txtStoreID, "Mã danh mục này bị trùng.")
            Return False
        End If

        Return True
    End Function
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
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

#Region "Event_Grid"
    Private Sub dgvList_DataSourceChanged(sender As Object, e As EventArgs) Handles dgvList.DataSourceChanged
        ' A find that returns no rows leaves iStatus 0, which blocks Copy, btnReID and the log
        ' popup.
        iStatus = IIf(List.ListCount > 0, 1, 0)
    End Sub
#End Region


#Region "Event_FindBar"
    Private Sub JS_FindBar1_FindClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_FindBar1.FindClick
        DataFind(JS_FindBar1.Where)
    End Sub
    Private Sub JS_FindBar1_SelectedClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_FindBar1.SelectedClick
        ' Hands the current StoreID back to the caller and closes the modal picker.
        MenuAllow.ParaFR.EntryID = txtStoreID.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub JS_FindBar1_MenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JS_FindBar1.MenuItemClick
        Select Case sender.Tag
            Case "Excel"
                ' Import may replace ListBind, so the grid and action bar are rebound afterwards.
                List.ListImp()
                dgcList.DataSource = List.ListBind
                JS_ActionBar1.DataSource = List.ListBind
        End Select
    End Sub
#End Region

#Region "Event_Control"
    Private Sub btnReID_Click(sender As Object, e As EventArgs) Handles btnReID.Click
        ' Key change is allowed only while browsing; on OK the new ID is written into the bound
        ' text box.
        If iStatus <> 1 Then Exit Sub
        With New AD_frmChangeKey
            .MenuID = MenuAllow.MenuID
            .MenuName = Me.Text
            .MRowID = txtStoreID.Text
            .EntryID1 = txtStoreID.Text
            .IsCL = True
            .MaxLen = txtStoreID.Properties.MaxLength

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                txtStoreID.Text = .EntryID2
            End If
        End With

    End Sub
#End Region

#Region "Event_Control"
    Private Sub cmbKindID_TextChanged(sender As Object, e As EventArgs) Handles cmbKindID.TextChanged
        ' Shows the name column of the kind picked in the lookup combo.
        txtKindName.Text = cmbKindID.GetColumnValue("CodeName")
    End Sub


#End Region

#Region "Event_Button_Custome"
    Private Sub CustomButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles grbList.CustomButtonClick
        ' The log popup toggles on each click and loads the logs for the current StoreID only when
        ' it opens.
        If iStatus <> 1 Then Exit Sub
        Select Case e.Button.Properties.Tag
            Case "Task" ' Task and Log
                If flpLogs.IsPopupOpen = True Then
                    flpLogs.HidePopup()
                Else
                    flpLogs.ShowPopup()
                    With JS_EntryLogs1
                        .MenuID = MenuAllow.MenuID
                        .MRowID = txtStoreID.Text
                        .IsLogs = True
                        .IsInherit = False
                        .DataLoad()
                    End With
                End If
        End Select
    End Sub

#End Region

#Region "Event_ActionBar"
    Private Sub JS_ActionBar1_ClickAdd(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickAdd
        ' Filter off so an active grid filter cannot hide the newly added row.
        dgvList.ActiveFilterEnabled = False

        List.ListAdd()
        iStatus = 2
        txtStoreID.Focus()
    End Sub

    Private Sub JS_ActionBar1_ClickDel(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickDel
        If List.ListDel Then
            ' The row is removed only when ListDel succeeds; AcceptChanges stops the deletion
            ' staying pending, and deleting the last row drops iStatus to 0.
            List.ListBind.RemoveAt(List.ListBind.Position)
            List.ListData.AcceptChanges()
            iStatus = IIf(List.ListCount > 0, 1, 0)
        End If
    End Sub

    Private Sub JS_ActionBar1_ClickEdit(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEdit
        iStatus = 3
        txtStoreName.Focus()
    End Sub

    Private Sub JS_ActionBar1_ClickPrint(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickPrint
        List.ListPrint()
    End Sub

    Private Sub JS_ActionBar1_ClickSave(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSave
        If Not BefSave() Then Exit Sub

        With List
            If .ListSave() Then
                iStatus = 1
                ' AcceptChanges marks saved values as original, so a later Undo's RejectChanges
                ' does not undo them.
                .ListData.AcceptChanges()
            End If
        End With
    End Sub

    Private Sub JS_ActionBar1_ClickUndo(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickUndo
        ' Undo after add or copy (2) removes the new row; after edit (3) RejectChanges reverts
        ' every pending change in ListData.
        Select Case iStatus
            Case 2
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges()
                iStatus = IIf(List.ListCount > 0, 1, 0)
            Case 3
                List.ListData.RejectChanges()
                iStatus = 1
        End Select
        ' Returns to the row the action bar remembered before the add or edit.
        If List.ListBind.Position <> JS_ActionBar1.PositionOld Then
            List.ListBind.Position = JS_ActionBar1.PositionOld
        End If
    End Sub

    Private Sub JS_ActionBar1_StatusChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.StatusChanged

        ' Key change needs browse state and edit rights; the grid filter works only while
        ' browsing.
        btnReID.Enabled = (iStatus = 1 AndAlso MenuAllow.IsEdit)
        dgcList.Enabled = CanClose
        dgvList.ActiveFilterEnabled = (iStatus = 1)

        JS_FindBar1.Enabled = CanClose
        If iStatus = 3 Then
            ' In edit state the key cannot be typed over; it changes only through the btnReID
            ' dialog.
            txtStoreID.Enabled = False
        End If
    End Sub
    Private Sub JS_ActionBar1_MenuClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.MenuClick
        Select Case Sender.Tag
            Case "Copy"
                Call Copy()
        End Select
    End Sub
    Private Sub JS_ActionBar1_ControlShortcut(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles JS_ActionBar1.ControlShortcut
        Select Case e.KeyCode
            Case Keys.N
                ' Ctrl+N through the action bar runs the same Copy as the menu item added in
                ' Me_Load.
                Call Copy()
        End Select
    End Sub
#End Region

#Region "Procedure_Utils"
    Private Sub Copy()
        ' Copy needs add rights and a current row to copy (iStatus not 0); state becomes 2 so Undo
        ' removes the copy.
        If Not JS_ActionBar1.AddEnable OrElse iStatus = 0 Then Exit Sub
        iStatus = 2
        List.ListCopy()
        txtStoreID.Focus()
    End Sub


#End Region


End Class
