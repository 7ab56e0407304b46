' Runs a two-step Excel import dialog around one shared Jx_Excel instance. On the first Save click
' it lists the chosen workbook's sheets. On the second it sends the checked sheet names to Import.
' Which step runs depends only on whether pageSource is visible: Load shows it, and the first Save
' click hides it. Browse fills the file path and enables Save, so it must run before either step.
Option Compare Text
Imports DevExpress.XtraGrid.Views.Grid
Public Class JS_ImportExcel
#Region "Khai báo biến"
    Private Property ExcelImp As Jx_Excel

    Public Property ExcelFile As String

#End Region

    Sub New()
        ExcelImp = New Jx_Excel
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Holds no value of its own; it reads and writes the check box state directly.
    ''' </summary>
    Public Property IsUpdate As Boolean
        Get
            Return chkIsUpdate.Checked
        End Get
        Set(contre As Boolean)
            chkIsUpdate.Checked = contre
        End Set
    End Property

    Public Property UpdateVisible As Boolean
        Get
            Return chkIsUpdate.Visible
        End Get
        Set(visible As Boolean)
            chkIsUpdate.Visible = visible
        End Set
    End Property

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        GridView()

        txtFile.Properties.ReadOnly = True

        ' Showing only pageSource marks the dialog as being in its first step, which ClickSave
        ' checks.
        pageSource.PageVisible = True
        pageSheet.PageVisible = False
        tabXtra.SelectedTabPage = pageSource
        With JS_ActionBar1
            .SaveText = "Đọc Excel"
            .SaveImage = My.Resources.Resources.Excel
            .SaveVisible = True
            ' Save stays disabled until btnBrowse_Click picks a file.
            .SaveEnable = False
        End With

    End Sub

    Private Sub GridView()
        With New JS_GridLayout
            .GridID = "ImpExcel"
            .GridView = dgvSheet
            .GridLayout()
        End With
        With dgvSheet
            .OptionsSelection.MultiSelect = True
            ' Check-box selection lets several sheets be chosen, and GetSelectedRows in ClickSave
            ' returns the checked rows.
            .OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect
        End With
    End Sub

    Private Sub JS_ActionBar1_ClickSave(ByVal Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSave
        JS_ErrorPro.Clear()
        JS_ActionBar1.SaveEnable = True
        If JS_ErrorValidate(txtFile) Then Exit Sub
        ' If the file is missing, nothing happens and the dialog stays in its current step.
        If JS_FileExists(txtFile.Text) Then
            With ExcelImp
                .ExcelFile = txtFile.Text
            End With

            ' The first step lists the sheets and switches to the second step; the else branch is
            ' the second step.
            If pageSource.PageVisible Then
                dgcSheet.DataSource = ExcelImp.ListSheetGet()
                pageSource.PageVisible = False
                pageSheet.PageVisible = True
                tabXtra.SelectedTabPage = pageSheet
                With JS_ActionBar1
                    .SaveText = "Lưu"
                    .SaveImage = My.Resources.Resources.Save
                    .SaveEnable = True
                End With
            Else
                If dgvSheet.SelectedRowsCount <= 0 Then Return
                ' A fresh list is made on each attempt, so sheets picked in a failed earlier
                ' attempt do not pile up.
                ExcelImp.Sheeted = New List(Of String)
                Dim sheeted As String
                For i As Integer = 0 To dgvSheet.GetSelectedRows.Count - 1
                    sheeted = dgvSheet.GetRowCellValue(dgvSheet.GetSelectedRows(i), "SheetName")
                    ' The name is passed to Import as the workbook lists it (ListSheetGet).
                    ExcelImp.Sheeted.Add(sheeted)
                Next

                ' The dialog closes with OK only when Import returns True; otherwise it stays open
                ' for another try.
                If ExcelImp.Import Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                End If

            End If
        End If
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim Ret As DialogResult
        With New OpenFileDialog
            .Title = "Chọn 1 file Excel 2000-2013 cần Import"
            .Filter = "Excel File: *.xls, *.xlsx, *.xlsm, *.xltx|*.xls; *.xlsx; *.xlsm; *.xltx"
            Ret = .ShowDialog()
            If Ret = DialogResult.OK Then
                Me.txtFile.Text = .FileName
                JS_ActionBar1.EditEnable = False
                JS_ActionBar1.SaveEnable = True
            End If
            .Dispose()
        End With
    End Sub

    Private Sub btnExcel2_Click(sender As Object, e As EventArgs) Handles btnExcel2.Click
        ' The address is JS_Http followed directly by ExcelFile, with no separator added, and
        ' Process.Start opens it with the system's default handler.
        Dim ExcelFile As String = String.Format("{0}{1}", JS_Http, Me.ExcelFile)
        System.Diagnostics.Process.Start(ExcelFile)
    End Sub
End Class
