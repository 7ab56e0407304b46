Imports Normevel.Svr

''' <summary>
''' Đây là form dùng để lưu trữ thông tin người ký đối với các báo cáo trực tiếp (do bên ngoài truyền vào)
''' </summary>
''' <remarks></remarks>
Public Class FR_frmReportSign
    Inherits JS_Form

#Region " Khai báo thông số được truyền vào "
    ''' <summary>
    ''' Set this before showing the form, because Me_Load reads it.
    ''' </summary>
    Public Property MRowID As String
#End Region

#Region " Khai báo đối tượng dùng chung"
    Private Property Sign As FR_clsFastReportSign = New FR_clsFastReportSign
#End Region

    ''' <summary>
    ''' Hiển thị dữ liệu
    ''' </summary>
    Private Sub DataLoad()
        ' Load dữ liệu (Thông tin cài đặt)
        Sign.MRowID = MRowID
        ' MRowID is copied into Sign on every load, so Undo rereads the same row and discards
        ' unsaved edits.
        Sign.DataGet()

        ' Hiển thị thông tin tìm được lên màn hình giao diện.
        txtReportTitle.Text = Sign.ReportTitle

        txtTitle1.Text = Sign.Title1
        txtTitle2.Text = Sign.Title2
        txtTitle3.Text = Sign.Title3
        txtTitle4.Text = Sign.Title4
        txtTitle5.Text = Sign.Title5

        txtSigner1.Text = Sign.Signer1
        txtSigner2.Text = Sign.Signer2
        txtSigner3.Text = Sign.Signer3
        txtSigner4.Text = Sign.Signer4
        txtSigner5.Text = Sign.Signer5

        txtCreatorID.Text = Sign.CreatorID
        cldCreatedDate.DateTime = Sign.CreatedDate
        ' The last-edit date is hidden whenever CreatorID is empty, so the date editor's default
        ' value is not shown as a real edit time.
        cldCreatedDate.Visible = (Not Sign.CreatorID.Equals(""))

        ' Đặt trạng thái dữ liệu
        iStatus = 1
    End Sub

    ''' <summary>
    ''' Lưu dữ liệu
    ''' </summary>
    Private Sub DataSave()
        Sign.ReportTitle = txtReportTitle.Text

        Sign.Title1 = txtTitle1.Text
        Sign.Title2 = txtTitle2.Text
        Sign.Title3 = txtTitle3.Text
        Sign.Title4 = txtTitle4.Text
        Sign.Title5 = txtTitle5.Text

        Sign.Signer1 = txtSigner1.Text
        Sign.Signer2 = txtSigner2.Text
        Sign.Signer3 = txtSigner3.Text
        Sign.Signer4 = txtSigner4.Text
        Sign.Signer5 = txtSigner5.Text

        ' OK is set only when saving succeeds. On failure the dialog stays open with the user's
        ' edits kept.
        If Sign.DataSave() Then
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

#Region " Form load"
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        MenuAllow.IsEdit = True
        MenuAllow.IsDel = True

        DataLoad()
    End Sub

#End Region

#Region " >>> Menu"
    Private Sub JS_ActionBar1_ClickEdit(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickEdit
        iStatus = 3
    End Sub

    Private Sub JS_ActionBar1_ClickUndo(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickUndo
        DataLoad()
    End Sub

    Private Sub JS_ActionBar1_ClickSave(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSave
        DataSave()
    End Sub

    Private Sub JS_ActionBar1_ClickDel(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickDel
        ' As with saving, the dialog closes with OK only when the delete succeeds.
        If Sign.DataDel() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
#End Region

End Class
