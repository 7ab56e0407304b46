' Manages report template rows and the SQL entries of each template. All rows load with ReportID
' set to "%", and one list binding feeds the grid, the action bar and the text boxes, so they all
' follow one current row. Whenever the bound MRowID text changes, the SQL grid reloads. Saving
' checks the required fields, reads the chosen .frx file into bytes when it exists, stores its
' bare file name and passes a flag saying whether bytes were read. Add, edit and delete are
' allowed only when the user role equals 9.
Imports System.IO
Public Class FR_frmManager
    ''' <summary>
    ''' This object is also handed to the SQL dialog, so edits made there go to the same data this
    ''' form shows.
    ''' </summary>
    Private Property InfoFR As New FR_spReportList
    Private Property ReportFile As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' With sorting off and single selection, each focused grid row matches one current list row.
    ''' </summary>
    Private Sub Grid()
        dgcList.Dock = DockStyle.Fill
        Dim list As New JS_GridLayout With {.GridID = "FRL", .GridView = dgvList}
        list.GridLayout()
        dgvList.OptionsCustomization.AllowSort = False
        dgvList.OptionsSelection.MultiSelect = False

        Dim sql As New JS_GridLayout With {.GridID = "FRSQL", .GridView = dgvSql}
        sql.GridLayout()
    End Sub

    ''' <summary>
    ''' The grid and the action bar share ListBind, so the action bar's moves also move the grid and
    ''' the bound text boxes.
    ''' </summary>
    Private Sub DataLoad()
        InfoFR.ReportID = "%"
        InfoFR.ListLoad()
        dgcList.DataSource = InfoFR.ListBind
        JS_ActionBar1.DataSource = InfoFR.ListBind
        SQLLoad()
    End Sub

    Private Sub SQLLoad()
        InfoFR.SqlLoad(True)
        dgcSql.DataSource = InfoFR.SqlBind
        ' Columns are fitted after each rebind because the SQL rows change with the current
        ' report.
        dgvSql.BestFitColumns()
    End Sub

    ''' <summary>
    ''' Must run only once, after DataLoad, because WinForms rejects a second binding to the same
    ''' property of a control.
    ''' </summary>
    Private Sub DataBind()
        txtMRowID.DataBindings.Add(New Binding("Text", InfoFR.ListBind, "MRowID", True))
        txtReportID.DataBindings.Add(New Binding("Text", InfoFR.ListBind, "ReportID", True))
        txtReportName.DataBindings.Add(New Binding("Text", InfoFR.ListBind, "ReportName", True))
        txtReportTitle.DataBindings.Add(New Binding("Text", InfoFR.ListBind, "ReportTitle", True))
        txtFolderName.DataBindings.Add(New Binding("Text", InfoFR.ListBind, "FolderName", True))
        txtFileName.DataBindings.Add(New Binding("Text", InfoFR.ListBind, "FileName", True))
        txtCZID.DataBindings.Add(New Binding("Text", InfoFR.ListBind, "CZID", True))
        nudiRow.DataBindings.Add(New Binding("Value", InfoFR.ListBind, "iRow", True))
    End Sub

    ''' <summary>
    ''' Or, not OrElse, runs every check, so all empty fields are marked at once rather than only
    ''' the first.
    ''' </summary>
    Private Function BefSave() As Boolean
        JS_Common.JS_ErrorPro.Clear()
        Dim IsCancel As Boolean = False
        IsCancel = IsCancel Or JS_Funs.JS_ErrorValidate(txtReportName)
        IsCancel = IsCancel Or JS_Funs.JS_ErrorValidate(txtReportTitle)
        IsCancel = IsCancel Or JS_Funs.JS_ErrorValidate(txtFileName)
        IsCancel = IsCancel Or JS_Funs.JS_ErrorValidate(txtFolderName)
        IsCancel = IsCancel Or JS_Funs.JS_ErrorValidate(txtFileName)
        If IsCancel Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Grid comes first, then DataLoad fills ListBind, which DataBind needs for its bindings.
    ''' </summary>
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MenuAllow = New JS_MenuAllow With {
                .IsAdd = JS_Common.Js_UserRoles = 9,
                .IsEdit = JS_Common.Js_UserRoles = 9,
                .IsDel = JS_Common.Js_UserRoles = 9
        }
        Grid()
        DataLoad()
        DataBind()
    End Sub

    Private Sub DataSourceChanged(sender As Object, e As EventArgs) Handles dgvList.DataSourceChanged
        ' Status is View when rows exist and None when the list is empty.
        iStatus = IIf(InfoFR.ListData.Rows.Count > 0, JS_Status.View, JS_Status.None)
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim opf As New OpenFileDialog With {.Title = "Chọn file Mẫu báo cáo", .Filter = "Report file: *.frx |*.frx"}
        If opf.ShowDialog = DialogResult.OK Then
            txtFileName.Text = opf.FileName
            ReportFile = opf.SafeFileName
        End If
    End Sub

    Private Sub dgcSql_DoubleClick(sender As Object, e As EventArgs) Handles dgcSql.DoubleClick
        ' The focused row handle is passed as Position so the dialog opens on that SQL entry.
        Dim pos As Integer = dgvSql.FocusedRowHandle
        Dim frm As New FR_frmReportSql With {
                .InfoFR = InfoFR,
                .Position = pos
        }
        frm.ShowDialog()
        frm.Dispose()
        ' Reloads after the dialog closes so changes made there appear.
        SQLLoad()
    End Sub

    ''' <summary>
    ''' MRowID is bound, so moving to another report changes this text and reloads that report's
    ''' SQL.
    ''' </summary>
    Private Sub txtMRowID_TextChanged(sender As Object, e As EventArgs) Handles txtMRowID.TextChanged
        SQLLoad()
    End Sub

    Private Sub txtReportName_Validated(sender As Object, e As EventArgs) Handles txtReportName.Validated
        ' Fills the title from the name only when the title is empty.
        If txtReportTitle.Text.Equals("") Then txtReportTitle.Text = txtReportName.Text
    End Sub

    Private Sub JS_ActionBar1_ClickAdd(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickAdd
        InfoFR.ListAdd()
        iStatus = JS_Status.Add
    End Sub

    Private Sub JS_ActionBar1_ClickEdit(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickEdit
        iStatus = JS_Status.Edit
    End Sub

    Private Sub JS_ActionBar1_ClickDel(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickDel
        If JS_Funs.JS_MsgBox("Anh/Chị xác nhận có chắc chắn muốn xóa mẫu báo cáo này không?", MsgBoxStyle.YesNo, JS_MsgImage.Warning, JS_MsgButton.Both) = DialogResult.No Then Exit Sub
        ' Reloads only when the delete succeeds.
        If InfoFR.ListDel() Then DataLoad()
    End Sub

    Private Sub JS_ActionBar1_ClickUndo(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickUndo
        DataLoad()
    End Sub

    Private Sub JS_ActionBar1_ClickSave(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSave
        If Not BefSave() Then Exit Sub
        Dim mSave As Boolean
        ' For a path that does not exist, RptSource is cleared and False is passed to ListSave, so
        ' no file bytes go with the save.
        If JS_Funs.JS_FileExists(txtFileName.Text) Then
            InfoFR.RptSource = JS_Funs.JS_File2Byte(txtFileName.Text)
            mSave = True
        Else
            InfoFR.RptSource = Nothing
            mSave = False
        End If
        ' The stored FileName is the bare name of the path shown (browsed or kept from the row).
        InfoFR.ListPosition("FileName") = Path.GetFileName(txtFileName.Text)
        If InfoFR.ListSave(mSave) Then iStatus = JS_Status.View
    End Sub


    Private Sub JS_ActionBar1_StatusChanged(sender As Object, e As EventArgs) Handles JS_ActionBar1.StatusChanged
        ' Both grids are enabled only when CanClose is true, so the current row cannot change
        ' during add or edit.
        dgcList.Enabled = CanClose
        dgcSql.Enabled = CanClose
    End Sub
End Class
