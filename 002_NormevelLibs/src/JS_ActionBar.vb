Option Compare Text
Imports System.ComponentModel
''' <summary>
''' Class action bar chính ( Navigator + button ) [ Add / Edit / Del / Undo / Save / Print ]
''' </summary>
''' <remarks></remarks>
Public Class JS_ActionBar

#Region "Delegate cac su kien cua Object khi su dung"
    Public Delegate Sub OnClickAdd(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OnClickClose(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OnClickDel(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OnClickDelBef(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OnClickEdit(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OnClickEditBef(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OnClickPrint(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OnClickSave(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OnClickSaveBef(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OnClickUndo(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OnControlShortcut(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Delegate Sub OnMenuClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OnPositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OnStatusChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Action Sự kiện trước khi thực hiện lệnh sửa nội dung của Form
    ''' </summary>
    ''' <remarks>[ Sp_Gird, Sp_Combo, sp_Lookup, sp_Check .. và Ma_Status ]</remarks>
    Public Shadows Event ClickEditBef As OnClickEditBef
    ''' <summary>
    ''' Action Sự kiện trước khi thực hiện lệnh xóa nội dung của Form
    ''' </summary>
    ''' <remarks>[ Sp_Gird, Sp_Combo, sp_Lookup, sp_Check và Ma_Status ]</remarks>
    Public Shadows Event ClickDelBef As OnClickDelBef
    ''' <summary>
    ''' Action Sự kiện Add Click -> Chờ nhận dữ liệu để  thực hiện sub Add New Record <br/>
    ''' Xem Mẫu: Ib_Master , AD_JournalVoucher Tại Form thực hiện để tham khảo
    ''' </summary>
    ''' <remarks>Nhận lệnh thêm dữ liệu. Chuẩn bị mọi dữ liệu và Sp_Def cho thêm mới dữ liệu</remarks>
    Public Shadows Event ClickAdd As OnClickAdd
    Public Shadows Event ClickEdit As OnClickEdit
    ''' <summary>
    ''' Nhận lệnh Xóa dữ liệu đang ở trạng thái xem hoặc Sửa
    ''' </summary>
    ''' <remarks>Xóa DL  trên DataSource (DS.Table.Rows.Remove hoạc DS.Table.Rows(ie).Delete)</remarks>
    Public Shadows Event ClickDel As OnClickDel
    ''' <summary>
    ''' Nhận lệnh Undo  => Trả về dữ liệu so với trạng thái ngược lại trước đó <br/>
    ''' Xem Mẫu: Ib_Master Tại Form thực hiện để tham khảo
    ''' </summary>
    ''' <remarks>Trả về dữ liệu so với trạng thái ngược lại trước đó</remarks>
    Public Shadows Event ClickUndo As OnClickUndo
    ''' <summary>
    ''' Nhận lệnh Save Trước khi thực hiện lưu dữ liệu có thể kiểm tra dl
    ''' </summary>
    ''' <remarks>Dùng kiểm tra kiểu liệu trước khi Save</remarks>
    Public Shadows Event ClickSaveBef As OnClickSaveBef
    ''' <summary>
    ''' Nhận lệnh Save  => Lưu thông tin đang Sửa (Ở trạng thái Add/Edit) <br/>
    ''' Xem Mẫu: Ib_Master , AD_JournalVoucher Tại Form thực hiện để tham khảo
    ''' </summary>
    ''' <remarks>Gửi sp_def(master,detail) lưu xuống CSDl và Xác định dữ liệu đã lưu xuống CSDL Thành công để chuyển Status=?</remarks>
    Public Shadows Event ClickSave As OnClickSave
    ''' <summary>
    ''' Nhận lệnh In ấn
    ''' </summary>
    ''' <remarks>Gửi lệnh In thông qua Sp_Rpt Hoặc một Class Rpt Có sẵn</remarks>
    Public Shadows Event ClickPrint As OnClickPrint
    Public Shadows Event ClickClose As OnClickClose
    ''' <summary>
    ''' Dữ liệu Đang pius 
    ''' </summary>
    ''' <remarks>Thay đổi dữ liệu khi Plus của Dữ liệu đang Gọi</remarks>
    Public Shadows Event PositionChanged As OnPositionChanged
    ''' <summary>
    ''' Trạng thái của Gúi đã thay đổi
    ''' </summary>
    ''' <remarks>Thay đổi dữ liệu khi Plus của Dữ liệu đang Gọi</remarks>
    Public Shadows Event StatusChanged As OnStatusChanged
    ''' <summary>
    ''' Sự kiện Click Menu
    ''' </summary>
    ''' <remarks>Sự kiện xử lý trước khi Plus</remarks>
    Public Shadows Event MenuClick As OnMenuClick
    ''' <summary>
    ''' Sự kiện phản ứng Form: Overrides Sự kiện xử lý trước khi Plus
    ''' </summary>
    ''' <remarks></remarks>
    Public Event ControlShortcut As OnControlShortcut
#End Region

#Region "Thuộc tính của ActioBar"

#Region "Thuộc tính dữ liệu dùng chung"
    ''' <summary>
    ''' Bộ nhớ đệm
    ''' </summary>
    ''' <remarks></remarks>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property Info As New JS_EntryInfo
    ''' <summary>
    ''' When IsAllow is False, edit, delete and save skip the locked-period check and every branch
    ''' or creator permission check.
    ''' </summary>
    Public Property IsLockControl As Boolean = True
    Public Property IsAllow As Boolean = False
    Private Property BranchAllow As New JS_MenuAllow()
    Private Property PaForm As JS_Form
#End Region

#Region "Thuộc tính là của Navigator"
    ''' <summary>
    ''' Dữ liệu thay đổi luôn update cho dtgrid
    ''' </summary>
    ''' <remarks></remarks>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property DataSource() As Object
        Get
            Return naviData.DataSource
        End Get
        Set(ByVal value As Object)
            naviData.DataSource = value
        End Set
    End Property
    ''' <summary>
    ''' Vị trí của Navigator (Lưu ý thay đổi Position cũng xẽ thay đổi theo Form và thực thi nội dung trong ->Sub Navigator PositionChanged)
    ''' </summary>
    ''' <remarks></remarks>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property Position As Integer
        Get
            Return naviData.Position
        End Get
        Set(ByVal value As Integer)
            ' Setting this moves the navigator, which raises PositionChanged through
            ' naviData_PositionChanged.
            naviData.Position = value
        End Set
    End Property
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property PositionOld As Integer
#End Region

#Region "Thuộc tính Active/Enable Button"
    ''' <summary>
    ''' Cho phép nút Thêm hoạt động hay ko
    ''' </summary>
    Public Property AddEnable() As Boolean
        Get
            Return btnAdd.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnAdd.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Cho phép nút Sửa hoạt động hay ko
    ''' </summary>
    Public Property EditEnable() As Boolean
        Get
            Return btnEdit.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnEdit.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Cho phép nút Xóa hoạt động hay ko
    ''' </summary>
    Public Property DelEnable() As Boolean
        Get
            Return btnDel.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnDel.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Cho phép nút Khôi phục hoạt động hay ko
    ''' </summary>
    Public Property UndoEnable() As Boolean
        Get
            Return btnUndo.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnUndo.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Cho phép nút Lưu hoạt động hay ko
    ''' </summary>
    Public Property SaveEnable() As Boolean
        Get
            Return btnSave.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnSave.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Cho phép nút In ấn hoạt động hay ko
    ''' </summary>
    Public Property PrintEnable() As Boolean
        Get
            Return btnPrint.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnPrint.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Cho phép nút Đóng hoạt động hay ko
    ''' </summary>
    Public Property CloseEnable() As Boolean
        Get
            Return btnClose.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnClose.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Cho phép nút Navigator hoạt động hay ko
    ''' </summary>
    Public Property NaviEnable() As Boolean
        Get
            Return naviData.Enabled
        End Get
        Set(ByVal value As Boolean)
            naviData.Enabled = value
        End Set
    End Property
#End Region

#Region "Hiển thị/Ẩn thị nút lệnh"
    ''' <summary>
    ''' Hiển thị nút Thêm hay không
    ''' </summary>
    Public Property AddVisible() As Boolean
        Get
            Return btnAdd.Visible
        End Get
        Set(ByVal value As Boolean)
            btnAdd.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' Hiển thị nút Sửa hay không
    ''' </summary>
    Public Property EditVisible() As Boolean
        Get
            Return btnEdit.Visible
        End Get
        Set(ByVal value As Boolean)
            btnEdit.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' Hiển thị nút Xóa hay không
    ''' </summary>
    Public Property DelVisible() As Boolean
        Get
            Return btnDel.Visible
        End Get
        Set(ByVal value As Boolean)
            btnDel.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' Hiển thị nút Khôi phục hay không
    ''' </summary>
    Public Property UndoVisible() As Boolean
        Get
            Return btnUndo.Visible
        End Get
        Set(ByVal value As Boolean)
            btnUndo.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' Hiển thị nút Lưu hay không
    ''' </summary>
    Public Property SaveVisible() As Boolean
        Get
            Return btnSave.Visible
        End Get
        Set(ByVal value As Boolean)
            btnSave.Visible = value
            ' Hiding or showing a right-hand item changes the computed panel width, so it is
            ' recalculated here.
            ResizeWidth()
        End Set
    End Property
    ''' <summary>
    ''' Hiển thị nút In ấn hay không
    ''' </summary>
    Public Property PrintVisible() As Boolean
        Get
            Return btnPrint.Visible
        End Get
        Set(ByVal value As Boolean)
            btnPrint.Visible = value
            ResizeWidth()
        End Set
    End Property
    ''' <summary>
    ''' Hiển thị nút đóng hay không
    ''' </summary>
    Public Property CloseVisible() As Boolean
        Get
            Return btnClose.Visible
        End Get
        Set(ByVal value As Boolean)
            btnClose.Visible = value
            ResizeWidth()
        End Set
    End Property
    ''' <summary>
    ''' Hiển thị nút Navigator Hay không
    ''' </summary>
    Public Property NaviVisible() As Boolean
        Get
            Return naviData.Visible
        End Get
        Set(ByVal value As Boolean)
            naviData.Visible = value
            ResizeWidth()
        End Set
    End Property
#End Region

#Region "Thay đổi Text của nút lệnh"
    ''' <summary>
    ''' Đặt lại Text khác cho nút Thêm
    ''' </summary>
    Public Property AddText() As String
        Get
            Return btnAdd.Text
        End Get
        Set(ByVal value As String)
            btnAdd.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Đặt lại Text khác cho nút Sửa
    ''' </summary>
    Public Property EditText() As String
        Get
            Return btnEdit.Text
        End Get
        Set(ByVal value As String)
            btnEdit.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Đặt lại Text khác cho nút Xóa
    ''' </summary>
    Public Property DelText() As String
        Get
            Return btnDel.Text
        End Get
        Set(ByVal value As String)
            btnDel.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Đặt lại Text khác cho nút Khôi phục
    ''' </summary>
    Public Property UndoText() As String
        Get
            Return btnUndo.Text
        End Get
        Set(ByVal value As String)
            btnUndo.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Đặt lại Text khác cho nút Lưu
    ''' </summary>
    Public Property SaveText() As String
        Get
            Return btnSave.Text
        End Get
        Set(ByVal value As String)
            btnSave.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Đặt lại Text khác cho nút In ấn
    ''' </summary>
    Public Property PrintText() As String
        Get
            Return btnPrint.Text
        End Get
        Set(ByVal value As String)
            btnPrint.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Đặt lại Text khác cho nút == Close
    ''' </summary>
    Public Property CloseText() As String
        Get
            Return btnClose.Text
        End Get
        Set(ByVal value As String)
            btnClose.Text = value
        End Set
    End Property
#End Region

#Region "Thông báo trên ActionBar"
    Public Property IsShowAlert As Boolean = True
    Public WriteOnly Property Msg As String
        Set(ByVal value As String)
            lblMsg.Text = value
            ' An empty text clears the label and shows no alert. MsgSet behaves the same way.
            If lblMsg.Text.Equals("") Then Exit Property
            If IsShowAlert Then JS_ShowAlert(PaForm, lblMsg.Text, "Thông báo . . .")
        End Set
    End Property
    Public WriteOnly Property MsgSet As String
        Set(ByVal value As String)
            lblMsg.Text = value
            If lblMsg.Text.Equals("") Then Exit Property
            If IsShowAlert Then JS_ShowAlert(PaForm, lblMsg.Text, "Thông báo . . .")
        End Set
    End Property
    Public Sub MsgClear()
        lblMsg.Text = ""
    End Sub
#End Region

#Region "Thuộc tính thay đổi Image của các buttom"
    ''' <summary>
    ''' Thay đổi Image cho Buttom Add
    ''' </summary>
    Property AddImage() As Image
        Set(Value As Image)
            btnAdd.Image = Value
        End Set
        Get
            Return btnAdd.Image
        End Get
    End Property
    ''' <summary>
    ''' Thay đổi Image cho Buttom Edit
    ''' </summary>
    Property EditImage() As Image
        Set(Value As Image)
            btnEdit.Image = Value
        End Set
        Get
            Return btnEdit.Image
        End Get
    End Property
    ''' <summary>
    ''' Thay đổi Image cho Buttom Del
    ''' </summary>
    Property DelImage() As Image
        Set(Value As Image)
            btnDel.Image = Value
        End Set
        Get
            Return btnDel.Image
        End Get
    End Property
    ''' <summary>
    ''' Thay đổi Image cho Buttom Undo
    ''' </summary>
    Property UndoImage() As Image
        Set(Value As Image)
            btnUndo.Image = Value
        End Set
        Get
            Return btnUndo.Image
        End Get
    End Property
    ''' <summary>
    ''' Thay đổi Image cho Buttom Save
    ''' </summary>
    Property SaveImage() As Image
        Set(Value As Image)
            btnSave.Image = Value
        End Set
        Get
            Return btnSave.Image
        End Get
    End Property
    ''' <summary>
    ''' Thay đổi Image cho Buttom Print
    ''' </summary>
    Property PrintImage() As Image
        Set(Value As Image)
            btnPrint.Image = Value
        End Set
        Get
            Return btnPrint.Image
        End Get
    End Property
    ''' <summary>
    ''' Thay đổi Image cho Buttom Close
    ''' </summary>
    Property CloseImage() As Image
        Set(Value As Image)
            btnClose.Image = Value
        End Set
        Get
            Return btnClose.Image
        End Get
    End Property
#End Region

#End Region

#Region "Sự kiện của ActionBar"

#Region "Phương thức và Thuộc tính dữ liệu chung"
    Private Sub GetBranchAllow()
        With BranchAllow
            .MenuID = PaForm.MenuAllow.MenuID
            .UserID = JS_Common.JS_LoginID
            ' Rights are reloaded on every check for the record's branch in Info, not the user's
            ' default branch.
            .BranchID = Info.BranchID
            .AllowLoad()
        End With
    End Sub
    Public Sub ActionBarGet()
        Info.DataGet()
    End Sub
#End Region

#Region "Sự kiện gửi và nhận từ Button trên Action Bar"
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        ' This records the navigator position before a new row is started, so a handler can return
        ' to it.
        PositionOld = Position
        RaiseEvent ClickAdd(btnAdd, e)
    End Sub
    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        btnEdit.Tag = ""
        ' ClickEditBef fires before the permission checks, so whatever a handler puts into Info
        ' (BranchID, CreatorID, iClosed, iLocked) is what gets checked.
        RaiseEvent ClickEditBef(btnEdit, e)
        If Me.IsAllow Then
            If DateLocked() Then Exit Sub
            GetBranchAllow()
            If Not BranchAllow.IsEdit Then
                ' VB names ignore case, so assigning msg sets the Msg property. That writes the
                ' label and, when IsShowAlert is True, also shows an alert.
                msg = "Anh/Chị không có Quyền SỬA dữ liệu của Đơn vị: " & Info.BranchID
                btnEdit.Tag = "Deny"
            ElseIf BranchAllow.iSPC > 0 AndAlso Not Info.CreatorID.Equals(JS_Common.JS_LoginID) Then
                msg = "Anh/Chị không có Quyền SỬA dữ liệu của Người nhập: " & Info.CreatorID
                btnEdit.Tag = "Deny"
            ElseIf Info.iClosed > 0 Then
                msg = "Chứng từ nảy đã bị Đóng. Anh/Chị không thể SỬA được"
                btnEdit.Tag = "Deny"
            ElseIf Info.iLocked > 1 Then
                msg = "Chứng từ nảy đã được thừa hưởng. Anh/Chị không thể SỬA được"
                btnEdit.Tag = "Deny"
            End If
        End If

        ' An empty Tag means go ahead. It is cleared at the start of each click and set to "Deny"
        ' by the checks above, or to any text by a ClickEditBef handler, to stop the edit. A
        ' locked period exits before this point without setting Tag.
        If Not btnEdit.Tag.Equals("") Then Exit Sub
        PositionOld = Position
        RaiseEvent ClickEdit(btnEdit, e)
    End Sub
    Private Sub btnDel_Click(sender As Object, e As EventArgs) Handles btnDel.Click
        btnDel.Tag = ""
        RaiseEvent ClickDelBef(btnDel, e)
        If Me.IsAllow Then
            If DateLocked() Then Exit Sub
            GetBranchAllow()
            If Not BranchAllow.IsDel Then
                msg = "Anh/Chị không có Quyền XÓA dữ liệu của Đơn vị: " & Info.BranchID
                btnDel.Tag = "Deny"
            ElseIf BranchAllow.iSPC > 0 AndAlso Not Info.CreatorID.Equals(JS_Common.JS_LoginID) Then
                msg = "Anh/Chị không có Quyền XÓA dữ liệu của Người dùng này: " & Info.CreatorID
                btnDel.Tag = "Deny"
            ElseIf Info.ProcPer > 0 OrElse Info.iLocked > 0 Then
                msg = "Chứng từ này đã được thừa hưởng. Anh/Chị không thể XÓA được."
                btnDel.Tag = "Deny"
            ElseIf Info.iClosed > 0 Then
                msg = "Chứng từ này đã Đóng. Anh/Chị không thể XÓA được."
                btnDel.Tag = "Deny"
            End If
        End If

        ' As with edit, a ClickDelBef handler can cancel by leaving a non-empty Tag.
        If Not btnDel.Tag.Equals("") Then Exit Sub
        ' The user is asked to confirm only after every check passes. Answering No returns without
        ' raising ClickDel or touching PositionOld.
        If JS_MsgBox("Anh/Chị có chắc chắn muốn xóa dữ liệu đang chọn không?", _
                vbYesNo, JS_MsgImage.Question, JS_MsgButton.Both) = Windows.Forms.DialogResult.No Then Exit Sub
        ' The position is saved just before ClickDel, so a handler that removes the row can move
        ' back to a nearby record.
        PositionOld = Position
        RaiseEvent ClickDel(btnDel, e)
    End Sub
    Private Sub btnUndo_Click(sender As Object, e As EventArgs) Handles btnUndo.Click
        ' The error list is cleared before the confirmation, so it is emptied even when the user
        ' answers No.
        Js_Common.JS_ErrorPro.Clear()
        If JS_MsgBox("Anh/Chị có chắc chắn muốn HỦY BỎ dữ liệu đang làm không?", _
                vbYesNo, JS_MsgImage.Question, JS_MsgButton.Both) = Windows.Forms.DialogResult.No Then Exit Sub
        Try
            RaiseEvent ClickUndo(btnUndo, e)
            ' The bound editors read the reverted row again, so text typed into a focused one is dropped: under
            ' Mono a row change reaches them only while an edit is open on the row, and typed text is not in it yet.
            If TypeOf DataSource Is BindingSource Then
                For Each _bind As Binding In CType(DataSource, BindingSource).CurrencyManager.Bindings
                    _bind.ReadValue()
                Next
            End If
            ' Only a form in status 2 or 3 is moved back. It goes to status 1 when the navigator
            ' is on a record (position 0 or more), otherwise to status 0.
            If PaForm.iStatus > 1 Then
                Try
                    If naviData.Position >= 0 Then
                        PaForm.iStatus = 1
                    Else
                        PaForm.iStatus = 0
                    End If
                Catch ex As Exception
                    JS_MsgBox(ex.Message, vbYesNo, JS_MsgImage.Warning, JS_MsgButton.CancelOnly)
                    ' If changing the status fails, the form is closed only while Undo is still
                    ' enabled.
                    If btnUndo.Enabled Then
                        PaForm.Close()
                    End If
                End Try
            End If
        Catch ex As Exception
            btnClose.Enabled = True
            JS_MsgBox(ex.Message, vbYesNo, JS_MsgImage.Warning, JS_MsgButton.CancelOnly)
        End Try
        ' Close is re-enabled whenever Undo is still on or the form is still in an entry status,
        ' so the user can leave a form that Undo did not bring back to browsing.
        If btnUndo.Enabled OrElse PaForm.iStatus > 1 Then
            btnClose.Enabled = True
        End If
    End Sub
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' The button's state is captured before it is disabled for the save, so Finish can put it
        ' back. While it is disabled, the Ctrl+L shortcut cannot start a second save, since
        ' Me_KeyDown checks Enabled.
        Dim _Enabled As Boolean = btnSave.Enabled
        ' Any error from here on, whether in a ClickSaveBef or ClickSave handler, the checks or
        ' DateLocked, jumps to Finish, which shows it and restores the button.
        On Error GoTo Finish    ' Bỏ qua Save
        btnSave.Enabled = False
        btnSave.Tag = ""
#Region "Sự kiện lưu dữ liệu"
        RaiseEvent ClickSaveBef(btnSave, e)
        If Me.IsAllow Then
            If DateLocked() Then GoTo Finish
            GetBranchAllow()
            ' Only status 2 is checked against the branch IsAdd right. In any other status only
            ' the closed-document check applies here.
            If PaForm.iStatus = 2 AndAlso Not BranchAllow.IsAdd Then
                msg = "Anh/Chị không có Quyền THÊM dữ liệu cho Đơn vị: " & Info.BranchID
                btnSave.Tag = "Deny"
                btnSave.Enabled = _Enabled
                GoTo Finish
            ElseIf Info.iClosed > 0 Then
                msg = "Chứng từ này đã Đóng. Anh/Chị không thể Lưu thay đổi được."
                btnSave.Tag = "Deny"
                GoTo Finish
            End If
        End If

        ' A ClickSaveBef handler can cancel the save by setting btnSave.Tag to any non-empty text.
        If Not btnSave.Tag.Equals("") Then GoTo Finish
        RaiseEvent ClickSave(btnSave, e)
#End Region
Finish:
        If Err.Number <> 0 Then JS_MsgBox(Err.Description, vbYesNo, JS_MsgImage.Warning, JS_MsgButton.CancelOnly)
        ' Save is re-enabled only when there is no parent form or the form is still in an entry
        ' status (2 or 3). When the save moves the form back to 0 or 1, the button stays off.
        If PaForm Is Nothing OrElse PaForm.iStatus > 1 Then
            btnSave.Enabled = _Enabled
        End If
    End Sub
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' The button is re-enabled after the handlers with no condition, whatever state
        ' ButtonLocked set during printing.
        btnPrint.Enabled = False
        RaiseEvent ClickPrint(btnPrint, e)
        btnPrint.Enabled = True
    End Sub
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
#Region "Sự kiện xử lý Close Form"
        RaiseEvent ClickClose(btnClose, e)
        ' ClickClose handlers run even when the bar has no JS_Form parent.
        If PaForm Is Nothing Then
            Exit Sub
        Else
            ' CanClose is set before any close. For a form shown modally, assigning DialogResult
            ' already closes it, so Close() is only called for a modeless form.
            PaForm.CanClose = True
            PaForm.DialogResult = Windows.Forms.DialogResult.No
            If PaForm.Modal = False Then
                PaForm.Close()
            Else
                PaForm.CanClose = True
            End If
        End If
#End Region
    End Sub
    Private Sub naviData_PositionChanged(sender As Object, e As EventArgs) Handles naviData.PositionChanged
        RaiseEvent PositionChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Only these four buttons forward their sub-menu clicks. Del, Undo and Close have no sub-menu
    ''' handling.
    ''' </summary>
    Private Sub SubMenuItemClick(sender As Object, e As EventArgs) Handles btnAdd.MenuItemClick, btnEdit.MenuItemClick, btnPrint.MenuItemClick, btnSave.MenuItemClick
        RaiseEvent MenuClick(sender, e)
    End Sub
#End Region

#Region "Sự kiện xử lý dữ liệu hiển thị trên Form"
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
#Region "Sự kiện load"
        ' Runtime setup is skipped when btnAdd reports design mode, so the designer does not go
        ' looking for a parent form.
        If btnAdd.IsDesignMode Then Exit Sub
        MsgClear()
        ResizeWidth()
        Dim Pa As Object = Me.ParentForm
        If Pa Is Nothing Then Exit Sub
        ' Only a JS_Form parent is wired up. With any other parent PaForm stays Nothing, and Close
        ' only raises ClickClose.
        If TypeOf Pa Is JS_Form Then
            PaForm = CType(Pa, JS_Form)
            AddHandler PaForm.StatusChanged, AddressOf FormStatusChanged
            ' Form.KeyDown sees keys typed into child controls only when the form's KeyPreview is
            ' True.
            AddHandler PaForm.KeyDown, AddressOf Me_KeyDown
            AddHandler PaForm.Activated, AddressOf Me_Activated
        End If
#End Region
    End Sub
    Private Sub FormStatusChanged(Sender As Object, e As EventArgs)
        ButtonLocked()
        RaiseEvent StatusChanged(Me, e)
    End Sub
    Private Sub ButtonLocked()
#Region "Kiểm tra trạng thái của nút lệnh"
        If btnAdd.IsDesignMode Then Exit Sub
        MsgClear()
        With PaForm
            ' Status map used here: 0 means no current record; 1 means browsing, with buttons
            ' taken from the menu rights; 2 and 3 are entry states that allow only Undo and Save.
            ' Any other value leaves only Close enabled.
            Select Case .iStatus
                Case 0
                    btnAdd.Enabled = .MenuAllow.IsAdd
                    btnEdit.Enabled = False
                    btnUndo.Enabled = False
                    btnDel.Enabled = False
                    btnSave.Enabled = False
                    btnPrint.Enabled = False
                    btnClose.Enabled = True
                    naviData.Enabled = False
                Case 1
                    btnAdd.Enabled = .MenuAllow.IsAdd
                    btnEdit.Enabled = .MenuAllow.IsEdit
                    btnUndo.Enabled = False
                    btnDel.Enabled = .MenuAllow.IsDel
                    btnSave.Enabled = False
                    btnPrint.Enabled = .MenuAllow.IsPrt
                    btnClose.Enabled = True
                    naviData.Enabled = True
                Case 2, 3
                    btnAdd.Enabled = False
                    btnEdit.Enabled = False
                    btnUndo.Enabled = True
                    btnDel.Enabled = False
                    btnSave.Enabled = True
                    btnPrint.Enabled = False
                    btnClose.Enabled = False
                    naviData.Enabled = False
                Case Else
                    btnAdd.Enabled = False
                    btnEdit.Enabled = False
                    btnUndo.Enabled = False
                    btnDel.Enabled = False
                    btnSave.Enabled = False
                    btnPrint.Enabled = False
                    btnClose.Enabled = True
                    naviData.Enabled = False
            End Select
        End With

        ' Any status below 2, negative values included, locks the form's editors; the entry states
        ' unlock them.
        If PaForm.iStatus < 2 Then
            JS_LockEdit(PaForm, True)
        Else
            JS_LockEdit(PaForm, False)
        End If
#End Region
    End Sub
    ''' <summary>
    ''' Bổ sung thêm nút và SubMenu
    ''' </summary>
    ''' <param name="_Button">Button chọn ADD</param>
    ''' <param name="_Name">SubName</param>
    ''' <param name="_Text">SubText</param>
    ''' <param name="_Tag">SubTag</param>
    ''' <param name="_Image">SubImage</param>
    ''' <remarks></remarks>
    Public Sub MenuItemAdd(_Button As String, _Name As String, _Text As String, _Tag As String, Optional _Image As Image = Nothing)
        ' Select Case follows Option Compare Text, so the button name matches in any case. A name
        ' other than these four is ignored without error.
        Select Case _Button
            Case "btnAdd" : btnAdd.MenuItemAdd(_Name, _Text, _Tag, _Image)
            Case "btnEdit" : btnEdit.MenuItemAdd(_Name, _Text, _Tag, _Image)
            Case "btnPrint" : btnPrint.MenuItemAdd(_Name, _Text, _Tag, _Image)
            Case "btnSave" : btnSave.MenuItemAdd(_Name, _Text, _Tag, _Image)
        End Select
        Me.Refresh()
    End Sub
    ' -------------------------------------------------------------------------
    ' Xử lý phím tắt trên form / control
    ' -------------------------------------------------------------------------
    Private Sub Me_Activated(sender As Object, e As EventArgs)
        ResizeWidth()
    End Sub
    Private Sub Me_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        ' Ctrl shortcuts call the click handlers directly and first check Enabled, so a disabled
        ' button cannot be triggered by keyboard either. Other Ctrl combinations go to
        ' ControlShortcut; keys without Ctrl are ignored here.
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.T
                    If btnAdd.Enabled Then btnAdd_Click(btnAdd, New EventArgs())
                Case Keys.E
                    If btnEdit.Enabled Then btnEdit_Click(btnEdit, New EventArgs())
                Case Keys.X
                    If btnDel.Enabled Then btnDel_Click(btnDel, New EventArgs())
                Case Keys.K
                    If btnUndo.Enabled Then btnUndo_Click(btnUndo, New EventArgs())
                Case Keys.L
                    If btnSave.Enabled Then btnSave_Click(btnSave, New EventArgs())
                Case Keys.I
                    If btnPrint.Enabled Then btnPrint_Click(btnPrint, New EventArgs())
                Case Else
                    RaiseEvent ControlShortcut(sender, e)
            End Select
        End If
    End Sub
#End Region

#Region "Tính giá trị, dữ liệu của ActioBar"
    ''' <summary>
    ''' True when the procedure's first row has IsLocked set. The message then shows the allowed
    ''' period from Date1 to Date2. An empty result counts as not locked.
    ''' </summary>
    Private Function DateLocked() As Boolean
        Dim Result As Boolean = False
        Dim dt As New DataTable
        With Js_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spDateLocked_Get"
            .SqlParaClear()
            .SqlParaAdd("@UserID", JS_Common.JS_LoginID)
            .SqlParaAdd("@BranchID", Info.BranchID)
            .SqlParaAdd("@TransID", PaForm.MenuAllow.MenuID)
            ' The check is run for the record's own date and branch, not today's date.
            .SqlParaAdd("@Date", Info.EntryDate)
            dt = .ReturnDataTable()
        End With
        If dt.Rows.Count > 0 Then
            If CBool(dt.Rows(0).Item("IsLocked")) Then
                msg = String.Format("Khoảng thời gian làm việc: {0} <-> {1}",
                    FormatDateTime(CDate(dt.Rows(0).Item("Date1")), DateFormat.ShortDate),
                    FormatDateTime(CDate(dt.Rows(0).Item("Date2")), DateFormat.ShortDate))
                Result = True
            End If
        End If
        Return Result
    End Function
#End Region

#Region "Xử lý hàm và sự kiện của Navigator + Thuộc tính"
    Private Sub Me_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Height is the button height plus twice the combined top offsets. For example, 22 + (6 +
        ' 2) * 2 = 38, the designer height.
        Me.Height = (btnAdd.Height) + ((btnAdd.Top + FlowLayoutPanelR.Top) * 2)
        naviData.Height = btnAdd.Height
        ResizeWidth()
    End Sub
    ''' <summary>
    ''' The right panel is sized by hand: 20 plus each visible item's width plus 5. With the
    ''' designer sizes that is 20 + 54 + 73 + 62 + 205 = 414. The left panel is docked Fill and
    ''' takes the rest, so the Add, Edit, Del and Undo setters do not call this.
    ''' </summary>
    Public Sub ResizeWidth()
        Dim W As Integer = 20
        If btnSave.Visible Then W += btnSave.Width + 5
        If btnPrint.Visible Then W += btnPrint.Width + 5
        If btnClose.Visible Then W += btnClose.Width + 5
        If naviData.Visible Then W += naviData.Width + 5
        FlowLayoutPanelR.Width = W
    End Sub
#End Region

#End Region

End Class
