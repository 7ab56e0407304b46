' Shows and edits the rows AD_clsGridHide loads for the caller-set GridID and the user chosen in
' cmbUserID. Load fills the user combo and lays out the grid before setting the combo to the login
' ID, whose TextChanged handler then runs the first DataLoad. Delete and save go through GridHide
' and reload the grid only when they succeed, and then set IsSaved to True.
Option Compare Text
Imports DevExpress.Utils

Public Class AD_frmGridHide
    Private Property GridHide As New AD_clsGridHide
    Public Property GridID As String
    Public Property IsSaved As Boolean = False

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Creates the menu permissions if none exist yet, then turns on delete and edit.
        If MenuAllow Is Nothing Then MenuAllow = New JS_MenuAllow
        MenuAllow.IsDel = True
        MenuAllow.IsEdit = True

        ' The combo must be filled before its text is set below, so GetColumnValue in the
        ' TextChanged handler can find the user name.
        UserLoad()
        GridView()

        cmbUserID.Text = JS_Common.JS_LoginID
    End Sub

    Private Sub DataLoad()
        With GridHide
            .GridID = GridID
            .UserID = cmbUserID.Text
            .DataGet()
        End With

        dgcList.DataSource = GridHide.ListBind
        dgvList.BestFitColumns()

        If cmbUserID.Text.Equals("") Then iStatus = 0 Else iStatus = 1
    End Sub

    Private Sub UserLoad()
        Dim UserList = New AD_cmbUserList
        With UserList
            .Combo = cmbUserID
            .Where = " WHERE (IsLocked=0)"
            .DataLoad()
        End With
    End Sub

    Private Sub GridView()
        dgcList.Dock = DockStyle.Fill

        Dim GridLayout = New JS_GridLayout
        With GridLayout
            .GridID = "GridHide"
            .GridView = dgvList
            .GridLayout()
        End With

        dgvList.Columns("IsSystem").OptionsColumn.AllowEdit = JS_Common.Js_UserRoles >= 7
        dgvList.Columns("IsVisible").OptionsColumn.AllowSort = DefaultBoolean.False
    End Sub

    Private Sub cmbUserID_TextChanged(sender As Object, e As EventArgs) Handles cmbUserID.TextChanged
        txtUserName.Text = cmbUserID.GetColumnValue("UserName")
        DataLoad()
    End Sub

    Private Sub dgvList_ShowingEditor(sender As Object, e As ComponentModel.CancelEventArgs)
        Dim Row = dgvList.GetDataRow(dgvList.FocusedRowHandle)
        Dim Field = dgvList.FocusedColumn.Name

        Select Case Field
            Case "IsVisible"
                If Not Row("IsSystem") Then e.Cancel = True
        End Select
    End Sub

    Private Sub JS_ActionBar1_ClickDel(ByVal sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickDel
        If GridHide.DataDel Then
            DataLoad()
            IsSaved = True
        End If
    End Sub

    Private Sub JS_ActionBar1_ClickEdit(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEdit
        iStatus = 3
    End Sub

    Private Sub JS_ActionBar1_ClickSave(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSave
        ' The existing rows are deleted first, and the save runs only if that delete succeeds; a
        ' failure in either step leaves the grid unreloaded and IsSaved unchanged.
        If GridHide.DataDel Then
            If GridHide.DataSave Then
                DataLoad()
                IsSaved = True
            End If
        End If
    End Sub

    Private Sub JS_ActionBar1_ClickUndo(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickUndo
        DataLoad()
    End Sub

    Private Sub JS_ActionBar1_StatusChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.StatusChanged
        ' When CanClose is true the grid is locked; otherwise it can be edited. The user combo is
        ' enabled only when CanClose is true and the role level is 7 or above.
        dgvList.OptionsBehavior.ReadOnly = CanClose
        dgvList.OptionsBehavior.Editable = Not CanClose
        cmbUserID.Enabled = CanClose AndAlso JS_Common.Js_UserRoles >= 7
    End Sub
End Class
