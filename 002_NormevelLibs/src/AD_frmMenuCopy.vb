''' <summary>
''' Lets the user pick a source user in a combo, then tick modules and target users in two grids,
''' and calls AD_clsMenuAllow.ListCopy for every ticked module and user pair. On load, Grid sets up
''' both grids first, then DataLoad fills the combo and grids. On OK the form returns
''' DialogResult.OK.
''' </summary>
Public Class AD_frmMenuCopy
    Private Property List As New AD_clsMenuAllow
    Private Sub Grid()
        Dim C As New JS_GridLayout
        With C
            ' The "M" and "U" suffixes give each grid its own layout ID under the same menu.
            .GridID = MenuAllow.MenuID & "M"
            .GridView = dgvModule
            .GridLayout()
        End With
        With dgvModule
            .OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.False
            .OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.False
            .OptionsBehavior.EditingMode = DevExpress.XtraGrid.Views.Grid.GridEditingMode.Inplace
            .OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.Default
            .OptionsSelection.MultiSelect = True
            ' Check-box row selection lets btnOK_Click read the ticked rows through
            ' GetSelectedRows.
            .OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
            .OptionsCustomization.AllowSort = True
        End With

        Dim D As New JS_GridLayout
        With D
            .GridID = MenuAllow.MenuID & "U"
            .GridView = dgvUser
            .GridLayout()
        End With
        With dgvUser
            .OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.False
            .OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.False
            .OptionsBehavior.EditingMode = DevExpress.XtraGrid.Views.Grid.GridEditingMode.Inplace
            .OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.Default
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
            .OptionsCustomization.AllowSort = True
        End With
    End Sub
    Private Sub DataLoad()
        Dim A As New AD_cmbUserList
        With A
            .Combo = cmbUserID
            ' The combo and the user grid both list only users with IsLocked=0.
            .Where = " WHERE (IsLocked=0)"
            .DataLoad()
        End With

        Dim dt As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT UserID, UserName, BranchID FROM AD_tblUserList WHERE ((IsLocked=0)) ORDER BY BranchID, UserID"
            .SqlParaClear()
            dt = .ReturnDataTable()
        End With
        dgcUser.DataSource = dt

        Dim dt1 As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT ModuleID, ModuleName FROM AD_tblModuleList ORDER BY iRow"
            .SqlParaClear()
            dt1 = .ReturnDataTable()
        End With
        ' btnOK_Click reads the UserID and ModuleID columns from the rows of these two tables.
        dgcModule.DataSource = dt1
    End Sub
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Options are applied before any data is bound.
        Grid()
        DataLoad()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Validation runs on the source combo, and a failure stops the copy before any row is
        ' touched.
        If JS_ErrorValidate(cmbUserID, "") Then Exit Sub
        ' The nested loops visit every pair, so 2 modules and 3 users make 6 ListCopy calls. With
        ' nothing ticked, the loops are skipped and the result is still OK.
        For i As Integer = 0 To dgvModule.SelectedRowsCount - 1
            For j As Integer = 0 To dgvUser.SelectedRowsCount - 1
                Dim dr As DataRow = dgvModule.GetDataRow(dgvModule.GetSelectedRows()(i))
                Dim dru As DataRow = dgvUser.GetDataRow(dgvUser.GetSelectedRows()(j))

                ' The combo's display text is passed as the source, with the ticked user's ID and
                ' the module's ID.
                List.ListCopy(cmbUserID.Text, CStr(dru("UserID")), CStr(dr("ModuleID")))

            Next
        Next
        ' The caller receives OK even if no pairs were copied.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
