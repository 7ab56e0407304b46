Imports Normevel.Libs

' The report framework: a print opens FR_frmPreview (JS_ReportShow), which takes the user's template for the ReportID,
' runs its SQL and shows the pages; the template manager adds templates and their SQL; the print-list picker keeps
' the codes a report is limited to.
<TestFixture, Apartment(Threading.ApartmentState.STA), NonParallelizable>
Public Class ReportTests
    Private Shared ReadOnly Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance

    <TearDown> Public Sub CloseForms()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If TypeOf f Is JS_Form Then CType(f, JS_Form).CanClose = True
            f.Dispose()
        Next
        JS_Common.JS_MainForm = Nothing
        AppSession.Messages.Clear()
    End Sub

    Private Shared Function Prop(target As Object, name As String) As Object
        Return target.GetType().GetProperty(name, Flags).GetValue(target)
    End Function

    ''' <summary>The text of every object on the pages the preview shows, one line per object.</summary>
    Friend Shared Function PageText(preview As FR_frmPreview) As String
        Dim report = Prop(Prop(preview, "PrintFR"), "ReportFR")
        Dim lines As New List(Of String)
        For Each p In CType(report.GetType().GetField("PreparedPages", Flags).GetValue(report), IEnumerable)
            For Each o In CType(p.GetType().GetField("Objects").GetValue(p), IEnumerable)
                lines.Add(CStr(o.GetType().GetField("Text").GetValue(o)))
            Next
        Next
        Return String.Join(vbLf, lines)
    End Function

    ''' <summary>Prints through JS_ReportShow (or the given action) and returns the preview once it shows a report.</summary>
    Friend Shared Function Preview(main As AD_frmMain, print As Action) As FR_frmPreview
        Dim before = main.MdiChildren.OfType(Of FR_frmPreview).ToList
        print()
        Assert.IsTrue(AppSession.Pump(Function() main.MdiChildren.OfType(Of FR_frmPreview).Any(Function(f) Not before.Contains(f) AndAlso f.Text <> ""), 20), "the preview shows a report")
        Return main.MdiChildren.OfType(Of FR_frmPreview).First(Function(f) Not before.Contains(f))
    End Function

    ''' <summary>Types titles "Chức danh n" and names "Người ký n" (n = 1 to 5) into the preview's signer list, saves them,
    ''' and gives the text of the re-print; the template's signer row is put back after.</summary>
    Friend Shared Function SignedText(pv As FR_frmPreview) As String
        Dim saved As New FR_clsFastReportSign With {.MRowID = CType(Prop(Prop(pv, "PrintFR"), "InfoFR"), FR_spReportList).ListPosition()("MRowID")}
        saved.DataGet()
        AppSession.Answer(Function(f)
                              Dim sign = TryCast(f, FR_frmReportSign)
                              If sign Is Nothing OrElse Not sign.Visible Then Return False
                              sign.JS_ActionBar1.btnEdit.PerformClick()
                              For n = 1 To 5
                                  sign.Controls.Find("txtTitle" & n, True)(0).Text = "Chức danh " & n
                                  sign.Controls.Find("txtSigner" & n, True)(0).Text = "Người ký " & n
                              Next
                              sign.JS_ActionBar1.btnSave.PerformClick()
                              Return True
                          End Function)
        pv.prcFastReport.ToolBar.Items.Single(Function(i) i.Text = "Danh sách người ký báo cáo.").RaiseClick()
        Dim text = PageText(pv)
        Assert.IsTrue(If(saved.IsCustom, saved.DataSave(), saved.DataDel()))
        Return text
    End Function

    ''' <summary>A plain template: a heading and one line per row of DT1 with its UserID and UserName.</summary>
    Private Shared Function TemplateFile(name As String, title As String) As String
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), name)
        IO.File.WriteAllText(file,
            "<?xml version=""1.0"" encoding=""utf-8""?><Report><Dictionary><MsSqlDataConnection Name=""Connection"">" &
            "<TableDataSource Name=""DT1"" Alias=""DT1""/></MsSqlDataConnection></Dictionary><ReportPage Name=""Page1"">" &
            "<ReportTitleBand Name=""ReportTitle1"" Height=""20""><TextObject Name=""txtReportTitle"" Width=""300"" Height=""20"" Text=""" & title & """/></ReportTitleBand>" &
            "<DataBand Name=""Data1"" Height=""20"" DataSource=""DT1""><TextObject Name=""txtUser"" Width=""300"" Height=""20"" Text=""[DT1.UserID] [DT1.UserName]""/></DataBand>" &
            "</ReportPage></Report>")
        Return file
    End Function

    <Test> Public Sub RightsPrintShowsEachUsersMenusWithTheirCount()
        Dim main = AppSession.OpenMain()
        Dim since = CDate(Scalar("SELECT GETDATE()"))
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = "ADA"})
        Dim rights = main.MdiChildren.OfType(Of AD_frmMenuAllow).Single
        Dim text = PageText(Preview(main, Sub() rights.JS_ActionBar1.btnPrint.PerformClick()))
        Dim count = Function(where As String) CInt(Scalar("SELECT COUNT(*) FROM AD_tblMenuAllow A INNER JOIN AD_tblUserList U ON U.UserID = A.UserID " &
                                                            "INNER JOIN AD_tblMenuList M ON M.MenuID = A.MenuID WHERE A.IsRun = 1" & where))
        StringAssert.Contains("BẢNG PHÂN QUYỀN SỬ DỤNG CHỨC NĂNG", text)
        StringAssert.Contains(CStr(Scalar("SELECT BranchName FROM AD_tblBranchList WHERE BranchID = 'CN01'")), text)
        StringAssert.Contains("Người dùng: NV01 - Nhân viên tiếp nhận", text)
        StringAssert.Contains("Phiếu nhận bảo hành", text)
        StringAssert.Contains("Số chức năng của NV01: " & count(" AND A.UserID = 'NV01'"), text)
        StringAssert.Contains("Số chức năng của ADMIN: " & count(" AND A.UserID = 'ADMIN'"), text)
        StringAssert.Contains("Tổng số quyền: " & count(""), text)
        StringAssert.Contains("Người lập biểu", text)
        Assert.AreEqual(2, CInt(Scalar("SELECT COUNT(DISTINCT ActionID) FROM AD_tblAuditLogs WHERE EntryID = 'ADA' AND ActionID IN ('Print', 'Preview') AND UserID = 'ADMIN' AND CreatedDate >= '" & since.ToString("yyyy-MM-dd HH:mm:ss") & "'")), "the print and the preview are logged")
        Assert.IsEmpty(AppSession.Messages)
    End Sub
    <Test> Public Sub BranchUserGroupAndStoreRightsScreensPrintTheirLists()
        Dim main = AppSession.OpenMain()
        Exec("REPLACE INTO CL_tblStoreList (StoreID, StoreName, BranchID, KindID, CreatedDate) VALUES ('ZRS1', 'Kho in quyền', 'CN01', '1KH', NOW(3))")
        Exec("REPLACE INTO CL_tblUserAllow (MenuID, UserID, EntryID, IsRead, IsWrite) VALUES ('CLS', 'ADMIN', 'ZRS1', 1, 1)")
        Dim rights = "CL_tblUserAllow A INNER JOIN AD_tblUserList U ON U.UserID = A.UserID INNER JOIN CL_tblStoreList S ON S.StoreID = A.EntryID " &
                     "WHERE A.MenuID = 'CLS' AND A.IsRead + A.IsWrite > 0 AND U.IsLocked = 0 AND S.IsLocked = 0"
        For Each s In {({"ADB", "DANH MỤC ĐƠN VỊ", "Trung tâm Bảo hành Normevel", "Tổng số đơn vị", "AD_tblBranchList"}),
                       ({"ADU", "DANH SÁCH TÀI KHOẢN NGƯỜI DÙNG", "Nhân viên tiếp nhận", "Tổng số tài khoản", "AD_tblUserList"}),
                       ({"AUG", "DANH MỤC NHÓM NGƯỜI DÙNG", "Nhân viên", "Tổng số nhóm", "AD_tblUserGrp"}),
                       ({"CLA", "BẢNG CẤP QUYỀN DANH MỤC KHO HÀNG", "Kho in quyền", "Tổng số quyền", rights})}
            JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = s(0)})
            Dim bar = main.ActiveMdiChild.Controls.Find("JS_ActionBar1", True).OfType(Of JS_ActionBar).Single
            Dim text = PageText(Preview(main, Sub() bar.btnPrint.PerformClick()))
            StringAssert.Contains(s(1), text)
            StringAssert.Contains(s(2), text)
            StringAssert.Contains(s(3) & ": " & CStr(Scalar("SELECT COUNT(*) FROM " & s(4))), text)
            StringAssert.Contains("Người lập biểu", text)
        Next
        Assert.IsEmpty(AppSession.Messages)
    End Sub
    <Test> Public Sub AuditLogPrintShowsTheRowsFoundAndExportsToPdf()
        Dim main = AppSession.OpenMain()
        JS_Common.JS_OutputName = "ADMINFR"
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = "ADL"})
        Dim logs = main.MdiChildren.OfType(Of AD_rptAuditLogs).Single
        Dim pv = Preview(main, Sub() logs.JS_PrintBar1.btnPrint.PerformClick())
        Dim text = PageText(pv)
        Dim rows = CInt(Scalar("SELECT COUNT(*) FROM [zADMINFR_AD_tmpAuditLogs]"))
        Assert.That(rows, [Is].GreaterThan(0), "today's log has the ADL run")
        StringAssert.Contains("NHẬT KÝ SỬ DỤNG PHẦN MỀM", text)
        StringAssert.Contains("Tổng số lượt: " & rows, text)
        Assert.AreEqual(rows, System.Text.RegularExpressions.Regex.Matches(text, "(?m)^\d\d/\d\d/\d{4} \d\d:\d\d$").Count, "one line per row")
        StringAssert.Contains("ADL " & CStr(Scalar("SELECT MenuName FROM AD_tblMenuList WHERE MenuID = 'ADL'")), text)
        StringAssert.Contains("Từ ngày " & JS_Common.JS_CurrentDate.ToString("dd/MM/yyyy"), text)

        ' Export to PDF (as the e-mail button does) and the export entry's audit row.
        Dim pdf = CStr(CallByName(Prop(pv, "PrintFR"), "ExpPdf", CallType.Method, ""))
        StringAssert.EndsWith("AD_rptAuditLogs-" & Today.ToString("yyMMdd") & ".pdf", pdf)
        Assert.AreEqual("%PDF", System.Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(pdf), 0, 4))
        AppSession.Answer(Function(f)
                              f.DialogResult = DialogResult.Cancel
                              Return True
                          End Function)
        Dim exported = Function() CInt(Scalar("SELECT COUNT(*) FROM AD_tblAuditLogs WHERE ActionID = 'PdfExported' AND MenuID = 'ADL' AND UserID = 'ADMIN'"))
        Dim before = exported()
        pv.prcFastReport.ToolBar.Items("btnSave").SubItems("PDFExport").RaiseClick()
        Assert.That(exported(), [Is].GreaterThan(before), "the export entry writes its audit row")
    End Sub

    <Test> Public Sub ManagerAddsATemplateWithItsSqlAndThePrintUsesIt()
        Dim main = AppSession.OpenMain()
        Exec("DELETE FROM FR_tblFastReportSQL WHERE MRowID IN (SELECT MRowID FROM FR_tblFastReport WHERE ReportID = 'ZZT')")
        Exec("DELETE FROM FR_tblFastReport WHERE ReportID = 'ZZT'")
        main.btnReport.PerformClick()
        Dim mgr = main.MdiChildren.OfType(Of FR_frmManager).Single
        mgr.JS_ActionBar1.btnAdd.PerformClick()
        mgr.txtReportID.Text = "ZZT"
        mgr.txtReportName.Text = ""
        mgr.txtReportTitle.Text = ""
        mgr.txtFolderName.Text = "ZZT"
        mgr.txtFileName.Text = TemplateFile("ZZT_Users.frx", "DANH SÁCH NGƯỜI DÙNG")
        mgr.JS_ActionBar1.btnSave.PerformClick()
        Assert.IsNotEmpty(JS_Common.JS_ErrorPro.GetError(mgr.txtReportName), "an empty name is refused by the save check")
        Assert.AreEqual(0, CInt(Scalar("SELECT COUNT(*) FROM FR_tblFastReport WHERE ReportID = 'ZZT'")))

        mgr.txtReportName.Text = "Người dùng"
        mgr.txtReportTitle.Text = "DANH SÁCH NGƯỜI DÙNG"
        mgr.JS_ActionBar1.btnSave.PerformClick()
        Assert.AreEqual("ZZT_Users.frx", Scalar("SELECT FileName FROM FR_tblFastReport WHERE ReportID = 'ZZT'"))
        ' Its query, in the SQL editor opened from the manager's SQL grid.
        AppSession.Answer(Function(f)
                              Dim ed = TryCast(f, FR_frmReportSql)
                              If ed Is Nothing OrElse Not ed.Visible Then Return False
                              ed.JS_ActionBar1.btnAdd.PerformClick()
                              ed.txtDataID.Text = "DT1"
                              ed.txtSQLQuery.Text = "SELECT UserID, UserName FROM AD_tblUserList WHERE UserID = '@EntryID'"
                              ed.JS_ActionBar1.btnSave.PerformClick()
                              ed.DialogResult = DialogResult.OK
                              Return True
                          End Function)
        AppSession.CallPrivate(mgr, "dgcSql_DoubleClick", mgr.dgcSql, EventArgs.Empty)
        Assert.AreEqual(1, mgr.dgvSql.RowCount)

        Dim pv = Preview(main, Sub() JS_Menu.JS_ReportShow(New JS_ParaFR With {.ReportID = "ZZT", .EntryID = "NV01"}))
        Dim text = PageText(pv)
        StringAssert.Contains("DANH SÁCH NGƯỜI DÙNG", text)
        StringAssert.Contains("NV01 Nhân viên tiếp nhận", text)
        StringAssert.DoesNotContain("ADMIN", text)
        ' The preview's editor button: a new title saved there keeps the template's file.
        AppSession.Answer(Function(f)
                              Dim ed = TryCast(f, FR_frmReportList)
                              If ed Is Nothing OrElse Not ed.Visible Then Return False
                              ed.JS_ActionBar1.btnEdit.PerformClick()
                              ed.txtReportTitle.Text = "NGƯỜI DÙNG ĐÃ SỬA"
                              ed.JS_ActionBar1.btnSave.PerformClick()
                              ed.DialogResult = DialogResult.OK
                              Return True
                          End Function)
        pv.btnEditor.PerformClick()
        Assert.AreEqual({"NGƯỜI DÙNG ĐÃ SỬA", "ZZT_Users.frx"}, {Scalar("SELECT ReportTitle FROM FR_tblFastReport WHERE ReportID = 'ZZT'"), Scalar("SELECT FileName FROM FR_tblFastReport WHERE ReportID = 'ZZT'")})
    End Sub

    <Test> Public Sub SavedDefaultTemplateComesFirstAndIsPrinted()
        Dim main = AppSession.OpenMain()
        Exec("DELETE FROM FR_tblFastReportUser WHERE ReportID = 'ZZD'")
        Exec("DELETE FROM FR_tblFastReportSign WHERE MRowID IN (SELECT MRowID FROM FR_tblFastReport WHERE ReportID = 'ZZD')")
        Exec("DELETE FROM FR_tblFastReport WHERE ReportID = 'ZZD'")
        Dim info As New FR_spReportList With {.ReportID = "ZZD"}
        info.ListLoad()
        For Each t In {"A", "B"}
            info.ListAdd()("FileName") = "ZZD_" & t & ".frx"
            info.ListPosition()("FolderName") = "ZZD"
            info.ListPosition()("ReportTitle") = "Mẫu " & t
            info.RptSource = JS_Funs.JS_File2Byte(TemplateFile("ZZD_" & t & ".frx", "MẪU " & t))
            info.ListSave(True)
        Next
        Dim pv = Preview(main, Sub() JS_Menu.JS_ReportShow(New JS_ParaFR With {.ReportID = "ZZD"}))
        StringAssert.Contains("MẪU A", PageText(pv))
        ' Picks the second template in the list and saves it as the user's default.
        pv.dgvList.FocusedRowHandle = 1
        CType(Prop(Prop(pv, "PrintFR"), "InfoFR"), FR_spReportList).ListBind.Position = 1
        pv.prcFastReport.ToolBar.Items.Single(Function(i) i.Text = "Lưu làm báo cáo mở mặc định.").RaiseClick()
        Assert.AreEqual("ZZD_B.frx", CType(Prop(Prop(pv, "PrintFR"), "InfoFR"), FR_spReportList).ListData.Rows(0)("FileName"))
        pv = Preview(main, Sub() JS_Menu.JS_ReportShow(New JS_ParaFR With {.ReportID = "ZZD"}))
        StringAssert.Contains("MẪU B", PageText(pv))
        ' Its signers dialog: a title set there replaces the template's heading on the re-print.
        AppSession.Answer(Function(f)
                              Dim sign = TryCast(f, FR_frmReportSign)
                              If sign Is Nothing OrElse Not sign.Visible Then Return False
                              sign.JS_ActionBar1.btnEdit.PerformClick()
                              sign.txtReportTitle.Text = "MẪU B ĐÃ KÝ"
                              sign.JS_ActionBar1.btnSave.PerformClick()
                              Return True
                          End Function)
        pv.prcFastReport.ToolBar.Items.Single(Function(i) i.Text = "Danh sách người ký báo cáo.").RaiseClick()
        StringAssert.Contains("MẪU B ĐÃ KÝ", PageText(pv))
    End Sub

    <Test> Public Sub ReportSqlGetsTheTokensOfThePrint()
        JS_Common.JS_OutputName = "ADMIN1"
        Dim print As New FR_clsReportPrint With {.ParaFR = New JS_ParaFR With {.Date1 = #2026-03-01#, .Date2 = #2026-03-31#,
            .PeriodID1 = "2026/03", .PeriodID2 = "2026/04", .EntryID = "PN001"}}
        Dim sql = CStr(AppSession.CallPrivate(print, "SetSQLText", "SELECT * FROM [z@OutputName_X] WHERE D BETWEEN '@Date1' AND '@date2' " &
                                                                     "AND P BETWEEN '@PeriodID1' AND '@PeriodID2' AND E = '@EntryID'"))
        Assert.AreEqual("SELECT * FROM [zADMIN1_X] WHERE D BETWEEN '" & CStr(#2026-03-01#) & "' AND '" & CStr(#2026-03-31#) & "' " &
                        "AND P BETWEEN '2026/03' AND '2026/04' AND E = 'PN001'", sql)
    End Sub
    <Test> Public Sub PrintListKeepsTheCodesPickedOrTyped()
        AppSession.SystemLoad()
        Dim host As New JS_Form
        Dim pl As New JS_PrintListed
        host.Controls.Add(pl)
        With pl.Listed
            .ListID = "U1" : .FilterID = "ADU" : .MenuID = "ADA"
        End With
        host.Show()
        AppSession.Answer(Function(f)
                              Dim pick = TryCast(f, AD_frmPrintListed)
                              If pick Is Nothing OrElse Not pick.Visible Then Return False
                              pick.JS_FindBar1.btnFind.PerformClick()
                              For Each id In {"ADMIN", "NV01"}
                                  pick.dgvList.SelectRow(Enumerable.Range(0, pick.dgvList.RowCount).Single(Function(i) pick.dgvList.GetRowCellValue(i, "PrintID") = id))
                              Next
                              pick.JS_ActionBar1.btnSave.PerformClick()
                              Return True
                          End Function)
        AppSession.CallPrivate(pl, "txtID_KeyDown", pl.txtID, New KeyEventArgs(Keys.F3))
        Dim listed = Function(code As String) CBool(Scalar("SELECT CZ_fnListed('" & pl.Listed.SessionID & "', 'U1', '" & code & "')"))
        StringAssert.EndsWith(": <Listed>; ", pl.TextSelected)
        Assert.IsTrue(pl.DataSave())
        Assert.AreEqual({True, True, False}, {listed("ADMIN"), listed("NV01"), listed("TU1")}, "the two codes picked")
        ' Opened again and closed without a pick, the picker leaves the picked list in force.
        AppSession.Answer(Function(f)
                              Dim pick = TryCast(f, AD_frmPrintListed)
                              If pick Is Nothing OrElse Not pick.Visible OrElse pick.DialogResult <> DialogResult.None Then Return False
                              pick.JS_ActionBar1.btnClose.PerformClick()
                              Return True
                          End Function)
        AppSession.CallPrivate(pl, "txtID_KeyDown", pl.txtID, New KeyEventArgs(Keys.F3))
        Assert.IsTrue(pl.DataSave())
        Assert.AreEqual({True, True, False}, {listed("ADMIN"), listed("NV01"), listed("TU1")}, "the two codes still picked")
        ' A typed pattern replaces the picked list.
        pl.txtID.Text = "NV*"
        Assert.IsTrue(pl.DataSave())
        Assert.AreEqual("NV%", pl.Text)
        Assert.AreEqual({False, True}, {listed("ADMIN"), listed("NV01")}, "the codes matching NV*")
    End Sub
End Class
