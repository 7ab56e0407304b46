Imports System.Reflection
Imports Normevel.Libs

' The login window's own jobs (AD_frmLoginOne): the no-profile alert, Enter in the password box, show/hide password,
' the upper-cased login box and the idle timeout. The refusal at the licence check is in MainWindowTests.
' "Cập nhật bản build mới nhất" is not tested here: it starts Normevel.Live.exe and kills every Normevel.Pro process.
<TestFixture, Apartment(Threading.ApartmentState.STA), NonParallelizable>
Public Class LoginTests
    Private Login As AD_frmLoginOne
    Private SavedSvr As SV.SqlSvr

    <SetUp> Public Sub ShowLogin()
        SavedSvr = JS_Common.Js_Svr
        AppSession.Messages.Clear()
        Login = New AD_frmLoginOne
        Login.Show()
    End Sub

    <TearDown> Public Sub CloseForms()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If TypeOf f Is JS_Form Then CType(f, JS_Form).CanClose = True
            f.Dispose()
        Next
        JS_Common.Js_Svr = SavedSvr
        AppSession.Messages.Clear()
    End Sub

    Private Sub Invoke(name As String, ParamArray args() As Object)
        AppSession.CallPrivate(Login, name, args)
    End Sub

    ' What a control raises when the user acts on it (protected On* members of WinForms).
    Private Shared Sub Raise(c As Control, name As String, e As EventArgs)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    <Test> Public Sub CustomerCodeWithoutProfileGivesTheServerAlert()
        AppSession.Answer()
        Login.txtCustomerID.Text = "NOPE"
        Login.txtLoginID.Text = "ADMIN"
        Invoke("Run")
        Assert.IsFalse(JS_Common.Js_Svr.IsConnected)
        Assert.IsTrue(AppSession.Pump(Function() Toasts().Any(Function(t) t.Contains("Không kết nối được máy chủ")), 5), "the alert toast")
        Assert.IsEmpty(AppSession.Messages, "no expiry message: the check stops before it")
        Assert.AreNotEqual(DialogResult.OK, Login.DialogResult)
    End Sub

    <Test> Public Sub EnterInThePasswordBoxRunsTheLogin()
        Login.txtCustomerID.Text = ""
        Login.txtLoginID.Text = "ADMIN"
        Dim before = JS_Common.Js_Svr
        Raise(Login.txtPass.MaskBox, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.Enter))
        Assert.AreEqual("Dữ liệu này bắt buộc nhập.", JS_Common.JS_ErrorPro.GetError(Login.txtCustomerID), "the empty code's error icon")
        Assert.AreSame(before, JS_Common.Js_Svr, "stops before connecting")
    End Sub

    <Test> Public Sub PasswordButtonShowsAndHidesThePassword()
        Login.txtPass.Text = "abc123"
        Dim box = Login.txtPass.MaskBox, button = Login.txtPass.Properties.Buttons(0)
        Assert.IsTrue(box.UseSystemPasswordChar, "masked at the start")
        Dim icon = button.ImageOptions.Image
        Login.txtPass.PerformButtonClick(button)
        Assert.IsFalse(box.UseSystemPasswordChar, "shown")
        Assert.AreNotSame(icon, button.ImageOptions.Image, "the icon changes")
        Assert.AreEqual("abc123", Login.txtPass.Text)
        Login.txtPass.PerformButtonClick(button)
        Assert.IsTrue(box.UseSystemPasswordChar, "hidden again")
    End Sub

    <Test> Public Sub LoginBoxIsUpperCased()
        Login.txtLoginID.MaskBox.Text = "nv01"
        Raise(Login.txtLoginID.MaskBox, "OnLostFocus", EventArgs.Empty)
        Assert.AreEqual("NV01", Login.txtLoginID.Text)
    End Sub

    <Test> Public Sub IdleForMoreThanFifteenMinutesClosesTheLogin()
        Dim idle = GetType(AD_frmLoginOne).GetProperty("IdleTime", BindingFlags.NonPublic Or BindingFlags.Instance)
        idle.SetValue(Login, Now.AddMinutes(-14))
        Invoke("Timer1_Tick", Login.Timer1, EventArgs.Empty)
        Assert.IsTrue(Login.Visible, "still open after 14 minutes")
        idle.SetValue(Login, Now.AddMinutes(-20))
        Invoke("Timer1_Tick", Login.Timer1, EventArgs.Empty)
        Assert.IsFalse(Login.Visible, "closed after 20 minutes")
        Assert.AreNotEqual(DialogResult.OK, Login.DialogResult, "so the main window exits")
    End Sub

    <Test> Public Sub LockedAccountAlertNamesTheAccountTyped()
        AppSession.SignIn()
        Exec("INSERT INTO AD_tblUserList (UserID, UserName, IsLocked, CreatedDate) VALUES ('TL1', 'Khóa thử', 1, NOW(3))")
        Try
            Login.txtLoginID.Text = "TL1"
            Login.txtPass.Text = "tl1pass"
            Invoke("PressOK")
            Assert.IsTrue(AppSession.Pump(Function() Toasts().Any(Function(t) t.Contains("Tài khoản TL1 đã bị khóa.")), 5), "the alert toast")
            Assert.AreNotEqual(DialogResult.OK, Login.DialogResult)
        Finally
            Exec("DELETE FROM AD_tblUserList WHERE UserID='TL1'")
        End Try
    End Sub

    ' The texts shown by open alert toasts (JS_ShowAlert).
    Private Shared Function Toasts() As IEnumerable(Of String)
        Return Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible AndAlso Not TypeOf f Is JS_Form) _
            .SelectMany(Function(f) f.Controls.OfType(Of Label)).Select(Function(l) l.Text).ToList
    End Function
End Class
