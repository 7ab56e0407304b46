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
        Exec("DELETE FROM AD_tblGridHide WHERE UserID='ADMIN' AND GridID='ADB'")
        Exec("DELETE FROM AD_tblMenuList WHERE MenuID='TM2'")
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
        ' A save that fails on the way says why, and the entry stays open.
        Dim fails As JS_ActionBar.OnClickSaveBef = Sub(sender, args) Throw New InvalidOperationException("Mất kết nối")
        AddHandler f.JS_ActionBar1.ClickSaveBef, fails
        f.JS_ActionBar1.btnSave.PerformClick()
        RemoveHandler f.JS_ActionBar1.ClickSaveBef, fails
        Assert.That(AppSession.Messages, Has.Some.Contain("Mất kết nối"))
        Assert.AreEqual(2, f.iStatus)
        f.JS_ActionBar1.btnUndo.PerformClick()
        Assert.AreEqual(1, f.iStatus)

        Focus(f, "BranchID", "TB1")
        f.JS_ActionBar1.btnDel.PerformClick()
        Assert.That(AppSession.Messages, Has.Some.Contain("muốn xóa"))
        Assert.AreEqual(0, Count("SELECT * FROM AD_tblBranchList WHERE BranchID='TB1'"))

        ' Today's audit log shows the actions.
        Dim l = Screen(Of AD_rptAuditLogs)("ADL")
        Dim acts = Enumerable.Range(0, l.dgvList.RowCount).Where(Function(i) l.dgvList.GetRowCellValue(i, "EntryID") = "TB1") _
                             .Select(Function(i) CStr(l.dgvList.GetRowCellValue(i, "ActionID"))).ToList
        Assert.That(acts, [Is].SupersetOf({"Add", "Edit", "Delete"}))
    End Sub

    ''' <summary>A new branch code keeps its capital A as typed; only accented letters are folded.</summary>
    <Test> Public Sub CodeKeepsItsCapitalA()
        Dim f = Screen(Of AD_frmBranchList)("ADB")
        f.JS_ActionBar1.btnAdd.PerformClick()
        f.txtBranchID.Focus()
        f.txtBranchID.Text = "TBAĐ1"
        f.txtBranchName.Focus()
        f.txtBranchName.Text = "Chi nhánh A" : f.txtBranchAddr.Text = "x"
        f.txtPrintLine1.Text = "x" : f.txtPrintLine2.Text = "x" : f.txtPrintLine3.Text = "x"
        f.JS_ActionBar1.btnSave.PerformClick()
        Assert.AreEqual("TBAd1", Value("SELECT BranchID FROM AD_tblBranchList WHERE BranchID LIKE 'TB%'"))
    End Sub

    ''' <summary>A list sorted by a click on a column header: Edit and Delete act on the branch shown, not on the
    ''' loaded row at the same index.</summary>
    <Test> Public Sub SortedBranchListSavesAndDeletesTheBranchShown()
        Exec("INSERT INTO AD_tblBranchList (BranchID, BranchName, CreatedDate) VALUES ('TBS1', 'Một', NOW(3)), ('TBS2', 'Hai', NOW(3)), ('TBS3', 'Ba', NOW(3))")
        Dim f = Screen(Of AD_frmBranchList)("ADB")
        AppSession.CallPrivate(f, "DataFind", " WHERE (B.BranchID LIKE 'TBS%')")
        CType(f.JS_ActionBar1.DataSource, BindingSource).Sort = "BranchID DESC"
        Focus(f, "BranchID", "TBS3")
        f.JS_ActionBar1.btnEdit.PerformClick()
        f.txtBranchName.Text = "Ba sửa"
        f.txtBranchAddr.Text = "x"
        f.txtPrintLine1.Text = "x" : f.txtPrintLine2.Text = "x" : f.txtPrintLine3.Text = "x"
        f.JS_ActionBar1.btnSave.PerformClick()
        Assert.AreEqual("Một|Hai|Ba sửa", Value("SELECT GROUP_CONCAT(BranchName ORDER BY BranchID SEPARATOR '|') FROM AD_tblBranchList WHERE BranchID LIKE 'TBS%'"))

        Focus(f, "BranchID", "TBS1")
        f.JS_ActionBar1.btnDel.PerformClick()
        Assert.AreEqual("TBS2|TBS3", Value("SELECT GROUP_CONCAT(BranchID ORDER BY BranchID SEPARATOR '|') FROM AD_tblBranchList WHERE BranchID LIKE 'TBS%'"))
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
        a.JS_ActionBar1.btnPrint.PerformClick()
        Assert.IsTrue(AppSession.Pump(Function() Main.MdiChildren.OfType(Of FR_frmPreview).Any, 20), "the rights print shows its report")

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
        Assert.AreEqual("thu@example.com", JS_Common.JS_LoginEmail)
        Dim tree = CType(main2.AD_ucMenu1.navMenuERP.Groups.Cast(Of Object).First(Function(x) x.Name = "AD").ControlContainer.Controls(0), TreeView)
        Assert.AreEqual({"ADB", "AUG"}, tree.Nodes.Cast(Of TreeNode).Select(Function(n) n.Name).OrderBy(Function(n) n).ToArray)
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = "ADU"})
        Assert.That(AppSession.Messages, Has.Some.EqualTo("Anh/Chị không có quyền sử dụng chức năng này."))
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = "AUG"})
        Assert.IsTrue(AppSession.Pump(Function() main2.MdiChildren.OfType(Of AD_frmUserGrp).Any, 5))
    End Sub

    <Test> Public Sub UserFindRenameKeyDeleteAndGuards()
        Exec("INSERT INTO AD_tblUserGrp (UserGrpID, UserGrpName, CreatedDate) VALUES ('TG1', 'Nhóm thử', NOW(3))")
        For Each row In {"'TU1', 'An thử', 7", "'TU2', 'Bình thử', 1"}
            Exec("INSERT INTO AD_tblUserList (UserID, UserName, UserRoles, IsAdmin, BranchID, UserGrpID, EmailAddr, CreatedDate) VALUES (" & row & ", 1, 'CN01', 'TG1', 'a@example.com', NOW(3))")
        Next
        Exec("INSERT INTO AD_tblMenuAllow (UserID, BranchID, MenuID, IsRun, IsAdd, IsEdit, IsDel) VALUES ('TU1', 'CN01', 'ADU', 1, 1, 1, 1), ('TU1', 'CN01', 'AUG', 1, 1, 1, 1), ('TU2', 'CN01', 'ADB', 1, 0, 0, 0)")
        Dim u = Screen(Of AD_frmUserList)("ADU")
        With u.JS_FindBar1.dgvList
            .SetRowCellValue(Enumerable.Range(0, .RowCount).Single(Function(i) .GetRowCellValue(i, "DataField") = "UserName"), "DataValue", "*Bình*")
        End With
        u.JS_FindBar1.btnFind.PerformClick()
        Assert.AreEqual(1, u.dgvList.RowCount, "found by name")
        Assert.AreEqual("TU2", u.dgvList.GetRowCellValue(0, "UserID"))

        Dim refused As String = Nothing
        Dialog(Of AD_frmChangeKey)(Sub() u.btnID.PerformClick(),
            Sub(k)
                k.txtEntryID2.Text = "TU1"
                k.JS_ActionBar1.btnSave.PerformClick()
                refused = JS_Common.JS_ErrorPro.GetError(k.txtEntryID2)
                k.txtEntryID2.Text = "TU3"
                k.JS_ActionBar1.btnSave.PerformClick()
            End Sub)
        Assert.AreEqual("Mã này đã tồn tại. Anh/Chị vui lòng kiểm tra lại", refused)
        Assert.AreEqual("TU3", u.txtUserID.Text)
        Assert.AreEqual("Bình thử", Value("SELECT UserName FROM AD_tblUserList WHERE UserID='TU3'"), "the code is renamed")
        Assert.AreEqual(1, Count("SELECT * FROM AD_tblMenuAllow WHERE UserID='TU3' AND MenuID='ADB'"), "its rights go with it")

        u.JS_ActionBar1.btnDel.PerformClick()
        Assert.AreEqual(0, Count("SELECT * FROM AD_tblUserList WHERE UserID='TU3'"))
        Assert.AreEqual(0, Count("SELECT * FROM AD_tblMenuAllow WHERE UserID='TU3'"))
        Assert.AreEqual(0, u.dgvList.RowCount)

        ' Signed in as TU1 (role 7): its own account is not deleted, nor a group that TU1 belongs to.
        CloseForms()
        Main = AppSession.OpenMain("TU1")
        u = Screen(Of AD_frmUserList)("ADU")
        Focus(u, "UserID", "TU1")
        u.JS_ActionBar1.btnDel.PerformClick()
        Assert.AreEqual(1, Count("SELECT * FROM AD_tblUserList WHERE UserID='TU1'"), "own account kept")
        Dim g = Screen(Of AD_frmUserGrp)("AUG")
        Focus(g, "UserGrpID", "TG1")
        g.JS_ActionBar1.btnDel.PerformClick()
        Assert.AreEqual(1, Count("SELECT * FROM AD_tblUserGrp WHERE UserGrpID='TG1'"), "a group in use is kept")
        Assert.IsTrue(g.dgvList.RowCount > 0 AndAlso g.txtUserGrpID.Text = "TG1", "the screen keeps its row")
    End Sub

    <Test> Public Sub HiddenColumnIsGoneAfterReload()
        Dim f = Screen(Of AD_frmBranchList)("ADB")
        Assert.IsTrue(f.dgvList.Columns("Tel").Visible)
        Dialog(Of AD_frmGridHide)(Sub() Call New AD_frmGridHide With {.GridID = "ADB"}.ShowDialog(),
            Sub(h)
                Assert.AreEqual("ADMIN", h.cmbUserID.Text)
                h.JS_ActionBar1.btnEdit.PerformClick()
                h.dgvList.SetRowCellValue(Enumerable.Range(0, h.dgvList.RowCount).Single(Function(i) h.dgvList.GetRowCellValue(i, "ColName") = "Tel"), "IsVisible", False)
                h.JS_ActionBar1.btnSave.PerformClick()
                Assert.IsTrue(h.IsSaved)
            End Sub)
        f.Close()
        AppSession.CallPrivate(Main, "btnReload_Click", Main, Nothing)
        f = Screen(Of AD_frmBranchList)("ADB")
        Assert.IsFalse(f.dgvList.Columns("Tel").Visible, "the hidden column is gone")
        Assert.IsTrue(f.dgvList.Columns("Email").Visible)
    End Sub

    <Test> Public Sub NextDocumentNumberPerBranchAndPeriod()
        Exec("INSERT INTO AD_tblBranchList (BranchID, BranchName, CodeID, CreatedDate) VALUES ('TB1', 'Thử 1', 'Q1', NOW(3)), ('TB2', 'Thử 2', 'Q2', NOW(3))")
        Exec("INSERT INTO AD_tblEntry (MRowID, TransID, BranchID, EntryID, EntryDate, CreatorID, CreatedDate) VALUES " &
             "('TEST-1', 'CR', 'TB1', 'PTQ126120001', '2026-12-15', 'ADMIN', NOW(3)), ('TEST-2', 'CR', 'TB1', 'PTQ126120002', '2026-12-15', 'ADMIN', NOW(3))")
        Dim nextID = Function(branch As String, day As Date) New AD_clsTransAuto With {.TransID = "CR", .BranchID = branch, .EntryDate = day}.GetNextID()
        Assert.AreEqual("PTQ126120003", nextID("TB1", #12/15/2026#))
        Assert.AreEqual("PTQ226120001", nextID("TB2", #12/15/2026#), "each branch counts on its own")
        Assert.AreEqual("PTQ127010001", nextID("TB1", #1/3/2027#), "each period counts on its own")
        Assert.AreEqual("ZZ26120001", New AD_clsTransAuto With {.TransID = "ZZ", .BranchID = "TB1", .EntryDate = #12/15/2026#}.GetNextID(), "no pattern: code and yyMM")
    End Sub

    <Test> Public Sub EditorChangesShowOnTheirScreens()
        Dim b = Screen(Of AD_frmBranchList)("ADB")
        Try
            Dialog(Of AD_frmGridEditor)(Sub() Call New AD_frmGridEditor With {.GridID = "ADB", .GridView = b.dgvList}.ShowDialog(),
                Sub(f) EditRow(f.JS_ActionBar1, "ColName", "BranchName", Sub() f.txtColCaption.Text = "Tên thử"))
            Dialog(Of AD_frmComboEditor)(Sub() Call New AD_frmComboEditor With {.ComboID = "BranchID"}.ShowDialog(),
                Sub(f) EditRow(f.JS_ActionBar1, "ColField", "BranchName", Sub() f.txtColCaption.Text = "Tên thử"))
            Dialog(Of AD_frmFindBarEditor)(Sub() Call New AD_frmFindBarEditor With {.FindID = "ADU"}.ShowDialog(),
                Sub(f) EditRow(f.JS_ActionBar1, "DataField", "UserName", Sub() f.txtDataCaption.Text = "Tên thử"))
            Dialog(Of AD_frmDefaultValue)(Sub() Call New AD_frmDefaultValue With {.TransID = "CR"}.ShowDialog(),
                Sub(f)
                    f.JS_ActionBar1.btnEdit.PerformClick()
                    f.dgvList.SetRowCellValue(Enumerable.Range(0, f.dgvList.RowCount).Single(Function(i) f.dgvList.GetRowCellValue(i, "ColumnID") = "ObjectID"), "DefaultValue", "KH-THU")
                    f.JS_ActionBar1.btnSave.PerformClick()
                End Sub)
            Main.btnMenu1.PerformClick()
            AppSession.Pump(Function() Main.MdiChildren.OfType(Of AD_frmMenuEditor).Any, 5)
            Dim m = Main.MdiChildren.OfType(Of AD_frmMenuEditor).Single
            EditRow(m.JS_ActionBar1, "MenuID", "ADL", Sub() m.txtMenuName.Text = "Nhật ký thử")
            For Each name In {"Menu thử", "Trùng"}
                m.JS_ActionBar1.btnAdd.PerformClick()
                m.txtMenuID.Text = "TM1" : m.txtMenuName.Text = name : m.txtParentID.Text = "TM1"
                m.JS_ActionBar1.btnSave.PerformClick()
            Next
            Assert.AreEqual("Mã Menu bị trùng.", JS_Common.JS_ErrorPro.GetError(m.txtMenuID))
            Assert.AreEqual("Menu thử", Value("SELECT MenuName FROM AD_tblMenuList WHERE MenuID='TM1' AND ModuleID='AD'"))
            m.JS_ActionBar1.btnUndo.PerformClick()

            Dim entry As New DataTable
            entry.Columns.Add("ObjectID")
            Dim row = entry.Rows.Add("")
            JS_Common.JS_Defaults.ListSet(row, "CR", "List")
            Assert.AreEqual("KH-THU", row("ObjectID"), "a new entry takes the default value")
            AppSession.CallPrivate(Main, "btnMenu2_Click", Main, Nothing)
            Dim tree = CType(Main.AD_ucMenu1.navMenuERP.Groups.Cast(Of Object).First(Function(x) x.Name = "AD").ControlContainer.Controls(0), TreeView)
            Assert.AreEqual("Nhật ký thử", tree.Nodes.Find("ADL", True).First.Text)
            Assert.IsNotEmpty(tree.Nodes.Find("TM1", True), "the added menu is in the tree")
            CloseForms()
            Main = AppSession.OpenMain()
            b = Screen(Of AD_frmBranchList)("ADB")
            Assert.AreEqual("Tên thử", b.dgvList.Columns("BranchName").Caption, "grid column caption")
            Dim u = Screen(Of AD_frmUserList)("ADU")
            Assert.AreEqual("Tên thử", u.cmbBranchID.Properties.Columns("BranchName").Caption, "combo column caption")
            With u.JS_FindBar1.dgvList
                Assert.AreEqual("Tên thử", .GetRowCellValue(Enumerable.Range(0, .RowCount).Single(Function(i) .GetRowCellValue(i, "DataField") = "UserName"), "DataCaption"), "find bar caption")
            End With
        Finally
            Exec("UPDATE AD_tblGridDetail SET ColCaption='Tên đơn vị' WHERE GridID='ADB' AND ColName='BranchName'")
            Exec("UPDATE AD_tblCombo SET ColCaption='Tên đơn vị' WHERE ComboID='BranchID' AND ColField='BranchName'")
            Exec("UPDATE AD_tblFindBar SET DataCaption='Họ tên' WHERE FindID='ADU' AND DataField='UserName'")
            Exec("UPDATE AD_tblMenuList SET MenuName='Nhật ký sử dụng' WHERE MenuID='ADL'")
            Exec("DELETE FROM AD_tblDefaultValue WHERE UserID='ADMIN' AND MRowID='CR01'")
            Exec("DELETE FROM AD_tblMenuList WHERE MenuID='TM1'")
        End Try
    End Sub

    ''' <summary>The menu editor: Undo after Add goes back to browsing, and Delete of the list's last row reloads it.</summary>
    <Test> Public Sub MenuEditorUndoAfterAddAndDeleteOfTheLastRow()
        Exec("INSERT INTO AD_tblMenuList (MenuID, MenuName, ModuleID, ParentID, iRow) VALUES ('TM2', 'Menu thử', 'AD', 'TM2', 9999)")
        Main.btnMenu1.PerformClick()
        AppSession.Pump(Function() Main.MdiChildren.OfType(Of AD_frmMenuEditor).Any, 5)
        Dim m = Main.MdiChildren.OfType(Of AD_frmMenuEditor).Single
        Dim bind = CType(m.JS_ActionBar1.DataSource, BindingSource)
        m.JS_ActionBar1.btnAdd.PerformClick()
        m.JS_ActionBar1.btnUndo.PerformClick()
        Assert.AreEqual(1, m.iStatus, "the add is undone")
        bind.Position = bind.Count - 1
        Assert.AreEqual("TM2", m.txtMenuID.Text)
        m.JS_ActionBar1.btnDel.PerformClick()
        Assert.AreEqual(0, Count("SELECT * FROM AD_tblMenuList WHERE MenuID='TM2'"))
        Assert.AreEqual(bind.Count - 1, bind.Position, "the list shows its new last row")
    End Sub

    <Test> Public Sub SetupLinesPickersRefreshAndMerge()
        Exec("INSERT INTO AD_tblUserGrp (UserGrpID, UserGrpName, CreatedDate) VALUES ('TG1', 'Nhóm thử', NOW(3))")
        Exec("INSERT INTO AD_tblUserList (UserID, UserName, BranchID, UserGrpID, CreatedDate) VALUES ('TU1', 'An thử', 'CN01', 'TG1', NOW(3)), ('TU2', 'Bình thử', 'CN01', 'TG1', NOW(3))")
        Exec("INSERT INTO CL_tblStoreList (StoreID, StoreName, BranchID, KindID, CreatedDate) VALUES ('TS2TC', 'Kho thử', 'CN01', '2TC', NOW(3))")
        Try
            ' ADS: the branch parameters are saved.
            Dialog(Of AD_frmSetup)(Sub() JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = "ADS"}),
                Sub(f)
                    f.JS_ActionBar1.btnEdit.PerformClick()
                    f.cmbMStoreID.EditValue = "TS2TC"
                    f.nudReturnDay.Value = 5
                    f.JS_ActionBar1.btnSave.PerformClick()
                End Sub)
            Assert.AreEqual("TS2TC|5", Value("SELECT CONCAT(MStoreID,'|',ReturnDay) FROM AD_tblSetup WHERE BranchID='CN01'"))
        Finally
            Exec("UPDATE AD_tblSetup SET MStoreID='', ReturnDay=3 WHERE BranchID='CN01'")
            Exec("DELETE FROM CL_tblStoreList WHERE StoreID='TS2TC'")
        End Try

        ' Connection lines per user, from the user screen's header button.
        Dim u = Screen(Of AD_frmUserList)("ADU")
        Dialog(Of AD_frmUserLine)(Sub() AppSession.CallPrivate(u, "CustomButtonClick", u.grbList, New DevExpress.XtraBars.Docking2010.BaseButtonEventArgs(u.grbList.CustomHeaderButtons(1))),
            Sub(f)
                f.JS_ActionBar1.btnEdit.PerformClick()
                f.dgvList.SetRowCellValue(Enumerable.Range(0, f.dgvList.RowCount).Single(Function(i) f.dgvList.GetRowCellValue(i, "UserID") = "TU1"), "LineID1", "L2")
                f.JS_ActionBar1.btnSave.PerformClick()
            End Sub)
        Assert.AreEqual("L2", Value("SELECT LineID1 FROM AD_tblUserList WHERE UserID='TU1'"))

        ' F5 on a picker reloads its list.
        Exec("INSERT INTO AD_tblUserGrp (UserGrpID, UserGrpName, CreatedDate) VALUES ('TG2', 'Nhóm mới', NOW(3))")
        Dim groups = Function() CType(u.cmbUserGrpID.DataSource, DataTable).Select("UserGrpID='TG2'").Length
        Assert.AreEqual(0, groups())
        AppSession.CallPrivate(u.cmbUserGrpID, "OnKeyDown", New KeyEventArgs(Keys.F5))
        Assert.AreEqual(1, groups(), "F5 brings the new group")

        ' A group merged into another: its users go with it, the old code is gone.
        Exec("UPDATE AD_tblUserList SET UserGrpID='TG2' WHERE UserID='TU2'")
        Dim g = Screen(Of AD_frmUserGrp)("AUG")
        Focus(g, "UserGrpID", "TG2")
        Dialog(Of AD_frmChangeKey)(Sub() g.btnID.PerformClick(),
            Sub(k)
                k.txtEntryID2.Text = "TG1"
                k.chkIsDel.Checked = True
                k.JS_ActionBar1.btnSave.PerformClick()
            End Sub)
        Assert.AreEqual(0, Count("SELECT * FROM AD_tblUserGrp WHERE UserGrpID='TG2'"))
        Assert.AreEqual("TG1", Value("SELECT UserGrpID FROM AD_tblUserList WHERE UserID='TU2'"))

        ' Codes picked from a list: several ticked, or the focused one.
        Dim picked As DataTable = Nothing, one As String = Nothing
        Dim listed As New CZ_clsPrintListed With {.FilterID = "ADU"}
        Dialog(Of AD_frmPrintListed)(Sub() Call New AD_frmPrintListed With {.Listed = listed}.ShowDialog(),
            Sub(f)
                f.JS_FindBar1.btnFind.PerformClick()
                For Each id In {"TU1", "TU2"}
                    f.dgvList.SelectRow(Enumerable.Range(0, f.dgvList.RowCount).Single(Function(i) f.dgvList.GetRowCellValue(i, "PrintID") = id))
                Next
                f.JS_ActionBar1.btnSave.PerformClick()
                Assert.AreEqual(DialogResult.OK, f.DialogResult)
                Assert.AreEqual("", f.MenuAllow.ParaFR.EntryID, "several codes")
            End Sub)
        Assert.AreEqual({"TU1", "TU2"}, listed.ListData.Select("IsSelected=1").Select(Function(r) r("PrintID")).ToArray)
        Dialog(Of AD_frmPrintListed)(Sub() Call New AD_frmPrintListed With {.Listed = New CZ_clsPrintListed With {.FilterID = "ADU"}, .IsMultiSelect = False}.ShowDialog(),
            Sub(f)
                f.JS_FindBar1.btnFind.PerformClick()
                f.dgvList.FocusedRowHandle = Enumerable.Range(0, f.dgvList.RowCount).Single(Function(i) f.dgvList.GetRowCellValue(i, "PrintID") = "TU2")
                f.JS_ActionBar1.btnSave.PerformClick()
                one = f.MenuAllow.ParaFR.EntryID
            End Sub)
        Assert.AreEqual("TU2", one)
    End Sub

    <Test> Public Sub DemoListsTheOracleSource()
        Dim f = Screen(Of AD_frmDemo)("DM")
        f.btnItem.PerformClick()
        Assert.That(CType(f.JS_GridControl1.DataSource, DataTable).Rows.Count, [Is].GreaterThan(0))
    End Sub

    ' ---- helpers -------------------------------------------------------------------------------------------------
    ''' <summary>Moves an editor to the row whose column holds the value, edits it and saves.</summary>
    Private Shared Sub EditRow(bar As JS_ActionBar, col As String, value As String, change As Action)
        Dim bind = CType(bar.DataSource, BindingSource)
        bind.Position = bind.Find(col, value)
        Assert.That(bind.Position, [Is].GreaterThanOrEqualTo(0), value & " is listed")
        bar.btnEdit.PerformClick()
        change()
        bar.btnSave.PerformClick()
    End Sub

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

    Private Shared Function Value(text As String) As Object
        Dim t = Sql(text)
        Return If(t.Rows.Count = 0, Nothing, t.Rows(0)(0))
    End Function

    Private Shared Function Count(text As String) As Integer
        Return Sql(text).Rows.Count
    End Function
End Class
