' Maintains report template records: text boxes are bound to the current row of InfoFR.ListBind,
' the user can pick a .frx file, and saving stores the record together with that file's bytes. On
' load it lays out the SQL grid, applies role-based menu rights and the status, then binds the
' controls. The SQL grid reloads whenever the bound row ID text changes, so it follows the current
' report. Each action bar command works through InfoFR, and add, delete, save and undo reload the
' list and rerun DataLoad. InfoFR must be set before the form loads.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository

Public Class FR_frmReportList
    Inherits JS_Form

    Property InfoFR As FR_spReportList
    Private Property ReportFile As String = ""

    Private Sub DataLoad()
        ' Add, edit and delete are allowed only for role value 9.
        MenuAllow.IsAdd = JS_Common.Js_UserRoles = 9
        MenuAllow.IsEdit = JS_Common.Js_UserRoles = 9
        MenuAllow.IsDel = JS_Common.Js_UserRoles = 9
        ' Status is 1 when the list has rows and 0 when it is empty; Add and Edit later set it to
        ' 2 and 3.
        iStatus = IIf(InfoFR.ListData.Rows.Count > 0, 1, 0)
        JS_ActionBar1.DataSource = InfoFR.ListBind

        ' Runs after the action bar gets its source, so the SQL grid reflects the current row.
        SQLLoad()
    End Sub

    Private Sub SQLLoad()
        InfoFR.SqlLoad(True)
        dgcSql.DataSource = InfoFR.SqlBind
        dgvSql.BestFitColumns()
    End Sub

    Private Sub GridView()
        Dim GridInfo As New JS_GridLayout
        With GridInfo
            .GridID = "FRSQL"
            .GridView = dgvSql
            .GridLayout()
        End With
    End Sub

    Private Sub DataBind()
        'Data bind
        txtMRowID.DataBindings.Add(New Binding("Text", InfoFR.ListBind, "MRowID", True))
        txtReportID.DataBindings.Add(New Binding("Text", InfoFR.ListBind, "ReportID", True))
        txtReportName.DataBindings.Add(New Binding("Text", InfoFR.ListBind, "ReportName", True))
        txtReportTitle.DataBindings.Add(New Binding("Text", InfoFR.ListBind, "ReportTitle", True))
        txtFolderName.DataBindings.Add(New Binding("Text", InfoFR.ListBind, "FolderName", True))
        txtFileName.DataBindings.Add(New Binding("Text", InfoFR.ListBind, "FileName", True))
        txtCZID.DataBindings.Add(New Binding("Text", InfoFR.ListBind, "CZID", True))
        ' The numeric box binds Value rather than Text; every binding enables formatting.
        nudiRow.DataBindings.Add(New Binding("Value", InfoFR.ListBind, "iRow", True))
    End Sub
    Private Function BefSave() As Boolean
        JS_Common.JS_ErrorPro.Clear()
        Dim bError As Boolean
        ' Or does not short-circuit, so every field is validated and marked even after one fails.
        bError = JS_Funs.JS_ErrorValidate(txtReportName, "")
        bError = bError Or JS_Funs.JS_ErrorValidate(txtReportTitle, "")
        bError = bError Or JS_Funs.JS_ErrorValidate(txtFileName, "")
        bError = bError Or JS_Funs.JS_ErrorValidate(txtFolderName, "")
        bError = bError Or JS_Funs.JS_ErrorValidate(txtFileName, "")
        If bError Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' DataBind runs only here, while DataLoad repeats after reloads; binding the same property
        ' twice would throw.
        GridView()
        DataLoad()
        DataBind()
    End Sub

    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtReportName.Focus()
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim OpenFile As New OpenFileDialog()
        With OpenFile
            .Title = "Chọn file Mẫu báo cáo"
            .Filter = "Report file: *.frx |*.frx"
            ' The full path goes to the text box, and only the bare file name goes to ReportFile.
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                txtFileName.Text = .FileName
                ReportFile = .SafeFileName
            End If
        End With
    End Sub

    Private Sub dgcSql_DoubleClick(sender As Object, e As EventArgs) Handles dgcSql.DoubleClick
        ' The focused row handle becomes the edit form's Position, and that form shares InfoFR;
        ' after it closes, the SQL list is reloaded to show any edits.
        Dim iRowHandle As Integer = dgvSql.FocusedRowHandle
        Dim FrmEdit As New FR_frmReportSql
        With FrmEdit
            .InfoFR = InfoFR
            .Position = iRowHandle
            .ShowDialog()
        End With
        FrmEdit.Dispose()
        SQLLoad()
    End Sub
    Private Sub txtMRowID_TextChanged(sender As Object, e As EventArgs) Handles txtMRowID.TextChanged
        ' This text changes as the binding moves between rows, so the SQL list tracks the selected
        ' report.
        SQLLoad()
    End Sub

    Private Sub txtReportName_Validated(sender As Object, e As EventArgs) Handles txtReportName.Validated
        ' The title defaults to the name only when left empty.
        If txtReportTitle.Text.Equals("") Then
            txtReportTitle.Text = txtReportName.Text
        End If
    End Sub

    Private Sub JS_ActionBar1_ClickAdd(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickAdd
        InfoFR.ListAdd()
        iStatus = 2
        txtReportName.Focus()
    End Sub

    Private Sub JS_ActionBar1_ClickEdit(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickEdit
        iStatus = 3
        txtReportName.Focus()
    End Sub

    Private Sub JS_ActionBar1_ClickUndo(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickUndo
        InfoFR.ListLoad()
        DataLoad()
    End Sub
    Private Sub JS_ActionBar1_ClickDel(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickDel
        ' Answering No leaves the record untouched.
        If JS_Funs.JS_MsgBox("Anh/Chị xác nhận có chắc chắn muốn xóa mẫu báo cáo này không?", MsgBoxStyle.YesNo, JS_MsgImage.Warning, JS_MsgButton.Both) = DialogResult.No Then
            Return
        End If
        ' The list reloads only when ListDel reports success.
        If InfoFR.ListDel Then
            InfoFR.ListLoad()
            DataLoad()
        End If
    End Sub
    Private Sub JS_ActionBar1_ClickSave(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSave
        If Not BefSave() Then Return
        Dim bCheckFile As Boolean
        ' A missing file clears RptSource and passes False to ListSave; an existing file's bytes
        ' are stored and True is passed.
        If JS_Funs.JS_FileExists(txtFileName.Text) Then
            InfoFR.RptSource = JS_Funs.JS_File2Byte(txtFileName.Text)
            bCheckFile = True
        Else
            InfoFR.RptSource = Nothing
            bCheckFile = False
        End If
        With InfoFR
            ' The bare name of the path in txtFileName (picked by Browse or kept from the row), so
            ' the stored FileName never carries a folder path.
            .ListPosition("FileName") = IO.Path.GetFileName(txtFileName.Text)
            If .ListSave(bCheckFile) Then
                InfoFR.ListLoad()
                DataLoad()
            End If
        End With
    End Sub

    Private Sub JS_ActionBar1_StatusChanged(sender As Object, e As EventArgs) Handles JS_ActionBar1.StatusChanged
        ' The SQL grid is enabled only while CanClose is true.
        dgcSql.Enabled = CanClose
    End Sub
End Class
