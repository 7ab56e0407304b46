' Maintains user accounts in a grid with a detail panel bound to the same binding source, letting
' the action bar add, edit, save, delete and undo rows. Me_Load runs IniGrid to set up the layout,
' lookups and find bar, then DataBind to attach the editors; each FindClick reloads the list
' through DataFind. iStatus carries the mode (0 no rows, 1 browsing, 2 adding, 3 editing), and
' StatusChanged turns it into enabled states. Saving goes through BefSave, which validates before
' List.ListSave writes, and role levels from JS_Common gate password reset, editing the ADMIN
' account and the admin flag.
Option Compare Text

Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.Utils
Imports DevExpress.XtraBars.Docking2010

Public Class AD_frmUserList : Inherits JS_Form
    ''' <summary>
    ''' Shared by every handler: its ListBind feeds the grid, the action bar and the detail editors,
    ''' so moving its Position changes the row all of them show.
    ''' </summary>
    Private Property List As New AD_clsUserList

#Region "Private Sub"
    ''' <summary>
    ''' The layout is keyed by the menu ID, and both combos list only unlocked branches and groups.
    ''' </summary>
    Private Sub IniGrid()
        Dim Layout As New JS_GridLayout
        With Layout
            .GridID = MenuAllow.MenuID
            .GridView = dgvList
            .GridLayout()
        End With
        Layout = Nothing

        'Chi nhánh
        Dim Comb As New AD_cmbBranchList
        With Comb
            .MenuID = "ADB"
            .Combo = cmbBranchID
            .IsAllow = False
            .Where = " WHERE (IsLocked=0)"
            .DataLoad()
        End With
        Comb = Nothing

        'Nhóm người dùng
        Dim Comb3 As New AD_cmbUserGrp
        With Comb3
            .Combo = cmbUserGrpID
            .Where = " WHERE (IsLocked=0)"
            .DataLoad()
        End With
        Comb3 = Nothing

        'Find
        With JS_FindBar1
            .FindLoad(MenuAllow.MenuID)
            ' Except is set before Find, so the first search already carries the "(UserRoles < 9)"
            ' condition.
            .Except = "(UserRoles < 9)"
            .Find()
        End With
    End Sub
    ''' <summary>
    ''' Reassigning the grid's data source lets dgvList_DataSourceChanged recompute iStatus from the
    ''' new row count.
    ''' </summary>
    Private Sub DataFind(ByVal _Where As String)
        List.MenuID = MenuAllow.MenuID
        List.ListLoad(_Where)

        dgcList.DataSource = List.ListBind
        JS_ActionBar1.DataSource = List.ListBind
        dgvList.BestFitColumns()
    End Sub
    ''' <summary>
    ''' Runs once after IniGrid; binding the same control property a second time would throw. The
    ''' find panel auto-hides only when the first search returned rows, otherwise it stays open.
    ''' </summary>
    Private Sub DataBind()
        If dgvList.RowCount > 0 Then DockPanel1.Visibility = Docking.DockVisibility.AutoHide

        txtUserID.DataBindings.Add(New Binding("Text", List.ListBind, "UserID", True))
        txtUserName.DataBindings.Add(New Binding("Text", List.ListBind, "UserName", True))
        cmbBranchID.DataBindings.Add(New Binding("Text", List.ListBind, "BranchID", True))
        cmbUserGrpID.DataBindings.Add(New Binding("Text", List.ListBind, "UserGrpID", True))
        txtEmailAddr.DataBindings.Add(New Binding("Text", List.ListBind, "EmailAddr", True))
        chkIsAdmin.DataBindings.Add(New Binding("Checked", List.ListBind, "IsAdmin", True))
        chkIsLocked.DataBindings.Add(New Binding("Checked", List.ListBind, "IsLocked", True))
    End Sub
    ''' <summary>
    ''' Old error icons are cleared and the editors written to the list with the current mode before
    ''' any check, and the first failing check returns False.
    ''' </summary>
    Private Function BefSave() As Boolean
        JS_Common.JS_ErrorPro.Clear()
        List.ListWrite()
        List.iSave = iStatus

        ' Or, not OrElse, makes all five validations run instead of stopping at the first failing
        ' field.
        If JS_Funs.JS_ErrorValidate(txtUserID, "") Or _
        JS_Funs.JS_ErrorValidate(txtUserName, "") Or _
        JS_Funs.JS_ErrorValidate(txtEmailAddr, "") Or _
        JS_Funs.JS_ErrorValidate(cmbBranchID, "") Or _
        JS_Funs.JS_ErrorValidate(cmbUserGrpID, "") Then Return False

        ' Passwords are compared only when adding, since edit mode disables both password boxes;
        ' Equals compares case-sensitively.
        If iStatus = 2 Then
            If Not txtUserPass1.Text.Equals(txtUserPass2.Text) Then
                JS_Common.JS_ErrorPro.SetIconAlignment(txtUserPass2, ErrorIconAlignment.MiddleLeft)
                JS_Common.JS_ErrorPro.SetError(txtUserPass2, "Mật khẩu xác nhận không khớp.")
                Return False
            End If
        End If

        ' The duplicate-ID lookup runs last, after every field check has passed.
        If List.ListExists() Then
            JS_Common.JS_ErrorPro.SetIconAlignment(txtUserID, ErrorIconAlignment.MiddleLeft)
            JS_Common.JS_ErrorPro.SetError(txtUserID, "Mã tài khoản người dùng bị trùng.")
            Return False
        End If

        Return True
    End Function
#End Region

#Region "Form Event"
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call IniGrid()
        Call DataBind()

        txtEmailAddr.Properties.Mask.MaskType = MaskType.RegEx
        txtEmailAddr.Properties.Mask.EditMask = "\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*"
    End Sub
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            ' Reopens the find panel even after DataBind auto-hid it.
            Case Keys.F7
                DockPanel1.Show()
                JS_FindBar1.Focus()
        End Select
    End Sub
#End Region

#Region "Object Event"
    Private Sub dgvList_DataSourceChanged(sender As Object, e As EventArgs) Handles dgvList.DataSourceChanged
        ' IIf yields 1 when the list has rows and 0 when it is empty.
        iStatus = IIf(List.ListCount > 0, 1, 0)
    End Sub
    Private Sub JS_FindBar1_FindClick(Sender As Object, e As EventArgs) Handles JS_FindBar1.FindClick
        DataFind(JS_FindBar1.Where)
    End Sub
    ''' <summary>
    ''' Needs browsing mode and role 7; resetting one's own account needs role 9. A role-8 user on
    ''' their own ID exits here, but on another ID gets the dialog.
    ''' </summary>
    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
        If iStatus <> 1 Then Exit Sub
        If JS_Common.Js_UserRoles < 7 Then Exit Sub

        If JS_Common.JS_LoginID.Equals(txtUserID.Text) AndAlso JS_Common.Js_UserRoles < 9 Then Exit Sub

        Dim frm As New AD_frmUserReset
        With frm
            .UserID = txtUserID.Text
            .UserName = txtUserName.Text
            .ShowDialog()
        End With
    End Sub
    ''' <summary>
    ''' On OK the new ID from EntryID2 replaces the text in the bound ID box.
    ''' </summary>
    Private Sub btnID_Click(sender As Object, e As EventArgs) Handles btnID.Click
        If iStatus <> 1 Then Exit Sub
        Dim frm As New AD_frmChangeKey
        With frm
            .MenuID = MenuAllow.MenuID
            .MenuName = Text
            .MRowID = txtUserID.Text
            .EntryID1 = txtUserID.Text
            .IsCL = True
            .MaxLen = txtUserID.Properties.MaxLength
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtUserID.Text = .EntryID2
            End If
        End With
    End Sub
#End Region

#Region "Toolbar Event"
    Private Sub JS_ActionBar1_ClickAdd(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickAdd
        ' Turning the grid filter off first keeps the new blank row from being hidden by a filter
        ' it does not match.
        dgvList.ActiveFilterEnabled = False

        List.ListAdd()

        iStatus = 2
        txtUserID.Focus()
    End Sub
    Private Sub JS_ActionBar1_ClickDel(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickDel
        Dim iPos As Integer = List.ListBind.Position

        List.UserID = txtUserID.Text
        ' The row is removed and AcceptChanges applied only when ListDel succeeds, so the table
        ' keeps no pending deletion for it.
        If List.ListDel Then
            List.ListBind.RemoveAt(List.ListBind.Position)
            List.ListData.AcceptChanges()
            iStatus = IIf(List.ListCount > 0, 1, 0)
        End If
    End Sub
    Private Sub JS_ActionBar1_ClickDelBef(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickDelBef
        ' The account that is logged in is not deleted; the Delete button is disabled for it.
        If txtUserID.Text.Equals(JS_Common.JS_LoginID) Then
            JS_ActionBar1.DelEnable = False
            ' Tag "Deny" on the sender is the refusal signal, the same one ClickEditBef uses.
            Sender.Tag = "Deny"
        End If
    End Sub
    Private Sub JS_ActionBar1_ClickEdit(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickEdit
        iStatus = 3
        txtUserName.Focus()
    End Sub
    Private Sub JS_ActionBar1_ClickEditBef(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickEditBef
        ' The ADMIN account can be edited only by role 9 or above.
        If txtUserID.Text.Equals("ADMIN") AndAlso JS_Common.Js_UserRoles < 9 Then sender.Tag = "Deny"
    End Sub
    Private Sub JS_ActionBar1_ClickPrint(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickPrint
        List.ListPrint()
    End Sub
    ''' <summary>
    ''' iStatus returns to 1 only when ListSave succeeds, so a failed save keeps the form in add or
    ''' edit mode.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickSave(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSave
        If BefSave() = False Then Exit Sub

        With List
            .UserID = txtUserID.Text
            .UserPass = txtUserPass1.Text

            If .ListSave Then
                iStatus = 1
            End If
        End With
    End Sub
    Private Sub JS_ActionBar1_ClickUndo(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickUndo
        ' Undoing an add drops the unsaved new row; undoing an edit rejects every pending change
        ' in ListData.
        Select Case iStatus
            Case 2
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges()
                iStatus = IIf(List.ListCount > 0, 1, 0)
            Case 3
                List.ListData.RejectChanges()
                iStatus = 1
        End Select

        ' Returns to the row selected before the action; an add started from row 2 that left row 5
        ' selected goes back to 2.
        If Not List.ListBind.Position = JS_ActionBar1.PositionOld Then List.ListBind.Position = JS_ActionBar1.PositionOld
    End Sub
    ''' <summary>
    ''' Clearing both password boxes on every mode change keeps a typed password from carrying into
    ''' the next row or action.
    ''' </summary>
    Private Sub JS_ActionBar1_StatusChanged(Sender As Object, e As EventArgs) Handles JS_ActionBar1.StatusChanged
        txtUserPass1.Text = ""
        txtUserPass2.Text = ""

        dgcList.Enabled = CanClose
        ' The grid filter is active only while browsing, matching ClickAdd turning it off.
        dgvList.ActiveFilterEnabled = iStatus = 1

        JS_FindBar1.Enabled = CanClose

        btnReset.Enabled = CanClose AndAlso (JS_Common.Js_UserRoles >= 7 Or MenuAllow.iSPC = 1) 'CanView
        btnID.Enabled = iStatus = 1 AndAlso MenuAllow.IsEdit 'CanEdit
        ' The admin flag needs role 7 and add or edit mode.
        chkIsAdmin.Enabled = JS_Common.Js_UserRoles >= 7 AndAlso iStatus > 1

        ' In edit mode the ID and passwords are locked; the ID changes only through btnID.
        If iStatus = 3 Then
            txtUserPass1.Enabled = False
            txtUserPass2.Enabled = False
            txtUserID.Enabled = False
        End If
    End Sub
#End Region

#Region "Custom Button Event"
    ''' <summary>
    ''' Header buttons work only while browsing: "Allow" toggles the permissions popup, "Line" opens
    ''' AD_frmUserLine with a clone of the menu permissions.
    ''' </summary>
    Private Sub CustomButtonClick(ByVal sender As Object, ByVal e As BaseButtonEventArgs) Handles grbList.CustomButtonClick
        If iStatus <> 1 Then Exit Sub

        Select Case e.Button.Properties.Tag
            Case "Allow"
                flpAllow.Options.CloseOnHidingOwner = False
                flpAllow.Options.CloseOnOuterClick = True
                If flpAllow.IsPopupOpen Then
                    flpAllow.HidePopup()
                Else
                    flpAllow.ShowPopup()
                End If
            Case "Line"
                Dim frm As New AD_frmUserLine
                With frm
                    .MenuAllow = MenuAllow.Clone
                    .ShowDialog()
                End With
        End Select
    End Sub
#End Region

End Class
