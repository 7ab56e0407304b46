' Runs a master-detail screen for item groups: a find bar builds a filter that loads rows into a
' list object, and the grid, the action bar and the detail boxes all bind to that object's binding
' source. The shared iStatus value drives the screen: 0 means no rows, 1 means browsing, 2 means a
' new row and 3 means editing. Add, copy, edit, save and undo move iStatus between these values.
' Load must run Grid before DataBind so that the bindings attach to the list's binding source.
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text
Imports DevExpress.XtraEditors.Repository

Public Class CL_frmItemGrp
#Region "Khai bao bien - Properties - Const"
   Private Property List As New CL_clsItemGrp
#End Region
#Region "Functions"
   ''' <summary>
   ''' Fills the form with the grid, restores the saved grid layout for this menu, loads the find
   ''' bar's settings and runs an initial search, then collapses the search panel.
   ''' </summary>
   Private Sub Grid()        'Call in Load form
      dgcList.Dock = DockStyle.Fill

      Dim GridLayout As New JS_GridLayout
      With GridLayout
         .GridID = MenuAllow.MenuID
         .GridView = dgvList
         .GridLayout()
      End With

      With JS_FindBar1
         .Excel = ""
         ' The select button shows only when the form is opened modally, for picking a group.
         .SelectedVisible = Modal
         .FindLoad(MenuAllow.MenuID)
         .Find()
      End With
      DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
   End Sub
   ''' <summary>
   ''' Reloads the list with the find bar's where clause and points both the grid and the action bar
   ''' at the same binding source, so they share one current position.
   ''' </summary>
   Private Sub DataFind(ByVal _Where As String)       'Call in: JS_FindBar1.FindClick
      List.ListLoad(_Where)
      dgcList.DataSource = List.ListBind
      JS_ActionBar1.DataSource = List.ListBind
      dgvList.BestFitColumns()
   End Sub
   ''' <summary>
   ''' The detail editors bind to the same binding source as the grid, so moving the grid row
   ''' changes what the boxes show.
   ''' </summary>
   Private Sub DataBind()        'Call in Form_Load
      txtItemGrpID.DataBindings.Add(New Binding("Text", List.ListBind, "ItemGrpID", True))
      txtItemGrpName.DataBindings.Add(New Binding("Text", List.ListBind, "ItemGrpName", True))
      txtUMName.DataBindings.Add(New Binding("Text", List.ListBind, "UMName", True))
      chkIsLocked.DataBindings.Add(New Binding("Checked", List.ListBind, "IsLocked", True))
   End Sub
   ''' <summary>
   ''' Returns True only when every required box passes validation and the ID is not already used.
   ''' </summary>
   Private Function BefSave() As Boolean       'Call before Save function
      JS_ErrorPro.Clear()
      ' Copies the edited values into the list and passes it the mode (2 for new, 3 for edit)
      ' before the existence check.
      List.ListWrite()
      List.iSave = iStatus
      ' Or, not OrElse, is used so that all three validations run even when the first one fails.
      Dim _Ok As Boolean = JS_ErrorValidate(txtItemGrpID) Or JS_ErrorValidate(txtItemGrpName) Or JS_ErrorValidate(txtUMName)
      If _Ok Then Return False
      If List.ListExists Then
         JS_ErrorPro.SetIconAlignment(txtItemGrpID, ErrorIconAlignment.MiddleLeft)
         JS_ErrorPro.SetError(txtItemGrpID, "Mã danh mục này bị trùng.")
         Return False
      End If
      Return True
   End Function
#End Region
#Region "Form Event"
   Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
      List.MenuID = MenuAllow.MenuID
      Call Grid()
      Call DataBind()
      JS_ActionBar1.MenuItemAdd("btnAdd", "mnuCopy", "Sao chép (Ctrl+N)", "Copy", My.Resources.Notes2)
   End Sub
   Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
      Select Case e.KeyCode
         Case Keys.F7
            DockPanel1.Show()
            JS_FindBar1.Focus()
      End Select
   End Sub
#End Region
#Region "List Event"
   Private Sub dgvList_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvList.DataSourceChanged
      ' Recomputes the mode whenever the grid gets new data; for example, 5 rows gives 1 and 0
      ' rows gives 0.
      iStatus = CByte(IIf(List.ListCount() > 0, 1, 0))
   End Sub
#End Region
#Region "JS FindBar Event"
   Private Sub JS_FindBar1_FindClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_FindBar1.FindClick
      DataFind(JS_FindBar1.Where)
   End Sub
   Private Sub JS_FindBar1_SelectedClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_FindBar1.SelectedClick
      ' Hands the current group ID back to the caller and closes the dialog with OK.
      MenuAllow.ParaFR.EntryID = txtItemGrpID.Text
      DialogResult = Windows.Forms.DialogResult.OK
   End Sub
   Private Sub JS_FindBar1_MenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JS_FindBar1.MenuItemClick
      Dim _Tag As Object = sender.Tag
      Select Case _Tag
         Case "Excel"
            List.ListImp()
            dgcList.DataSource = List.ListBind
            JS_ActionBar1.DataSource = List.ListBind
      End Select
   End Sub
#End Region
#Region "Button Event"
   Private Sub btnReID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReID.Click
      ' Changing the key needs a selected row in browse mode, not a new or edited one.
      If iStatus <> 1 Then Exit Sub
      Dim frmChangeKey As New AD_frmChangeKey
      With frmChangeKey
         .MenuID = MenuAllow.MenuID
         .MenuName = Text
         .MRowID = txtItemGrpID.Text
         .EntryID1 = txtItemGrpID.Text
         .IsCL = True
         .MaxLen = txtItemGrpID.Properties.MaxLength
         If .ShowDialog = DialogResult.OK Then txtItemGrpID.Text = .EntryID2
      End With
   End Sub
#End Region
#Region "CustomButtonClick - Logs"
   Private Sub CustomButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles grbList.CustomButtonClick
      ' The log popup toggles, and it loads the logs for the current ID only when it opens.
      If iStatus <> 1 Then Exit Sub
      Dim _Tag As Object = e.Button.Properties.Tag
      Select Case _Tag
         Case "Task"
            If flpLogs.IsPopupOpen Then
               flpLogs.HidePopup()
            Else
               flpLogs.ShowPopup()
               With JS_EntryLogs1
                  .MenuID = MenuAllow.MenuID
                  .MRowID = txtItemGrpID.Text
                  .IsLogs = True
                  .IsInherit = False
                  .DataLoad()
               End With
            End If
      End Select
   End Sub
#End Region
#Region "ActionBar Event"
   Private Sub JS_ActionBar1_ClickAdd(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickAdd
      ' Turns off the grid filter so that the blank new row cannot be hidden by it.
      dgvList.ActiveFilterEnabled = False
      Call List.ListAdd()
      iStatus = 2
      txtItemGrpID.Focus()
   End Sub
   Private Sub JS_ActionBar1_ClickDel(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickDel
      If List.ListDel Then
         ' Removes the current row and commits the change locally, so the deletion is not left
         ' pending in the table.
         List.ListBind.RemoveAt(List.ListBind.Position)
         List.ListData.AcceptChanges()
         iStatus = CByte(IIf(List.ListCount() > 0, 1, 0))
      End If
   End Sub
   Private Sub JS_ActionBar1_ClickEdit(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEdit
      iStatus = 3
      txtItemGrpName.Focus()
   End Sub
   Private Sub JS_ActionBar1_ClickPrint(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickPrint
      List.ListPrint()
   End Sub
   Private Sub JS_ActionBar1_ClickSave(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSave
      If Not BefSave() Then Exit Sub
      With List
         ' In this single-line If, both the status change and AcceptChanges run only when ListSave
         ' succeeds.
         If .ListSave Then iStatus = 1 : .ListData.AcceptChanges()
      End With
   End Sub
   Private Sub JS_ActionBar1_ClickUndo(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickUndo
      ' Undoing a new row removes it, while undoing an edit rolls back every uncommitted value in
      ' the table.
      Select Case iStatus
         Case 2      'New
            List.ListBind.RemoveAt(List.ListBind.Position)
            List.ListData.AcceptChanges()
            iStatus = CByte(IIf(List.ListCount > 0, 1, 0))
         Case 3      'Edit
            List.ListData.RejectChanges()
            iStatus = 1
      End Select
      ' Returns to the row that was current before the add or edit began.
      If List.ListBind.Position <> JS_ActionBar1.PositionOld Then List.ListBind.Position = JS_ActionBar1.PositionOld
   End Sub
   Private Sub JS_ActionBar1_StatusChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.StatusChanged
      ' The key can be changed only in browse mode and with edit rights, and the grid and find bar
      ' lock while the form cannot close.
      btnReID.Enabled = iStatus = 1 AndAlso MenuAllow.IsEdit
      dgcList.Enabled = CanClose
      dgvList.ActiveFilterEnabled = iStatus = 1
      JS_FindBar1.Enabled = CanClose
      ' In edit mode the ID box is locked, so the key can change only through the change-key
      ' dialog.
      If iStatus = 3 Then txtItemGrpID.Enabled = False
   End Sub
#End Region
#Region "JS_popupMenuType Event"
   Private Sub JS_ActionBar1_MenuClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.MenuClick
      Dim _Tag As Object = Sender.Tag
      Select Case _Tag
         Case "Copy"
            Copy()
      End Select
   End Sub
   Private Sub JS_ActionBar1_ControlShortcut(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles JS_ActionBar1.ControlShortcut
      Select Case e.KeyCode
         Case Keys.N
            Copy()
      End Select
   End Sub
   Private Sub Copy()
      ' Copy needs adding to be allowed and at least one existing row (status not 0) to copy from.
      If Not JS_ActionBar1.AddEnable OrElse iStatus = 0 Then Exit Sub
      iStatus = 2
      List.ListCopy()
      txtItemGrpID.Focus()
   End Sub
#End Region
End Class
