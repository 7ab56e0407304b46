' Maintains object category records: the find bar's where clause goes to DataFind, which loads
' rows through one CL_clsObjectCate whose ListBind feeds the grid, the action bar and the ID, name
' and locked editors together. iStatus holds the form mode: 0 with no rows, 1 browsing rows, 2
' adding, 3 editing. The action bar handlers set it, and StatusChanged enables controls to match.
' Saving runs BefSave validation before ListSave, and Undo drops a new row or rejects edits.
' Option Compare Text makes string comparisons here case-insensitive, so a tag "excel" still
' matches "Excel".
Option Compare Text

Public Class CL_frmObjectCate
    ''' <summary>
    ''' Lives as long as the form; its ListBind is the one binding source shared by the grid, the
    ''' action bar and the editors.
    ''' </summary>
    Private Property List As CL_clsObjectCate = New CL_clsObjectCate
    Private Sub Grid()
        dgcList.Dock = DockStyle.Fill
        With New JS_GridLayout
            .GridID = MenuAllow.MenuID
            .GridView = dgvList
            .GridLayout()
        End With
        With JS_FindBar1
            .IsUpdate = False
            .Excel = ""
            ' The select button shows only when the form is opened as a modal dialog for picking a
            ' category.
            .SelectedVisible = Me.Modal
            .FindLoad(MenuAllow.MenuID)
            .Find()
        End With
        DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
    End Sub
    ''' <summary>
    ''' Reloads the rows, then points grid and action bar at the same binding source so grid
    ''' navigation and the bar's position stay in step.
    ''' </summary>
    Private Sub DataFind(ByVal _Where As String)
        List.ListLoad(_Where)

        dgcList.DataSource = List.ListBind
        JS_ActionBar1.DataSource = List.ListBind

        dgvList.BestFitColumns()
    End Sub
    ''' <summary>
    ''' Runs once from Load; binding the same control property a second time would throw.
    ''' </summary>
    Private Sub DataBind()
        txtObjCateID.DataBindings.Add(New Binding("Text", List.ListBind, "ObjCateID", True))
        txtObjCateName.DataBindings.Add(New Binding("Text", List.ListBind, "ObjCateName", True))

        chkIsLocked.DataBindings.Add(New Binding("Checked", List.ListBind, "IsLocked", True))
    End Sub
    ''' <summary>
    ''' Edits are written into the list and the current mode handed over before any check, so
    ''' ListExists sees the values being saved.
    ''' </summary>
    Private Function BefSave() As Boolean
        JS_Common.JS_ErrorPro.Clear()

        List.ListWrite()
        List.iSave = iStatus

        ' Or, not OrElse, so both fields are validated and both can show an error icon at once.
        If JS_ErrorValidate(txtObjCateID, "") Or JS_ErrorValidate(txtObjCateName, "") Then Return False

        If List.ListExists() Then
            JS_Common.JS_ErrorPro.SetIconAlignment(txtObjCateID, ErrorIconAlignment.MiddleLeft)
            JS_Common.JS_ErrorPro.SetError(txtObjCateID, "Mã danh mục này bị trùng.")
            Return False
        End If

        Return True
    End Function

#Region " Form Load/Close/Resize "
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        List.MenuID = MenuAllow.MenuID
        Grid()
        DataBind()
        ' The item's tag "Copy" is what JS_ActionBar1_MenuClick dispatches on.
        JS_ActionBar1.MenuItemAdd("btnAdd", "mnuCopy", "Sao chép (Ctrl+N)", "Copy", My.Resources.Notes2)
    End Sub
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F7
                DockPanel1.Show()
                JS_FindBar1.Focus()
        End Select
    End Sub
#End Region

#Region " Grid Method "
    Private Sub dgvList_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvList.DataSourceChanged
        ' Any rebind resets the mode: 1 if rows came back, 0 if none.
        iStatus = IIf(List.ListCount > 0, 1, 0)
    End Sub
#End Region

#Region " JS_FineBar "
    Private Sub JS_FindBar1_FindClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_FindBar1.FindClick
        DataFind(JS_FindBar1.Where)
    End Sub
    Private Sub JS_FindBar1_SelectedClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_FindBar1.SelectedClick
        ' Hands the current row's ID back to the caller and closes the dialog with OK.
        MenuAllow.ParaFR.EntryID = txtObjCateID.Text
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
    Private Sub JS_FindBar1_MenuItemClick(sender As Object, e As System.EventArgs) Handles JS_FindBar1.MenuItemClick
        Select Case sender.Tag
            Case "Excel"
                ' After an Excel import the list is rebound exactly as DataFind does.
                List.ListImp()

                dgcList.DataSource = List.ListBind
                JS_ActionBar1.DataSource = List.ListBind
        End Select
    End Sub
#End Region

#Region " ChangeID Method "
    Private Sub btnReID_Click(sender As Object, e As System.EventArgs) Handles btnReID.Click
        ' Only in browse mode with a row; an OK result writes the new key into the ID box.
        If iStatus <> 1 Then Exit Sub

        With New AD_frmChangeKey
            .MenuID = MenuAllow.MenuID
            .MenuName = Me.Text
            .MRowID = txtObjCateID.Text
            .EntryID1 = txtObjCateID.Text
            .IsCL = True
            .MaxLen = txtObjCateID.Properties.MaxLength

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then txtObjCateID.Text = .EntryID2
        End With
    End Sub
#End Region

#Region " GroupControl Method "
    Private Sub CustomButtonClick(sender As Object, e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles grbList.CustomButtonClick
        ' The logs popup works only in browse mode, where txtObjCateID holds a saved row's ID.
        If iStatus <> 1 Then Exit Sub

        Select Case e.Button.Properties.Tag
            Case "Task"
                If flpLogs.IsPopupOpen Then
                    flpLogs.HidePopup()
                Else
                    flpLogs.ShowPopup()

                    With JS_EntryLogs1
                        .MenuID = MenuAllow.MenuID
                        .MRowID = txtObjCateID.Text
                        .IsLogs = True
                        .IsInherit = False
                        .DataLoad()
                    End With
                End If
        End Select
    End Sub
#End Region

#Region " Binding Navibar "
    Private Sub JS_ActionBar1_ClickAdd(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickAdd
        ' Turns the grid filter off so the new row is not hidden by it.
        dgvList.ActiveFilterEnabled = False

        List.ListAdd()
        iStatus = 2
        txtObjCateID.Focus()
    End Sub
    Private Sub JS_ActionBar1_ClickDel(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickDel
        ' The row leaves the binding only if ListDel succeeded; AcceptChanges keeps it from
        ' lingering as a pending delete.
        If List.ListDel() Then
            List.ListBind.RemoveAt(List.ListBind.Position)
            List.ListData.AcceptChanges()
            iStatus = IIf(List.ListCount > 0, 1, 0)
        End If
    End Sub
    Private Sub JS_ActionBar1_ClickEdit(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEdit
        iStatus = 3
        txtObjCateName.Focus()
    End Sub
    Private Sub JS_ActionBar1_ClickPrint(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickPrint
        List.ListPrint()
    End Sub
    Private Sub JS_ActionBar1_ClickSave(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSave
        If Not BefSave() Then Exit Sub

        With List
            ' Changes are accepted only when the save succeeds, so a failed save stays pending for
            ' retry or Undo.
            If .ListSave() Then iStatus = 1 : .ListData.AcceptChanges()
        End With
    End Sub
    Private Sub JS_ActionBar1_ClickUndo(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickUndo
        ' Mode 2 removes the unsaved new row; mode 3 restores the row's original values. Either
        ' way the position from before the action is restored.
        Select Case iStatus
            Case 2
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges()
                iStatus = IIf(List.ListCount > 0, 1, 0)

            Case 3
                List.ListData.RejectChanges()
                iStatus = 1
        End Select

        If List.ListBind.Position <> JS_ActionBar1.PositionOld Then List.ListBind.Position = JS_ActionBar1.PositionOld
    End Sub
    Private Sub JS_ActionBar1_StatusChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.StatusChanged
        btnReID.Enabled = iStatus = 1 AndAlso MenuAllow.IsEdit

        ' Grid and find bar stay usable only while CanClose allows, which keeps navigation away
        ' from a pending edit.
        dgcList.Enabled = CanClose
        dgvList.ActiveFilterEnabled = iStatus = 1
        JS_FindBar1.Enabled = CanClose

        ' In edit mode the ID is locked; keys change only through btnReID.
        If iStatus = 3 Then txtObjCateID.Enabled = False
    End Sub
    Private Sub JS_ActionBar1_MenuClick(Sender As Object, e As System.EventArgs) Handles JS_ActionBar1.MenuClick
        Select Case Sender.Tag
            Case "Copy"
                Copy()
        End Select
    End Sub
    Private Sub JS_ActionBar1_ControlShortcut(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles JS_ActionBar1.ControlShortcut
        If e.KeyCode = Keys.N Then Copy()
    End Sub
    Private Sub Copy()
        ' Needs add permission and at least one row to copy.
        If Not JS_ActionBar1.AddEnable OrElse iStatus = 0 Then Exit Sub

        iStatus = 2
        List.ListCopy()
        txtObjCateID.Focus()
    End Sub
#End Region
End Class
