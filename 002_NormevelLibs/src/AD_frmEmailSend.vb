' A dialog that gathers recipients and attachment paths in two grids, attaches the listed files to
' the SMTP object's recipient data and sends the mail. On load it lays out both grids, builds the
' file table (seeded with File when it is not empty) and the empty recipient table, and copies the
' default subject and body from SMTP. Filling both cells of the last recipient row appends a fresh
' blank row. Each send first removes and disposes the attachments an earlier attempt added, then
' attaches the current list again. A successful send sets DialogResult to OK.
Imports DevExpress.XtraGrid.Views.Base
Imports System.IO

Public Class AD_frmEmailSend
    Public Property File() As String
    Public Property SMTP() As New AD_clsSMTP
    Private Property RecipientList() As New DataTable
    Private Property FileList() As New DataTable
    ''' <summary>
    ''' The attachments this form put into SMTP.Recipient.Files are tracked here, so a later send
    ''' removes exactly those and leaves any others in place.
    ''' </summary>
    Private Property AddedFiles() As New List(Of Net.Mail.Attachment)

#Region " RUN-TIME PROPERTY/EVENT "

    Private Sub Grid()
        Dim objGrid As JS_GridLayout = New JS_GridLayout
        With objGrid
            .GridID = "ADEM1"
            .GridView = Me.dgvFiles
            .GridLayout()
        End With
        ' Users cannot add or delete file rows in the grid; paths come only from File and from the
        ' attach button.
        dgvFiles.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.False
        dgvFiles.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.False

        dgcTo.Dock = DockStyle.Fill
        objGrid = New JS_GridLayout
        With objGrid
            .GridID = "ADEM2"
            .GridView = Me.dgvTo
            .GridLayout()
        End With

    End Sub

    Private Sub DataLoad()
        'Danh sách file
        With FileList
            .Columns.Add("FilePath")
        End With
        ' An empty File means the list starts with no attachment.
        If Not File.Equals("") Then
            Dim dr As DataRow = FileList.NewRow
            dr("FilePath") = File
            FileList.Rows.Add(dr)
        End If
        dgcFiles.DataSource = FileList

        With RecipientList
            .Columns.Add("Name")
            .Columns.Add("Address")
        End With
        dgcTo.DataSource = RecipientList
    End Sub

    ''' <summary>
    ''' Blank strings are stored instead of DBNull because the click, value-changed and Email_Get
    ''' checks compare cells with ""; a DBNull cell would not equal "" and would count as filled.
    ''' </summary>
    Public Sub NewRow()
        Dim dr As DataRow = RecipientList.NewRow
        With dr
            .Item("Name") = ""
            .Item("Address") = ""
        End With
        RecipientList.Rows.Add(dr)
    End Sub

    Private Function Email_Get() As List(Of AD_clsRecipient)
        RecipientList.AcceptChanges()
        Dim Recipients As New List(Of AD_clsRecipient)
        For Each dr As DataRow In RecipientList.Rows
            ' Rows with no address are skipped, such as the trailing blank row that NewRow
            ' appends.
            If dr("Address").Equals("") Then
                Continue For
            End If
            If dr("Name").Equals("") Then
                dr("Name") = dr("Address")
            End If
            Dim clsRecipient As New AD_clsRecipient
            With clsRecipient
                .Name = CStr(dr("Name"))
                .Address = CStr(dr("Address"))
                Recipients.Add(clsRecipient)
            End With
        Next
        Return Recipients
    End Function

    Private Function BefSend() As Boolean
        ' At least one row with an address is required; otherwise the message bar prompts and the
        ' recipient tab is brought forward.
        If Email_Get().Count <= 0 Then
            JS_PrintBar1.Msg = "Anh/Chị phải nhập thông tin người nhận."
            XtraTabControl1.SelectedTabPage = XtraTabPage2
            Return False
        End If
        Return True
    End Function

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call Grid()
        Call DataLoad()
        'Nội dung mặc đinh
        txtSubject.Text = Me.SMTP().Recipient.Subject
        txtContent.Text = Me.SMTP().Recipient.Msg
    End Sub

    Private Sub dgvTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvTo.Click
        ' With no rows yet, the first blank row is added directly.
        If dgvTo.RowCount > 0 Then
            ' Only the last row can trigger a new one: with 3 rows, focused handle 2 passes, while
            ' handles 0 and 1 exit.
            If dgvTo.FocusedRowHandle < dgvTo.RowCount - 1 Then Exit Sub
            If dgvTo.GetRowCellValue(dgvTo.FocusedRowHandle, "Name").Equals("") Then Exit Sub
            If dgvTo.GetRowCellValue(dgvTo.FocusedRowHandle, "Address").Equals("") Then Exit Sub
        End If
        Call NewRow()
    End Sub

    Private Sub dgvTo_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles dgvTo.CellValueChanged
        If dgvTo.FocusedRowHandle < dgvTo.RowCount - 1 Then Exit Sub
        If dgvTo.GetRowCellValue(dgvTo.FocusedRowHandle, "Name").Equals("") Then Exit Sub
        If dgvTo.GetRowCellValue(dgvTo.FocusedRowHandle, "Address").Equals("") Then Exit Sub
        Call NewRow()

    End Sub

    Private Sub btnAttach_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAttach.Click

        Dim objFileDialog As New OpenFileDialog
        With objFileDialog
            .Title = "Chọn File để gửi đính kèm email"
            .Filter = "Tất cả|*.*"
            .Multiselect = True
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' Each selected path becomes a new row; paths already in the list are not filtered
                ' out.
                For Each File As String In .FileNames
                    Dim drFPath As DataRow = FileList.NewRow
                    drFPath("FilePath") = File
                    FileList.Rows.Add(drFPath)
                Next
                Me.dgcFiles.DataSource = FileList
            End If
        End With
    End Sub

    Private Sub ClickPrint(ByVal sender As Object, ByVal e As EventArgs) Handles JS_PrintBar1.ClickPrint
        If Not Me.BefSend() Then Exit Sub
        Dim blnCheck As Boolean = True

        ' Without this step, a retry after a failed send would attach every file a second time and
        ' leave the earlier attachments holding their files open.
        For Each oldAttach As Net.Mail.Attachment In AddedFiles
            SMTP.Recipient.Files.Remove(oldAttach)
            oldAttach.Dispose()
        Next
        AddedFiles.Clear()

        If FileList.Rows.Count > 0 Then
            For Each dr As DataRow In FileList.Rows
                ' Empty paths are skipped, matching the blank-row rule for recipients.
                If dr("FilePath").Equals("") Then
                    Continue For
                End If
                ' The attachment opens the file here, so a path that no longer exists fails before
                ' anything is sent.
                Dim mailAttach As New Net.Mail.Attachment(CStr(dr("FilePath")))
                SMTP.Recipient.Files.Add(mailAttach)
                AddedFiles.Add(mailAttach)
            Next
        End If

        Dim Recipients As List(Of AD_clsRecipient) = Email_Get()
        With Me.SMTP
            .Sender.User_Get()
            .Recipient.Subject = CStr(Me.txtSubject.Text)
            .Recipient.Msg = CStr(Me.txtContent.Text)
            If Not .Send(Recipients) Then
                blnCheck = False
            End If
        End With
        ' When Send returns False the result stays unset, so the dialog remains open and the user
        ' can send again.
        If blnCheck Then DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

    Private Sub Me_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The attachments keep their files open; let go of them, so that the same report can be exported and sent again.
        SMTP.Recipient.Files.ForEach(Sub(a) a.Dispose())
    End Sub
#End Region
End Class
