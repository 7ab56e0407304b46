Option Compare Text

Public Class AD_frmLoginOne
    Inherits JS_Form

    Private Property IdleTime As Date                  'Thời điểm nhàn rỗi
    Private Property IsSvrConnect As Boolean          'Kiểm tra đăng nhập ok
    Private Property Config As AD_clsConfig = New AD_clsConfig           'Thơng tin config Normevel.Config.ini
    Private Property Online As AD_clsOnline = New AD_clsOnline               'Thông tin Online
    Public Property Login As AD_clsUserList = New AD_clsUserList             'Thông tin Tài khoản đăng nhập
    Public Property DefaultLookAndFeel1 As New DevExpress.LookAndFeel.DefaultLookAndFeel
    Public Property IsPassRequired As Boolean = False      'Bắt buộc đổi mật khẩu
    Public Property IsSynRequired As Boolean = False       'Bắt buộc đồng bộ luôn

    Private Sub Me_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        ' The idle clock only runs while the form is inactive. Activating it stops the timer, and
        ' Deactivate restarts it with a fresh IdleTime.
        FullScreen()
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Đã hết thời gian thao tác -> tiến hành tắt Login
    ''' </summary>
    Private Sub Me_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        Timer1.Enabled = True
        IdleTime = Now
    End Sub

    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim NewFile As System.IO.FileInfo
        NewFile = New System.IO.FileInfo(Application.ExecutablePath)
        lblBuilddate.Text = String.Format("Builddate: {0:d}", NewFile.LastWriteTime)

        If txtCustomerID.Text.Equals("") Then        'Mã khách hàng
            txtCustomerID.Focus()
        ElseIf txtLoginID.Text.Equals("") Then
            txtLoginID.Focus()
        Else
            txtPass.Focus()
        End If

        Js_RoundedPanel1.CornerRadius = 15
    End Sub

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        FullScreen()

        Config.LastGet()
        ConfigShow()

        'Menu điều chỉnh muốn vào thẳng
        btnOK.MenuItemAdd("btnUpd", "Cập nhật bản build mới nhất", "btnUpd", Nothing)
    End Sub

    ''' <summary>
    ''' Kiểm tra sau 15 phút đang idle -> tắt
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' DateDiff with Minute counts minute boundaries crossed, so this needs at least 16. Close
        ' runs without setting DialogResult.
        If DateDiff(DateInterval.Minute, IdleTime, Now) > 15 Then
            Timer1.Enabled = False
            IsLoading = True
            Close()
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Run()
    End Sub

    Private Sub btnOK_MenuItemClick(sender As Object, e As EventArgs) Handles btnOK.MenuItemClick
        Dim TagID = sender.Tag
        If TagID = "btnUpd" Then           'Update
            CallLive()
        End If
    End Sub

    ''' <summary>
    ''' Kết thúc chương trình
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Clearing JS_LoginID tells the caller no one logged in.
        JS_LoginID = Nothing
        DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Nhấn nút Enter thì DangNhap
    ''' </summary>
    Private Sub txtPass_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txtPass.PreviewKeyDown
        If e.KeyCode = Keys.Enter Then
            Run()
        End If
    End Sub

    ''' <summary>
    ''' Hiện và ẩn Password
    ''' </summary>
    Private Sub txtPass_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtPass.ButtonClick
        ShowHidePass(Not txtPass.Properties.UseSystemPasswordChar)
    End Sub

    Private Sub txtPass_Validated(sender As Object, e As EventArgs) Handles txtPass.Validated
        ' Leaving the field with the password visible masks it again.
        If txtPass.Properties.UseSystemPasswordChar Then Exit Sub
        ShowHidePass(True)
    End Sub

    Private Sub txtPass_TextChanged(sender As Object, e As EventArgs) Handles txtPass.TextChanged
        ' Any edit while the password is visible masks it again.
        If txtPass.Properties.UseSystemPasswordChar Then Exit Sub
        ShowHidePass(True)
    End Sub

    ''' <summary>
    ''' Tự động chuyển thành chữ Hoa
    ''' </summary>
    Private Sub txtLoginID_LostFocus(sender As Object, e As EventArgs) Handles txtLoginID.LostFocus
        ' Accounts containing "@" are lower-cased, all others upper-cased.
        If txtLoginID.Text.ToString.Contains("@") Then
            txtLoginID.Text = txtLoginID.Text.ToString.ToLower
        Else
            txtLoginID.Text = txtLoginID.Text.ToString.ToUpper
        End If
    End Sub

    Private Sub picLogo_DoubleClick(sender As Object, e As EventArgs) Handles picLogo.DoubleClick
        Process.Start("www.vendor.example")
    End Sub

    Private Sub lblBuilddate_Click(sender As Object, e As EventArgs) Handles lblBuilddate.Click
        CallLive()
    End Sub

    ''' <summary>
    ''' Cấu hình các thông tin lấy ra từ file Config.ini
    ''' </summary>
    Private Sub ConfigShow()
        txtPass.Properties.UseSystemPasswordChar = False
        With Config
            txtCustomerID.Text = .CustomerID
            txtLoginID.Text = .LoginID
            JS_BranchID = .BranchID
            Select Case .AppCode
                ' Option Compare Text makes these Case matches ignore case.
                Case "JSK", "Welvotro"
                    ' Image.FromFile throws if the file is missing. Case Else clears only the logo
                    ' and leaves the background and right picture as they are.
                    BackgroundImage = System.Drawing.Image.FromFile($"{My.Application.Info.DirectoryPath}\Devops_bg.png")
                    picLogo.Image = System.Drawing.Image.FromFile($"{My.Application.Info.DirectoryPath}\Devops_lg.png")
                    picRight.Image = System.Drawing.Image.FromFile($"{My.Application.Info.DirectoryPath}\Devops_rp.png")

                Case "DEV", "OneDev"
                    BackgroundImage = System.Drawing.Image.FromFile($"{My.Application.Info.DirectoryPath}\Deverp_bg.png")
                    picLogo.Image = System.Drawing.Image.FromFile($"{My.Application.Info.DirectoryPath}\Deverp_lg.png")
                    picRight.Image = System.Drawing.Image.FromFile($"{My.Application.Info.DirectoryPath}\Deverp_rp.png")

                Case Else
                    picLogo.Image = Nothing
            End Select

            If Not .SkinName.Equals("") Then
                ' This declares a new local that hides the DefaultLookAndFeel1 property, so the
                ' property is not changed.
                Using DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel()
                    DefaultLookAndFeel1.EnableBonusSkins = True
                    ' String.Equals compares ordinally, so Option Compare Text does not apply and
                    ' "wxi" will not match.
                    If .SkinName.Equals("WXI") Then
                        'Chuyển sang chế độ UI gọn và đẹp
                        DevExpress.LookAndFeel.UserLookAndFeel.ForceCompactUIMode(True, False)
                        'Chọn giao diện Ribbon Colorful
                        DefaultLookAndFeel1.LookAndFeel.SetSkinStyle(.SkinName, "Office Colorful")

                    Else
                        DefaultLookAndFeel1.LookAndFeel.SetSkinStyle(.SkinName)

                    End If
                End Using
            End If
        End With
        ' Masking ends on, matching the designer's show icon on the password button.
        txtPass.Properties.UseSystemPasswordChar = True
    End Sub

    Private Sub FullScreen()
        picRight.SizeMode = PictureBoxSizeMode.StretchImage         'Mở dần ra khung lớn
        WindowState = FormWindowState.Normal

        ' The form fills the primary screen's working area, not a maximized window, so the taskbar
        ' stays visible.
        Width = Screen.PrimaryScreen.WorkingArea.Width
        Height = Screen.PrimaryScreen.WorkingArea.Height
        Top = 0
        Left = 0
        Refresh()
        Focus()
    End Sub

    Private Sub ShowHidePass(IsHide As Boolean)
        With Me.txtPass.Properties
            .UseSystemPasswordChar = IsHide
            If .UseSystemPasswordChar Then
                .Buttons(0).ImageOptions.Image = My.Resources.show_16x16
            Else
                .Buttons(0).ImageOptions.Image = My.Resources.hide_16x16
            End If
        End With
    End Sub

    ''' <summary>
    ''' Order matters here. IsCustomerID creates Js_Svr, and IsExpired, SaveInfo and IsUpdate all
    ''' read Js_Svr.Svr, so they must follow it. SaveInfo runs before the update check, so the
    ''' entered codes are kept even when the update cancels the login.
    ''' </summary>
    Private Sub Run()
        If Not IsResolution() Then Exit Sub         'Kiểm tra độ phân giải hợp lệ
        If Not BefOK() Then Exit Sub                'Kiểm tra lỗi cơ bản
        If Not IsCustomerID() Then Exit Sub         'Kiểm tra đăng nhập ok
        If IsExpired() Then Exit Sub                'Kiểm tra gần hết hạn
        SaveInfo()                                  'Lưu thông tin ra file Normevel.Config.ini
        If IsUpdate() Then                          'Kiểm tra cập nhật mới
            DialogResult = DialogResult.Cancel
        Else
            PressOK()
        End If
    End Sub

    ''' <summary>
    ''' Kiểm tra độ phân giải hợp lệ
    ''' </summary>
    Private Function IsResolution() As Boolean
        ' Only the width is checked. A height under 768 is accepted.
        If Screen.PrimaryScreen.WorkingArea.Width < 1024 Then
            Dim Msg = $"Hệ thống không hỗ trợ độ phân giải: {Screen.PrimaryScreen.WorkingArea.Width} x {Screen.PrimaryScreen.WorkingArea.Height}. "
            Msg += "Anh/Chị vui lòng chỉnh độ phân giải màn hình cao hơn. Tối thiểu là: 1024 x 768."
            JS_ShowAlert(Nothing, Msg, "Thông báo . . .")
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Kiểm tra đăng nhập ok
    ''' </summary>
    Private Function IsCustomerID() As Boolean

        ' The DLL's last write time is sent as AppDate.
        Dim NewFile As System.IO.FileInfo
        NewFile = New System.IO.FileInfo($"{Application.StartupPath}\DevErp.Jsx.dll")

        Js_Svr = New SV.SqlSvr
        With Js_Svr
            ' Connection errors are suppressed during this check. They are turned back on only
            ' after a successful connection.
            .Svr.IsShowEx = False            'Kiểm tra đăng nhập không hiện ra lỗi. Vì trong này đang hiện form Login Admin
            .Svr.LoginID = txtLoginID.Text
            .Svr.AppDate = NewFile.LastWriteTime
            .CustomerID = txtCustomerID.Text
            IsSvrConnect = .IsConnected
        End With

        ' If JskSvrNo is 0, the message names the AppCode server. Otherwise the data-server
        ' message below is shown.
        If Js_Svr.Svr.JskSvrNo = 0 AndAlso Not IsSvrConnect Then          'Kiểm tra có kết nối tới máy Chủ hay không
            JS_ShowAlert(Nothing, $"Không kết nối được máy chủ {Config.AppCode}." + vbCrLf + "Hoặc liên hệ với người Quản lý hệ thống.", "Thông báo . . .")
            Return False
        End If

        If Not IsSvrConnect Then          'Kiểm tra có kết nối tới máy Chủ dữ liệu
            JS_ShowAlert(Nothing, "Không kết nối được máy chủ dữ liệu." + vbCrLf + "Vui lòng kiểm tra lại Mã dữ liệu" + vbCrLf + "Hoặc liên hệ với người Quản lý hệ thống.", "Thông báo . . .")
            Return False
        End If

        Js_Svr.Svr.IsShowEx = True      'Kiểm tra đăng nhập (Hiện thông báo kết nối Fail)
        Return True
    End Function

    ''' <summary>
    ''' Kiểm tra cập nhật mới
    ''' </summary>
    Private Function IsUpdate() As Boolean
        With Config
            ' Config.CustomerID is set before IsUpdate is read.
            .CustomerID = txtCustomerID.Text

            If .IsUpdate Then
                Dim MsgErrText = "Hệ thống có bản cập nhật mới nhất." + vbCrLf + "Vui lòng cập nhật trước khi sử dụng chương trình," + vbCrLf +
                                            "Anh/Chị sẽ không thể tiếp tục nếu không cập nhật." + vbCrLf +
                                            "Link: " + Js_Svr.Svr.LivePath
                ' Whatever the user answers, the updater is started and the login is refused.
                JS_MsgBox(MsgErrText, MsgBoxStyle.OkCancel, JS_MsgImage.Warning, JS_MsgButton.OKOnly)
                CallLive()
                Return True
            End If
        End With
        Return False
    End Function

    ''' <summary>
    ''' Kiểm tra gần hết hạn
    ''' </summary>
    Private Function IsExpired() As Boolean
        Dim MsgErrText As String
        Dim bExpired As Boolean = False
        ' DateDiff counts calendar days from today to ExpDate, and the first matching Case wins.
        ' Above 10 passes silently, 1 to 10 warns, -9 to 0 warns but still allows login, and -10
        ' or less blocks. For example, an ExpDate 12 days ago gives -12 and login is refused.
        Dim lgDay As Integer = DateDiff(DateInterval.Day, Today, Js_Svr.Svr.ExpDate)

        Select Case lgDay
            Case > 10          'Bình thường
            Case > 0         'Sắp hết hạn
                MsgErrText = "Phần mềm gần hết thời hạn sử dụng."
                MsgErrText += vbCrLf + $"Anh/Chị vui lòng liên hệ {Config.AppCode} để gia hạn sử dụng dịch vụ."
                MsgErrText += vbCrLf
                MsgErrText += vbCrLf + $"Ngày hết thời hạn sử dụng: {Js_Svr.Svr.ExpDate.ToShortDateString}"
                JS_MsgBox(MsgErrText, MsgBoxStyle.YesNo, JS_MsgImage.Warning, JS_MsgButton.OKOnly)
            Case > -10         'Đã hết hạn (trong 10 ngày)
                MsgErrText = "Phần mềm đã hết thời hạn sử dụng."
                MsgErrText += vbCrLf + $"Anh/Chị vui lòng liên hệ {Config.AppCode} để gia hạn sử dụng dịch vụ."
                MsgErrText += vbCrLf
                MsgErrText += vbCrLf + $"Ngày hết thời hạn sử dụng: {Js_Svr.Svr.ExpDate.ToShortDateString}"
                JS_MsgBox(MsgErrText, MsgBoxStyle.YesNo, JS_MsgImage.Warning, JS_MsgButton.OKOnly)
            Case Else                'Nếu quá hạn quá lâu
                MsgErrText = "Phần mềm đã hết thời hạn sử dụng."
                MsgErrText += vbCrLf + $"Anh/Chị vui lòng liên hệ {Config.AppCode} để gia hạn sử dụng dịch vụ."
                MsgErrText += vbCrLf
                MsgErrText += vbCrLf + $"Ngày hết thời hạn sử dụng: {Js_Svr.Svr.ExpDate.ToShortDateString}"
                JS_MsgBox(MsgErrText, MsgBoxStyle.YesNo, JS_MsgImage.Warning, JS_MsgButton.OKOnly)
                bExpired = True
        End Select

        Return bExpired
    End Function

    ''' <summary>
    ''' The kill loop runs only after Normevel.Live.exe has started. If starting it fails, the error
    ''' is shown and nothing is killed. Every process whose name contains "normevel.pro" in any case is killed.
    ''' </summary>
    Private Sub CallLive()
        Dim newprocess As New Process()
        newprocess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        newprocess.StartInfo.FileName = $"{Application.StartupPath}\Normevel.Live.exe"
        Try
            newprocess.Start()
            Try
                Dim processes() As Process = Process.GetProcesses
                For Each p As Process In processes
                    If p.ProcessName.ToLower.Contains("normevel.pro") Then       'Phần mềm
                        p.Kill()
                    End If
                Next
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Kiểm tra lỗi nhập vào, không được để trống, chữ Hoa
    ''' </summary>
    ''' <returns>True/ False</returns>
    Private Function BefOK() As Boolean
        ' Or, not OrElse, so both fields are always validated even when the first one fails.
        Dim IsError As Boolean = JS_ErrorValidate(txtCustomerID, "")        'Kiểm tra Mã dữ liệu 
        IsError = IsError Or JS_ErrorValidate(txtLoginID, "")               'Kiểm tra Mã người dùng

        If IsError Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Đăng nhập chương trình
    ''' </summary>
    Private Sub PressOK()
        Dim tbl As DataRow
        Dim Msg As String = ""
        Dim PassType As Byte
        With Login
            .UserID = txtLoginID.Text
            .UserPass = txtPass.Text
            tbl = .ListGet
        End With
        If tbl Is Nothing Then          'Không có User
            GoTo MsgIDE
        End If

        If tbl("IsLocked") Then         'Bị khóa User
            Msg = $"Tài khoản {Login.UserID} đã bị khóa."
        Else
            ' Any value above 0 means the password is accepted. The value 2 also forces a password
            ' change further down.
            PassType = Login.VerifiedPass          'Kiểm tra mật khẩu
            If PassType > 0 Then GoTo Logged
        End If

' Unknown account, locked account and wrong password all end here. All but the locked case get the
' same generic message.
MsgIDE:
        If Msg.Equals("") Then
            Msg = "Thông tin Tài khoản đăng nhập không đúng."
        End If

        JS_ShowAlert(Nothing, Msg, "Thông báo . . .")

        If Login.UserID.Equals("") Then
            txtLoginID.Focus()
        Else
            txtPass.Focus()
        End If
        Exit Sub

' No alert is shown on this path, only focus is moved.
LoginErr:
        If Login.UserID.Equals("") Then
            txtLoginID.Focus()
        Else
            txtPass.Focus()
        End If
        Exit Sub

Logged:
        ' JS_LoginID is set before the seat and licence checks, and a jump to LoginErr does not
        ' clear it.
        JS_LoginID = Login.UserID.ToUpper                'Thông báo đăng nhập thành công cho JS_LoginID 

        Online.ListLoad()

        ' This is true when the online list has 3 rows or fewer, including none.
        IsSynRequired = Online.ListData.Rows.Count <= 3

        If Not Online.IsLoginCount() Then GoTo LoginErr
        If Not Online.IsLicensed Then GoTo LoginErr

        ' The account gets "1" appended, e.g. "ADMIN" becomes "ADMIN1".
        JS_OutputName = $"{JS_LoginID}1"
        ' DialogResult is set before the weak-password check, so IsPassRequired is already decided
        ' when this handler returns.
        DialogResult = DialogResult.OK

        'Bắt buộc đổi mật khẩu
        If PassType = 2 OrElse {"", "123", "456", "123456", JS_LoginID.ToLower}.Contains(txtPass.Text.ToLower) Then
            IsPassRequired = True
        End If
    End Sub

    Private Sub SaveInfo()
        With Config
            .CustomerID = txtCustomerID.Text
            .LoginID = txtLoginID.Text
            ' The skin saved is the one active on this form.
            .SkinName = LookAndFeel.ActiveSkinName
            .DataName = Js_Svr.Svr.DataName
            .AppTitle = Js_Svr.Svr.AppTitle
            .ListSave()
        End With
    End Sub

End Class
