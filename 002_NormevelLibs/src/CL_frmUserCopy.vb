''' <summary>
''' Shows a picker of unlocked users and a checkbox grid of the same users so that one user's
''' entries can be applied to several others. On load, the menu ID is stored on the shared
''' CL_clsUserAllow instance, then the grid is configured and only afterwards filled. On OK,
''' ListCopy runs once per checked grid row, with the combo's text as the first argument and that
''' row's UserID as the second.
''' </summary>
Public Class CL_frmUserCopy
    Private Property List As New CL_clsUserAllow
    Private Sub Grid()
        dgcUser.Dock = DockStyle.Fill

        With New JS_GridLayout
            .GridID = "ADAU"
            .GridView = dgvUser
            .GridLayout()
        End With

        With dgvUser
            .OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.False
            .OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.False
            .OptionsBehavior.EditingMode = DevExpress.XtraGrid.Views.Grid.GridEditingMode.Inplace
            .OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.Default
            ' The checkbox column is how targets are chosen; btnOK_Click reads exactly these
            ' selected rows.
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect

            .OptionsCustomization.AllowSort = True
        End With
    End Sub

    Private Sub DataLoad()
        With New AD_cmbUserList
            .Combo = cmbUserID
            .Where = " WHERE (IsLocked=0)"
            .DataLoad()
        End With

        Dim sTable As New DataTable
        With Js_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            ' The same IsLocked=0 filter as the combo keeps both lists limited to unlocked users.
            .SqlText = "SELECT UserID, UserName, BranchID FROM AD_tblUserList WHERE ((IsLocked=0)) ORDER BY BranchID, UserID"
            .SqlParaClear()
            sTable = .ReturnDataTable
        End With
        dgcUser.DataSource = sTable
    End Sub

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        List.MenuID = MenuAllow.MenuID
        Grid()
        DataLoad()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' A True result stops here, before any ListCopy call, and leaves the dialog open.
        If JS_Funs.JS_ErrorValidate(cmbUserID, "") Then
            Exit Sub
        End If

        For zRow As Integer = 0 To dgvUser.SelectedRowsCount - 1
            ' GetSelectedRows returns grid row handles, which GetDataRow maps back to the bound
            ' DataTable rows.
            Dim sRowU As DataRow = dgvUser.GetDataRow(dgvUser.GetSelectedRows(zRow))
            List.ListCopy(cmbUserID.Text, CStr(sRowU("UserID")))
        Next

        ' When the form is shown modally, this closes it and reports OK only after every checked
        ' row has been processed.
        DialogResult = DialogResult.OK
    End Sub
End Class
