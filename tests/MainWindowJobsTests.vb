Imports System.IO
Imports DevExpress.XtraBars.Docking
Imports Normevel.Libs

' The main window's own jobs behind the login: working session, go-to box F9, start menu, own password, skin,
' menu pin, reloads, database maintenance and exit. Each test puts back what it changes (database rows, profile file).
<TestFixture, Apartment(Threading.ApartmentState.STA), NonParallelizable>
Public Class MainWindowJobsTests
    Private Shared ReadOnly ProfileFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Normevel.Info.xml")
    Private Profile As Byte()
    Private Skin As String

    <SetUp> Public Sub KeepProfile()
        Profile = File.ReadAllBytes(ProfileFile)
        Skin = DevExpress.LookAndFeel.UserLookAndFeel.Default.SkinName
    End Sub

    <TearDown> Public Sub PutBack()
        CloseForms()
        AppSession.Messages.Clear()
        DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle(Skin)
        File.WriteAllBytes(ProfileFile, Profile)
        If JS_Common.Js_Svr IsNot Nothing Then
            Exec("UPDATE AD_tblUserList SET UserPass=SHA2('admin123', 256), iMenu=1, StartID='' WHERE UserID='ADMIN'")
            Exec("DELETE FROM AD_tblEntry WHERE MRowID='TEST-F9'")
            Exec("UPDATE AD_tblMenuList SET MenuName=@Name WHERE MenuID='ADB'", "@Name", BranchMenu)
        End If
    End Sub

    Private Const BranchMenu As String = "Danh mục Đơn vị"

    <Test> Public Sub SessionRefusesDateOutsidePeriodThenSavesBranch()
        Dim main = AppSession.OpenMain()
        SetProfileBranch("")
        JS_Common.JS_BranchID = ""
        Dim refused As String = Nothing, result As DialogResult
        Dialog(Of AD_frmSession)(Sub() Click(main, "btnSession_ItemClick"),
            Sub(f)
                f.cmbBranchID.EditValue = "CN01"
                f.cldCurrentDate.DateTime = JS_Common.JS_CurrentDate.AddYears(5)
                f.JS_ActionBar1.btnSave.PerformClick()
                refused = JS_Common.JS_ErrorPro.GetError(f.cldCurrentDate)
                Assert.AreEqual(DialogResult.None, f.DialogResult, "a date outside the period keeps the dialog open")
                f.cldCurrentDate.DateTime = JS_Common.JS_CurrentDate
                f.JS_ActionBar1.btnSave.PerformClick()
                result = f.DialogResult
            End Sub)
        Assert.AreEqual("Ngày làm việc phải thuộc Kỳ làm việc.", refused)
        Assert.AreEqual(DialogResult.OK, result)
        Assert.AreEqual("CN01", JS_Common.JS_BranchID)
        Assert.AreEqual("CN01", ProfileBranch(), "the branch is saved to the DEMO profile")
        Assert.AreEqual("Normevel | CN01", main.btnData.Caption, "the status bar shows the database and the branch")
    End Sub

    <Test> Public Sub SessionAppliesTheChosenDateAndPeriod()
        Dim main = AppSession.OpenMain()
        Dim day = JS_Common.JS_CurrentDate.Date.AddMonths(-1)
        Dim period = $"{day:yyyy}/{day:MM}"
        Try
            Dialog(Of AD_frmSession)(Sub() Click(main, "btnSession_ItemClick"),
                Sub(f)
                    f.cmbBranchID.EditValue = "CN01"
                    f.cmbPeriodID.EditValue = period
                    f.cldCurrentDate.DateTime = day
                    f.JS_ActionBar1.btnSave.PerformClick()
                    Assert.AreEqual(DialogResult.OK, f.DialogResult)
                End Sub)
            Assert.AreEqual(day, JS_Common.JS_CurrentDate.Date, "new documents take the chosen working date")
            Assert.AreEqual(period, JS_Common.JS_PeriodID, "and its period")
        Finally
            JS_Menu.JS_SystemLoad()
        End Try
    End Sub

    <Test> Public Sub GoToBoxOpensMenuOrDocument()
        Dim main = AppSession.OpenMain()
        Dialog(Of AD_frmShortcut)(Sub() AppSession.CallPrivate(main, "Me_KeyDown", main, New KeyEventArgs(Keys.F9)),
            Sub(f) Enter(f, "ADB"))
        Assert.IsTrue(main.MdiChildren.OfType(Of AD_frmBranchList).Any, "a menu code opens its screen")

        Exec("INSERT INTO AD_tblEntry (MRowID, TransID, BranchID, EntryID, EntryDate, CreatorID, CreatedDate) " &
             "VALUES ('TEST-F9', 'ADU', 'CN01', 'TESTF9-0001', NOW(3), 'ADMIN', NOW(3))")
        Dim shortcut As DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spShortcut"
            .SqlParaClear()
            .SqlParaAdd("@ShortcutID", "TESTF9-0001")
            shortcut = .ReturnDataTable()
        End With
        Assert.AreEqual("ADU", shortcut.Rows(0)("TransID"))
        Dialog(Of AD_frmShortcut)(Sub() AppSession.CallPrivate(main, "Me_KeyDown", main, New KeyEventArgs(Keys.F9)),
            Sub(f) Enter(f, "TESTF9-0001"))
        Assert.IsTrue(main.MdiChildren.OfType(Of AD_frmUserList).Any, "a document number opens the screen of its TransID")
    End Sub

    <Test> Public Sub StartMenuIsSavedAndOpensAfterLogin()
        Dim main = AppSession.OpenMain()
        Dim name As String = Nothing
        Dialog(Of AD_frmUserStart)(Sub() Click(main, "btnStart_Click"),
            Sub(f)
                f.cmbMenuID.EditValue = "WR"
                name = f.txtMenuName.Text
                f.JS_ActionBar1.btnSave.PerformClick()
            End Sub)
        Assert.AreEqual("Phiếu nhận bảo hành", name)
        Assert.AreEqual("WR", Sql("SELECT StartID FROM AD_tblUserList WHERE UserID='ADMIN'").Rows(0)(0))
        ' The screen opened after login: the branch list here (the WR screen needs the WM module's grid layouts).
        Assert.IsTrue(New AD_clsUserList With {.UserID = "ADMIN"}.StartSave("ADB"))
        CloseForms()
        main = AppSession.OpenMain()
        Assert.IsTrue(AppSession.Pump(Function() main.MdiChildren.OfType(Of AD_frmBranchList).Any, 10), "the start screen opens after login")
    End Sub

    <Test> Public Sub OwnPasswordRulesAndChange()
        Dim main = AppSession.OpenMain()
        Dim errors As New List(Of String), result As DialogResult
        Dialog(Of AD_frmUserPass)(Sub() Click(main, "btnLogin_ItemClick"),
            Sub(f)
                Assert.AreEqual("ADMIN", f.txtUserID.Text)
                errors.Add(TrySave(f, "admin123", "abc12", "abc12", f.txtUserPass1))
                errors.Add(TrySave(f, "admin123", "newpass1", "newpass2", f.txtUserPass2))
                errors.Add(TrySave(f, "wrongold", "newpass1", "newpass1", f.txtUserPass))
                TrySave(f, "admin123", "newpass1", "newpass1", f.txtUserPass)
                result = f.DialogResult
            End Sub)
        Assert.AreEqual({"Mật khẩu tối thiểu 6 ký tự.", "Mật khẩu xác nhận không khớp.", "Mật khẩu cũ không khớp."}, errors)
        Assert.AreEqual(DialogResult.OK, result)
        Assert.IsTrue(New AD_clsUserList With {.UserID = "ADMIN", .UserPass = "newpass1"}.VerifiedPass, "the new password works")
        Assert.IsFalse(New AD_clsUserList With {.UserID = "ADMIN", .UserPass = "admin123"}.VerifiedPass, "the old one no longer does")
    End Sub

    <Test> Public Sub SkinChoiceIsSavedToTheProfile()
        Dim main = AppSession.OpenMain()
        AppSession.Pump(Function() False, 1)
        DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle("Office 2019 Colorful")
        Dim cfg As New AD_clsConfig
        cfg.LastGet()
        Assert.AreEqual("DEMO", cfg.CustomerID)
        Assert.AreEqual("Office 2019 Colorful", cfg.SkinName)
    End Sub

    <Test> Public Sub MenuPinIsSaved()
        Dim main = AppSession.OpenMain()
        Assert.AreEqual(DockVisibility.Visible, main.dockMenu.Visibility)
        main.dockMenu.Visibility = DockVisibility.AutoHide
        Assert.AreEqual(2, CInt(Sql("SELECT iMenu FROM AD_tblUserList WHERE UserID='ADMIN'").Rows(0)(0)))
        CloseForms()
        main = AppSession.OpenMain()
        Assert.AreEqual(DockVisibility.AutoHide, main.dockMenu.Visibility, "the next login keeps the menu auto-hidden")
        main.dockMenu.Visibility = DockVisibility.Visible
        Assert.AreEqual(1, CInt(Sql("SELECT iMenu FROM AD_tblUserList WHERE UserID='ADMIN'").Rows(0)(0)))
    End Sub

    <Test> Public Sub MenuAndParametersReload()
        Dim main = AppSession.OpenMain()
        Exec("UPDATE AD_tblMenuList SET MenuName='Đơn vị (mới)' WHERE MenuID='ADB'")
        Click(main, "btnMenu2_Click")
        Dim tree = CType(main.AD_ucMenu1.navMenuERP.Groups.Cast(Of Object).First(Function(g) g.Name = "AD").ControlContainer.Controls(0), TreeView)
        Assert.AreEqual("Đơn vị (mới)", tree.Nodes.Find("ADB", True).First.Text)

        Exec("UPDATE AD_tblSetup SET ReturnDay=7 WHERE BranchID='CN01'")
        Try
            Click(main, "btnReload_Click")
            Assert.AreEqual(7, JS_Common.ADS.ReturnDay)
            Assert.AreEqual("Đã tải lại thông số.", main.lblMsg.Caption)
        Finally
            Exec("UPDATE AD_tblSetup SET ReturnDay=3 WHERE BranchID='CN01'")
        End Try
    End Sub

    <Test> Public Sub DataMaintenanceRuns()
        Dim main = AppSession.OpenMain()
        Exec("INSERT INTO AD_tblUserOnline (ConnectionID, UserID, Connect_time) VALUES (987654321, 'NV01', NOW(3))")
        Dim result As DialogResult
        Dialog(Of AD_frmDataMaint)(Sub() Click(main, "btnData_ItemClick"),
            Sub(f)
                f.JS_PrintBar1.btnPrint.PerformClick()
                result = f.DialogResult
            End Sub)
        Assert.AreEqual(DialogResult.OK, result)
        Assert.AreEqual("Đã thực hiện bảo trì Data.", main.lblMsg.Caption)
        Assert.AreEqual(0, Sql("SELECT * FROM AD_tblUserOnline WHERE ConnectionID=987654321").Rows.Count, "stale sessions are cleared")
    End Sub

    <Test> Public Sub ExitClosesScreensAndWritesLogout()
        Dim main = AppSession.OpenMain()
        AppSession.Pump(Function() False, 1)
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = "ADB"})
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = "ADU"})
        Dim logouts = Sql("SELECT * FROM AD_tblAuditLogs WHERE ActionID='Logout'").Rows.Count
        main.Close()
        Assert.That(AppSession.Messages, Has.Some.Contain("có muốn thoát"))
        Assert.IsTrue(main.IsDisposed OrElse Not main.Visible, "the main window closes")
        Assert.IsEmpty(Application.OpenForms.OfType(Of AD_frmBranchList))
        Assert.AreEqual(logouts + 1, Sql("SELECT * FROM AD_tblAuditLogs WHERE ActionID='Logout'").Rows.Count)
    End Sub

    ' ---- helpers -------------------------------------------------------------------------------------------------
    Private Shared Sub Click(main As AD_frmMain, handler As String)
        AppSession.CallPrivate(main, handler, main, Nothing)
    End Sub

    Private Shared Sub Enter(f As AD_frmShortcut, code As String)
        f.txtEntryID.Text = code
        AppSession.CallPrivate(f, "txtEntryID_KeyDown", f.txtEntryID, New KeyEventArgs(Keys.Enter))
    End Sub

    Private Shared Function TrySave(f As AD_frmUserPass, old As String, new1 As String, new2 As String, errorAt As Control) As String
        f.txtUserPass.Text = old
        f.txtUserPass1.Text = new1
        f.txtUserPass2.Text = new2
        f.JS_ActionBar1.btnSave.PerformClick()
        Return JS_Common.JS_ErrorPro.GetError(errorAt)
    End Function

    Private Shared Function ProfileBranch() As String
        Dim cfg As New AD_clsConfig
        cfg.ListLoad()
        Return cfg.ListData.Select("CustomerID='DEMO'")(0)("BranchID").ToString
    End Function

    Private Shared Sub SetProfileBranch(branch As String)
        Call New AD_clsConfig With {.CustomerID = "DEMO", .BranchID = branch}.SessionSave()
    End Sub
End Class
