Imports Normevel.Libs

' The actions of the administration screens behind the login, each through the screen's own form as the menu opens
' it: add, edit, save, delete, find, rights and their copy, password reset, key change, the editors, numbering.
' Every test makes its own rows (codes T…) and removes them again.
<TestFixture, Apartment(Threading.ApartmentState.STA), NonParallelizable>
Public Class AdminActionsTests
    Private Main As AD_frmMain

    <SetUp> Public Sub Open()
        Main = AppSession.OpenMain()
        Cleanup()
    End Sub

    <TearDown> Public Sub PutBack()
        CloseForms()
        AppSession.Messages.Clear()
        If JS_Common.Js_Svr IsNot Nothing Then
            AppSession.SignIn()
            Cleanup()
        End If
    End Sub

    Private Shared Sub Cleanup()
        For Each t In {"AD_tblMenuAllow", "AD_tblGridHide", "AD_tblDefaultValue"}
            Exec("DELETE FROM " & t & " WHERE UserID LIKE 'TU%'")
        Next
        Exec("DELETE FROM AD_tblUserList WHERE UserID LIKE 'TU%'")
        Exec("DELETE FROM AD_tblUserOnline WHERE UserID LIKE 'TU%'")
        Exec("DELETE FROM AD_tblUserGrp WHERE UserGrpID LIKE 'TG%'")
        Exec("DELETE FROM AD_tblBranchList WHERE BranchID LIKE 'TB%'")
        Exec("DELETE FROM AD_tblSetup WHERE BranchID LIKE 'TB%'")
        Exec("DELETE FROM AD_tblEntry WHERE MRowID LIKE 'TEST-%'")
    End Sub

    <Test> Public Sub BranchAddEditDuplicateAndDelete()
        Dim f = Screen(Of AD_frmBranchList)("ADB")
        f.JS_ActionBar1.btnAdd.PerformClick()
        f.txtBranchID.Text = "TB1"
        f.txtBranchName.Text = "Chi nhánh thử"
        f.txtBranchAddr.Text = "1 Đường A"
        f.txtCodeID.Text = "T1"
        f.txtPrintLine1.Text = "Dòng 1" : f.txtPrintLine2.Text = "Dòng 2" : f.txtPrintLine3.Text = "Dòng 3"
        f.JS_ActionBar1.btnSave.PerformClick()
        Assert.AreEqual(1, f.iStatus)
        Assert.AreEqual("Chi nhánh thử", Value("SELECT BranchName FROM AD_tblBranchList WHERE BranchID='TB1'"))

        f.JS_ActionBar1.btnEdit.PerformClick()
        Assert.IsFalse(f.txtBranchID.Enabled, "the code is locked while editing")
        f.txtBranchName.Text = "Chi nhánh sửa"
        f.JS_ActionBar1.btnSave.PerformClick()
        Assert.AreEqual("Chi nhánh sửa", Value("SELECT BranchName FROM AD_tblBranchList WHERE BranchID='TB1'"))

        f.JS_ActionBar1.btnAdd.PerformClick()
        f.txtBranchID.Text = "TB1"
        f.txtBranchName.Text = "Trùng"
        f.txtBranchAddr.Text = "x"
        f.txtPrintLine1.Text = "x" : f.txtPrintLine2.Text = "x" : f.txtPrintLine3.Text = "x"
        f.JS_ActionBar1.btnSave.PerformClick()
        Assert.AreEqual("Mã Nhà máy/Đơn vị bị trùng.", JS_Common.JS_ErrorPro.GetError(f.txtBranchID))
        Assert.AreEqual(2, f.iStatus)
        f.JS_ActionBar1.btnUndo.PerformClick()
        Assert.AreEqual(1, f.iStatus)

        Focus(f, "BranchID", "TB1")
        f.JS_ActionBar1.btnDel.PerformClick()
        Assert.That(AppSession.Messages, Has.Some.Contain("muốn xóa"))
        Assert.AreEqual(0, Count("SELECT * FROM AD_tblBranchList WHERE BranchID='TB1'"))
    End Sub

    <Test> Public Sub GroupUsersRightsCopyResetAndSignIn()
        Dim g = Screen(Of AD_frmUserGrp)("AUG")
        For Each code In {"TG1", "TG1"}
            g.JS_ActionBar1.btnAdd.PerformClick()
            g.txtUserGrpID.Text = code
            g.txtUserGrpName.Text = "Nhóm thử"
            g.JS_ActionBar1.btnSave.PerformClick()
        Next
        Assert.AreEqual("Mã nhóm người dùng bị trùng.", JS_Common.JS_ErrorPro.GetError(g.txtUserGrpID))
        Assert.AreEqual(1, Count("SELECT * FROM AD_tblUserGrp WHERE UserGrpID='TG1'"))
        g.JS_ActionBar1.btnUndo.PerformClick()

        Dim u = Screen(Of AD_frmUserList)("ADU")
        u.JS_ActionBar1.btnAdd.PerformClick()
        u.txtUserID.Text = "TU1"
        u.JS_ActionBar1.btnSave.PerformClick()
        Assert.AreEqual("", JS_Common.JS_ErrorPro.GetError(u.txtUserID), "the code is given")
        Assert.IsNotEmpty(JS_Common.JS_ErrorPro.GetError(u.txtUserName), "an empty name is refused")
        Assert.AreEqual(2, u.iStatus)
        FillUser(u, "Người thử một", "tu1pass")
        u.JS_ActionBar1.btnSave.PerformClick()
        Assert.AreEqual(1, u.iStatus)
        For Each code In {"TU2", "TU1"}
            u.JS_ActionBar1.btnAdd.PerformClick()
            u.txtUserID.Text = code
            FillUser(u, "Người thử hai", "")
            u.JS_ActionBar1.btnSave.PerformClick()
        Next
        Assert.AreEqual("Mã tài khoản người dùng bị trùng.", JS_Common.JS_ErrorPro.GetError(u.txtUserID))
        u.JS_ActionBar1.btnUndo.PerformClick()
        Assert.AreEqual("Người thử một|TG1|CN01", Value("SELECT CONCAT(UserName,'|',UserGrpID,'|',BranchID) FROM AD_tblUserList WHERE UserID='TU1'"))
        Assert.IsTrue(New AD_clsUserList With {.UserID = "TU1", .UserPass = "tu1pass"}.VerifiedPass)

        ' Rights: TU1 may run ADB and AUG in CN01; copied to TU2 through the copy dialog.
        Dim adminRights = Count("SELECT * FROM AD_tblMenuAllow WHERE UserID='ADMIN'")
        Dim a = Screen(Of AD_frmMenuAllow)("ADA")
        a.cmbBranchID.EditValue = "CN01"
        a.JS_ActionBar1.btnEdit.PerformClick()
        For Each menu In {"ADB", "AUG"}
            Dim row = Enumerable.Range(0, a.dgvList.RowCount).Single(Function(i) a.dgvList.GetRowCellValue(i, "UserID") = "TU1" AndAlso a.dgvList.GetRowCellValue(i, "MenuID") = menu)
            a.dgvList.SetRowCellValue(row, "IsEdit", True)
        Next
        a.JS_ActionBar1.btnSave.PerformClick()
        Assert.AreEqual("ADB,AUG", Value("SELECT GROUP_CONCAT(MenuID ORDER BY MenuID) FROM AD_tblMenuAllow WHERE UserID='TU1' AND IsRun=1 AND IsEdit=1 AND BranchID='CN01'"),
                        "a right given forces the run right")
        Dialog(Of AD_frmMenuCopy)(Sub() a.btnCopy.PerformClick(),
            Sub(c)
                c.cmbUserID.EditValue = "TU1"
                c.dgvModule.SelectRow(Enumerable.Range(0, c.dgvModule.RowCount).Single(Function(i) c.dgvModule.GetRowCellValue(i, "ModuleID") = "AD"))
                c.dgvUser.SelectRow(Enumerable.Range(0, c.dgvUser.RowCount).Single(Function(i) c.dgvUser.GetRowCellValue(i, "UserID") = "TU2"))
                c.btnOK.PerformClick()
            End Sub)
        Assert.AreEqual("ADB,AUG", Value("SELECT GROUP_CONCAT(MenuID ORDER BY MenuID) FROM AD_tblMenuAllow WHERE UserID='TU2' AND IsRun=1"))
        Assert.AreEqual(adminRights, Count("SELECT * FROM AD_tblMenuAllow WHERE UserID='ADMIN'"), "only the ticked user gets the copy")

        ' Password reset for TU2, then TU2 signs in and sees only its two menus.
        Focus(u, "UserID", "TU2")
        Dialog(Of AD_frmUserReset)(Sub() u.btnReset.PerformClick(),
            Sub(r)
                r.txtUserPass1.Text = "tu2pass" : r.txtUserPass2.Text = "tu2pass"
                r.JS_ActionBar1.btnSave.PerformClick()
            End Sub)
        Assert.AreEqual(1, Count("SELECT * FROM AD_tblUserList WHERE UserID='TU2' AND UserPass=SHA2('tu2pass', 256)"), "the password is reset")
        CloseForms()
        Dim main2 = SignInWith("TU2", "tu2pass")
        AppSession.Pump(Function() main2.btnLogin.Caption <> "UserName", 10)
        Assert.AreEqual("Người thử hai", main2.btnLogin.Caption, "the status bar names the user")
        Dim tree = CType(main2.AD_ucMenu1.navMenuERP.Groups.Cast(Of Object).First(Function(x) x.Name = "AD").ControlContainer.Controls(0), TreeView)
        Assert.AreEqual({"ADB", "AUG"}, tree.Nodes.Cast(Of TreeNode).Select(Function(n) n.Name).OrderBy(Function(n) n).ToArray)
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = "ADU"})
        Assert.That(AppSession.Messages, Has.Some.EqualTo("Anh/Chị không có quyền sử dụng chức năng này."))
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = "AUG"})
        Assert.IsTrue(AppSession.Pump(Function() main2.MdiChildren.OfType(Of AD_frmUserGrp).Any, 5))
    End Sub

    ' ---- helpers -------------------------------------------------------------------------------------------------
    Private Shared Sub FillUser(u As AD_frmUserList, name As String, pass As String)
        u.txtUserName.Text = name
        u.txtEmailAddr.Text = "thu@example.com"
        u.cmbBranchID.EditValue = "CN01"
        u.cmbUserGrpID.EditValue = "TG1"
        u.txtUserPass1.Text = pass : u.txtUserPass2.Text = pass
    End Sub

    ''' <summary>Signs in as the login does once the licence has passed: the password check, then the main window.</summary>
    Private Function SignInWith(user As String, pass As String) As AD_frmMain
        AppSession.Answer(Function(f)
                              If Not TypeOf f Is AD_frmLoginOne Then Return False
                              AppSession.SignIn(user)
                              Assert.IsTrue(New AD_clsUserList With {.UserID = user, .UserPass = pass}.VerifiedPass, "the password")
                              f.DialogResult = DialogResult.OK
                              Return True
                          End Function)
        Main = New AD_frmMain
        Main.Show()
        AppSession.Pump(Function() Main.AD_ucMenu1.navMenuERP.Groups.Count > 0, 30)
        Return Main
    End Function

    ''' <summary>Opens a screen as the menu does and returns it.</summary>
    Private Function Screen(Of T As Form)(menuID As String) As T
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = menuID})
        AppSession.Pump(Function() Main.MdiChildren.OfType(Of T).Any, 5)
        Return Main.MdiChildren.OfType(Of T).Single
    End Function

    ''' <summary>Moves a screen's list to the row whose column holds the value.</summary>
    Private Shared Sub Focus(f As Form, col As String, value As String)
        Dim list = f.GetType().GetProperty("List", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
        Dim bind = CType(CallByName(list, "ListBind", CallType.Get), BindingSource)
        bind.Position = bind.Find(col, value)
        Assert.That(bind.Position, [Is].GreaterThanOrEqualTo(0), value & " is listed")
    End Sub

    Private Shared Function Sql(text As String) As DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = text
            .SqlParaClear()
            Return .ReturnDataTable()
        End With
    End Function

    Private Shared Function Value(text As String) As Object
        Dim t = Sql(text)
        Return If(t.Rows.Count = 0, Nothing, t.Rows(0)(0))
    End Function

    Private Shared Function Count(text As String) As Integer
        Return Sql(text).Rows.Count
    End Function

    Private Shared Sub Exec(text As String)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = text
            .SqlParaClear()
            Assert.IsTrue(.ExecNonQuery(), text)
        End With
    End Sub
End Class
