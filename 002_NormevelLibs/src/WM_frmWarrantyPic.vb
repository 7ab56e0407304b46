' Shows, adds and deletes the pictures attached to the warranty entry identified by
' MenuAllow.ParaFR.EntryID, all through stored procedures. ImageLoad fetches the rows into ImgData
' and feeds them through ImgBind to both the action bar and the picture editor's Image property.
' Adding picks one file, stores its bytes with row id 0 and then reloads. Deleting sends the
' current row's iRowID with IsDel 1 through the same save procedure and then reloads.
Option Compare Text
Imports System.IO
Imports DevExpress.XtraEditors
Public Class WM_frmWarrantyPic
    Private Property ImgData As New DataTable
    Private Property ImgBind As New BindingSource

#Region "PHU THUOC"
    Private Sub ImageLoad()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spWarrantyPic_Get"
            .SqlParaClear()
            .SqlParaAdd("@WRowID", MenuAllow.ParaFR.EntryID)
            ' ImgData is replaced with a fresh table on every call, so after an add or delete the
            ' form shows the server's current rows.
            ImgData = .ReturnDataTable
            ImgBind.DataSource = ImgData
        End With
        JS_ActionBar1.DataSource = ImgBind
        ' iStatus becomes 1 when at least one picture exists, otherwise 0.
        iStatus = IIf(ImgData.Rows.Count > 0, 1, 0)
        ' The binding is added only once. Later calls reuse it because ImgBind stays the same
        ' object while only its DataSource changes, and adding a second binding for Image would
        ' throw.
        If PictureEdit1.DataBindings.Count <= 0 Then
            PictureEdit1.DataBindings.Add(New Binding("Image", ImgBind, "ItemPic", True))
        End If
    End Sub
    Private Function ImageConvert(_Image As Image, format As System.Drawing.Imaging.ImageFormat) As Image
        Dim stream As New IO.MemoryStream
        _Image.Save(stream, format)
        ' Rewinds to the start, because after Save the position sits at the end and FromStream
        ' would read nothing.
        stream.Position = 0
        Return Image.FromStream(stream)
    End Function
    Private Function ImageSave(_Image As Image, _Ext As String) As Boolean
        ' Returning Nothing from a Boolean function yields False, so callers skip the reload.
        If _Image Is Nothing Then Return Nothing
        If _Ext.ToUpper.Equals("PNG") = False Then _Image = ImageConvert(_Image, System.Drawing.Imaging.ImageFormat.Png)

        Dim bytes As Byte() = Nothing
        If _Image Is Nothing = False Then bytes = JS_File2Byte(_Image)

        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spWarrantyPic_Save"
            .SqlParaClear()
            ' Row id 0 with IsDel 0 marks an insert, while ImageDel sends an existing id with
            ' IsDel 1.
            .SqlParaAdd("@iRowID", 0)
            .SqlParaAdd("@WRowID", MenuAllow.ParaFR.EntryID)
            .SqlParaAdd("@ItemPic", IIf(bytes Is Nothing, SqlTypes.SqlBinary.Null, bytes))
            .SqlParaAdd("@IsDel", 0)
            Return .ExecNonQuery
        End With
    End Function
    Private Function ImageDel() As Boolean
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spWarrantyPic_Save"
            .SqlParaClear()
            ' The binding position indexes ImgData rows directly, since ImgBind is bound straight
            ' to that table.
            .SqlParaAdd("@iRowID", ImgData.Rows(ImgBind.Position)("iRowID"))
            .SqlParaAdd("@WRowID", MenuAllow.ParaFR.EntryID)
            .SqlParaAdd("@ItemPic", SqlTypes.SqlBinary.Null)
            .SqlParaAdd("@IsDel", 1)
            Return .ExecNonQuery
        End With
    End Function
#End Region

#Region "BIEN CO SO"
#End Region

#Region "CHUC NANG"
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PictureEdit1.Dock = DockStyle.Fill
        ImageLoad()
    End Sub

    Private Sub JS_ActionBar1_ClickAdd(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickAdd
        Using dlg As New OpenFileDialog
        With dlg
            .Title = "Chọn file hình"
            .Filter = "Image Files(*.JPG;*.PNG;*.BMP)|*.JPG;*.PNG;*.BMP"
            .Multiselect = False
            If .ShowDialog = DialogResult.OK Then
                If .FileName <> "" Then
                    Dim format As String = Path.GetExtension(.FileName)
                    ' Using disposes the loaded image once the save finishes.
                    Using img As Image = Image.FromFile(.FileName)
                        If ImageSave(img, format) Then
                            ImageLoad()
                            ImgBind.MoveLast()
                        End If
                    End Using
                End If
            End If
        End With
        End Using
    End Sub

    Private Sub JS_ActionBar1_ClickDel(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickDel
        If ImageDel() Then
            ImageLoad()
            ImgBind.MoveLast()
        End If
    End Sub
#End Region

End Class
