Public Class AD_frmUserLine
    Inherits JS_Form

#Region "Khai báo các biến cục bộ truy suất trong các hàm, đối tượng trên form"
    Private Property ListData As DataTable
    Private ReadOnly Property IsConnected As Boolean = JS_Common.Js_Svr IsNot Nothing AndAlso JS_Common.Js_Svr.IsConnected
#End Region

#Region "Các hàm dùng chung: Xử lý lưới, xử lý table, tạo store thao tác dữ liệu"
    Private Sub Grid()
        '=================================================================================================
        '-- Mục đích: Khai báo lưới grid view
        '-- Tham số: Không
        '=================================================================================================

        dgcList.Dock = DockStyle.Fill
        Dim ofrm As New JS_GridLayout
        Dim otbl As DataTable 'Load dữ liệu đôi vào combo
        Dim ocb1 As JS_ComboX
        Dim ocb2 As JS_ComboX
        Dim ocb3 As JS_ComboX

        'Thiết lập lưới
        With ofrm
            ' The grid ID is the menu ID plus "L". For example, menu "AB" gives grid "ABL".
            .GridID = MenuAllow.MenuID & "L"
            .GridView = dgvList
            .GridLayout()
        End With
        otbl = New DataTable
        With JS_Common.Js_Svr
            .SqlParaClear()
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT * FROM AD_tblUserLine"
            otbl = .ReturnDataTable
        End With
        ' The grid layout must give these columns a JS_ComboX editor. Otherwise TryCast returns
        ' Nothing and the With block below throws.
        ocb1 = TryCast(dgvList.Columns("LineID1").ColumnEdit, JS_ComboX)
        ocb2 = TryCast(dgvList.Columns("LineID2").ColumnEdit, JS_ComboX)
        ocb3 = TryCast(dgvList.Columns("LineID3").ColumnEdit, JS_ComboX)

        With ocb1
            .IsMenuHide = True
            .ComboID = "LineID"
            .MenuID = "ADUL"
            ' Each combo gets its own copy of the table, so the three editors never share one
            ' DataTable instance.
            .DataSource = otbl.Copy
        End With
        With ocb2
            .IsMenuHide = True
            .ComboID = "LineID"
            .MenuID = "ADUL"
            .DataSource = otbl.Copy
        End With
        With ocb3
            .IsMenuHide = True
            .ComboID = "LineID"
            .MenuID = "ADUL"
            .DataSource = otbl.Copy
        End With
    End Sub

    Private Sub ListLoad()
        '=================================================================================================
        'Mục đích:  Load dữ liệu danh mục vao bảng.
        'Tham số:   Không
        '/=================================================================================================
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spUserLine_Get"
            .SqlParaClear()
            ListData = .ReturnDataTable
        End With
        ' The grid and the action bar are bound to the same table instance, and it is replaced on
        ' every load.
        dgcList.DataSource = ListData
        JS_ActionBar1.DataSource = ListData
        ' StatusChanged reads iStatus, so every load, including Undo, returns the grid to
        ' read-only view.
        iStatus = JS_Status.View
    End Sub

    Private Function ListSave() As Boolean
        '=================================================================================================
        'Mục đích:  Ghi lại thông tin xuống CSDL
        'Tham số:   Không
        '/=================================================================================================
        Dim irow As Integer
        'Phải chuyển trạng thái đối với tất cả các hàng.
        For irow = 0 To ListData.Rows.Count - 1
            ' DataRow.SetAdded throws unless the row is Unchanged, so deleted rows are skipped and
            ' only unchanged rows are marked Added. Every remaining row then goes to the save
            ' procedure, not only the edited ones.
            If ListData.Rows(irow).RowState = DataRowState.Deleted Then Continue For
            'Đoạn này thât ra không dùng vì mọi thay đổi đã được ghi lại. Nhưng có chạy thì cũng ko sai.
            If ListData.Rows(irow).RowState = DataRowState.Unchanged Then ListData.Rows(irow).SetAdded()
            ' EndEdit commits any edit still pending on the row, such as a grid cell being typed
            ' in, so its value is included in the save.
            ListData.Rows(irow).EndEdit()
        Next
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spUserLine_Save"
            .SqlParaClear()
            .SqlParaAdd("@UserID", SqlDbType.VarChar, 20, "UserID")
            .SqlParaAdd("@LineID1", SqlDbType.VarChar, 3, "LineID1")
            .SqlParaAdd("@LineID2", SqlDbType.VarChar, 3, "LineID2")
            .SqlParaAdd("@LineID3", SqlDbType.VarChar, 3, "LineID3")
            Return .TableSave(ListData)
        End With
    End Function

#End Region

#Region "Xử lý các sự kiện của form"
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        '=================================================================================================
        'Mục đích:  Khi load form, thiết lập cấu hình. DataBase, Table, Grid, khai báo các sự kiện đối 
        '           tượng trên Form, View các dữ liệu từ CSDL lên lưới
        'Tham số:   Không
        '=================================================================================================
        If IsConnected = False Then Me.Close()
        ' Grid must run before ListLoad so the column editors are set up before the data is bound.
        Grid()
        ListLoad()
    End Sub
#End Region

#Region "Xử lý Sự kiện các nút lệnh trên actionbar"
    Private Sub JS_ActionBar1_ClickDel(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickDel
        '=================================================================================================
        'Mục đích: Xóa trống 3 trường Line liên kết. Lưu lại
        'Tham số: Không
        '=================================================================================================

        For Each orow As DataRow In ListData.Rows
            ' Every row in the table is cleared, whatever the grid filter shows. An empty string
            ' is written, not DBNull.
            orow("LineID1") = ""
            orow("LineID2") = ""
            orow("LineID3") = ""
        Next


        ' If the save fails the form stays open, and the cleared values stay unsaved in ListData.
        If Not ListSave() Then Exit Sub
        DialogResult = DialogResult.OK
    End Sub

    Private Sub JS_ActionBar1_ClickEdit(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickEdit
        '=================================================================================================
        'Mục đích: Nhấn nút edit( thêm, sửa)
        'Tham số: Không
        '=================================================================================================
        iStatus = JS_Status.Edit
    End Sub

    Private Sub JS_ActionBar1_ClickSave(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSave
        '=================================================================================================
        'Mục đích: Lưu lại dữ liệu
        'Tham số: Không
        '=================================================================================================

        If Not ListSave() Then Exit Sub
        DialogResult = DialogResult.OK
    End Sub


    Private Sub JS_ActionBar1_ClickUndo(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickUndo
        ' Undo reloads from the database and drops all unsaved edits.
        ListLoad()
    End Sub

    Private Sub JS_ActionBar1_StatusChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles JS_ActionBar1.StatusChanged
        '=================================================================================================
        'Mục đích:  Cách tiếp cận đối tượng GridView về thao tác lọc, sort, update
        'Tham số:   Không
        '=================================================================================================
        With dgvList
            ' Any status above View makes the grid editable.
            .OptionsBehavior.ReadOnly = IIf(iStatus > JS_Status.View, False, True)

            .OptionsView.ShowAutoFilterRow = CanClose
            .OptionsCustomization.AllowSort = CanClose
            ' The filter and sort are cleared on every status change.
            .ActiveFilter.Clear()
            .ClearSorting()
        End With
    End Sub
#End Region

End Class
