Imports Normevel.Libs

' Cash and debts behind the login: receipts CR and payments CP on CD_frmCash (numbering, lines, debt picker, close
' and reopen, history, print), and the reports CD11-CD14, CD51-CD53 with the balances their procedures compute.
' Test rows: customers CDT01/CDT02, reasons CDTTHU1 (receipt)/CDTCHI1 (payment), debts on warranty lines CDTW*; every
' test starts by removing the vouchers and debts of those customers.
<TestFixture, Apartment(Threading.ApartmentState.STA), NonParallelizable>
Public Class CashTests
    Private Shared ReadOnly Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance
    Private Shared ReadOnly Today As Date = Date.Today

    <SetUp> Public Sub Catalogs()
        AppSession.SystemLoad()
        Exec("DELETE D FROM CD_tblCashDetail D JOIN AD_tblEntry E ON E.MRowID = D.MRowID WHERE E.ObjectID LIKE 'CDT0%'")
        Exec("DELETE C FROM CD_tblCash C JOIN AD_tblEntry E ON E.MRowID = C.MRowID WHERE E.ObjectID LIKE 'CDT0%'")
        Exec("DELETE FROM AD_tblEntry WHERE ObjectID LIKE 'CDT0%' AND TransID IN ('CR', 'CP')")
        Exec("DELETE FROM CD_tblDebt WHERE ObjectID LIKE 'CDT0%'")
        Exec("REPLACE INTO CL_tblObjectList (ObjectID, ObjectName, Addr, Mobile, IsCustomer, IsLocked, CreatedDate) VALUES " &
             "('CDT01', N'Khách thu chi 1', N'1 Lê Lợi', '0901', 1, 0, NOW(3)), ('CDT02', N'Khách thu chi 2', N'2 Lê Lợi', '0902', 1, 0, NOW(3))")
        Exec("REPLACE INTO CL_tblPRList (PRID, PRName, KindID, IsLocked, CreatedDate) VALUES " &
             "('CDTTHU1', N'Thu phí sửa chữa', 'T', 0, NOW(3)), ('CDTCHI1', N'Chi hoàn tiền', 'C', 0, NOW(3))")
        ' What a warranty document posts: CDT01 owes 300 000 on line CDTW1, the shop owes CDT02 80 000 on CDTW2.
        Exec("CALL CD_spDebt_Post('WR', 'CDTW1', 'CDTM1', 'WR-CDT-1', CURDATE() - INTERVAL 40 DAY, 'CN01', 'CDT01', 'CDTI1', 'SN-CDT-1', 300000, N'Phí sửa')")
        Exec("CALL CD_spDebt_Post('WR', 'CDTW2', 'CDTM2', 'WR-CDT-2', CURDATE(), 'CN01', 'CDT02', 'CDTI1', 'SN-CDT-2', -80000, N'Hoàn tiền')")
    End Sub

    <TearDown> Public Sub CloseForms()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If TypeOf f Is JS_Form Then CType(f, JS_Form).CanClose = True
            f.Dispose()
        Next
        JS_Common.JS_MainForm = Nothing
        AppSession.Messages.Clear()
    End Sub

    <Test> Public Sub ReceiptScreenJobs()
        Dim main = AppSession.OpenMain()
        Dim f = Open(Of CD_frmCash)(main, "CR")
        ' A voucher with no object is refused with the field's error.
        AddVoucher(f, "", "Anh Nam", "Thu tiền sửa", {("CDTTHU1", 100000D)})
        Assert.AreEqual(2, f.iStatus, "the voucher stays in adding")
        Assert.IsNotEmpty(JS_Common.JS_ErrorPro.GetError(f.cmbObjectID))
        f.cmbObjectID.Text = "CDT01"
        Assert.AreEqual("Khách thu chi 1", f.txtObjectName.Text)
        f.JS_ActionBar1.btnSave.PerformClick()
        Assert.AreEqual(1, f.iStatus, "saved")
        Dim first = f.txtEntryID.Text
        StringAssert.IsMatch("^PT01" & Today.ToString("yyMM") & "\d{4}$", first, "numbered by AD_clsTransAuto")

        ' The second receipt takes a line from the open debt of CDT01 through the debt picker.
        AddVoucher(f, "CDT01", "Anh Nam", "Thu nợ bảo hành", {})
        Dim picked As Integer = 0, refusal As String = ""
        AppSession.Answer(Function(d)
                              If Not TypeOf d Is CD_frmDebtBal Then Return False
                              Dim bal = CType(d, CD_frmDebtBal)
                              picked = bal.dgvList.RowCount
                              bal.JS_PrintBar1.btnPrint.PerformClick()
                              refusal = bal.JS_PrintBar1.Msg
                              bal.dgvList.CheckSelection.SelectRow(bal.dgvList.GetDataRow(0), True)
                              bal.JS_PrintBar1.btnPrint.PerformClick()
                              Return True
                          End Function)
        f.btnDebtBal.PerformClick()
        Assert.AreEqual(1, picked, "the picker lists the one open debt of CDT01")
        Assert.AreEqual("Anh/Chị phải chọn ít nhất 1 dòng.", refusal, "choosing nothing is refused")
        Dim lines = Detail(f)
        Assert.AreEqual(1, lines.Rows.Count)
        Assert.AreEqual(300000D, CDec(lines.Rows(0)("Amount")))
        Assert.AreEqual("CDTW1", lines.Rows(0)("WRowID"))
        f.dgvDetail.SetRowCellValue(0, "PRID", "CDTTHU1")
        Assert.AreEqual("Thu phí sửa chữa", lines.Rows(0)("PRName"))
        f.dgvDetail.SetRowCellValue(0, "Amount", 120000D)
        f.JS_ActionBar1.btnSave.PerformClick()
        Assert.AreEqual(1, f.iStatus)
        Assert.AreNotEqual(first, f.txtEntryID.Text)
        Assert.AreEqual("CDTTHU1", Detail(f).Rows(0)("PRID"), "a reason code of 7 characters is saved whole")
        Dim pv = Preview(main, Sub() f.JS_ActionBar1.btnPrint.PerformClick())
        Dim slip = PageText(pv)
        StringAssert.Contains("PHIẾU THU", slip)
        StringAssert.Contains("Số: " & f.txtEntryID.Text, slip)
        StringAssert.Contains("120.000", slip)
        StringAssert.Contains("Một trăm hai mươi ngàn đồng", slip, "the amount in words")
        Dim signed = ReportTests.SignedText(pv).Split(CChar(vbLf))
        For n = 1 To 5
            Assert.That(signed, Has.Member("Chức danh " & n).And.Member("Người ký " & n), "signer " & n)
        Next
        Assert.AreEqual(180000D, CDec(Scalar("SELECT BalAmt FROM (SELECT 1) X JOIN (SELECT * FROM CD_tblDebt) D ON 1=1 JOIN (SELECT WRowID, SUM(Amount) AS BalAmt FROM CD_vwDebtMove GROUP BY WRowID) M ON M.WRowID = D.WRowID WHERE D.WRowID = 'CDTW1'")))

        ' Closed, the voucher can't be edited until it is reopened.
        CloseVoucher(f, True)
        Assert.AreEqual(2, CInt(f.dgvList.GetFocusedDataRow()("iClosed")), "the list shows the voucher closed")
        f.JS_ActionBar1.btnEdit.PerformClick()
        Assert.AreEqual(1, f.iStatus, "a closed voucher is not edited")
        StringAssert.Contains("Đóng", f.JS_ActionBar1.lblMsg.Text)
        f.JS_ActionBar1.btnDel.PerformClick()
        Assert.AreEqual(1, CInt(Scalar("SELECT COUNT(*) FROM AD_tblEntry WHERE EntryID = '" & f.txtEntryID.Text & "'")), "nor deleted")
        CloseVoucher(f, False)
        f.JS_ActionBar1.btnEdit.PerformClick()
        Assert.AreEqual(3, f.iStatus, "reopened, it is edited")
        f.JS_ActionBar1.btnUndo.PerformClick()
        Assert.AreEqual(1, f.iStatus)

        ' History: the add and the close/open of this voucher.
        Header(f, "Task")
        Dim logs = CType(f.JS_EntryLogs1.dgcLogs.DataSource, DataTable)
        Assert.That(logs.AsEnumerable.Select(Function(r) CStr(r("ActionID"))), [Is].SupersetOf({"Add", "Close", "Open"}))

        ' Copy makes a new voucher with the same lines; delete removes it again.
        Dim vouchers = CInt(Scalar("SELECT COUNT(*) FROM AD_tblEntry WHERE ObjectID = 'CDT01' AND TransID = 'CR'"))
        AppSession.CallPrivate(f, "Copy")
        Assert.AreEqual(2, f.iStatus)
        f.JS_ActionBar1.btnSave.PerformClick()
        Assert.AreEqual(vouchers + 1, CInt(Scalar("SELECT COUNT(*) FROM AD_tblEntry WHERE ObjectID = 'CDT01' AND TransID = 'CR'")))
        f.JS_ActionBar1.btnDel.PerformClick()
        Assert.AreEqual(vouchers, CInt(Scalar("SELECT COUNT(*) FROM AD_tblEntry WHERE ObjectID = 'CDT01' AND TransID = 'CR'")))
    End Sub

    <Test> Public Sub StatusPanelPopsUpWholeOverTheVoucherPage()
        Dim f = Open(Of CD_frmCash)(AppSession.OpenMain(), "CR")
        AddVoucher(f, "CDT01", "Anh Nam", "Thu tiền", {("CDTTHU1", 50000D)})
        f.tabControl1.SelectedTabPage = f.pageEntry
        Header(f, "Status")
        Assert.IsTrue(f.flpStatus.Visible, "shown over the voucher page")
        Assert.IsTrue(f.ClientRectangle.Contains(f.RectangleToClient(f.flpStatus.RectangleToScreen(f.flpStatus.ClientRectangle))), "whole inside the form")
    End Sub

    <Test> Public Sub PaymentNumbering()
        Dim main = AppSession.OpenMain()
        Dim f = Open(Of CD_frmCash)(main, "CP")
        Assert.AreEqual("PHIẾU CHI", f.grbList.Text)
        ' A payment of another month is numbered in that month's series.
        Dim lastMonth = If(Today.Month = 1, Today.AddMonths(1), Today.AddMonths(-1))   ' the open periods are this year's
        AddVoucher(f, "CDT02", "Chị Lan", "Hoàn tiền", {("CDTCHI1", 80000D)}, lastMonth)
        Dim first = f.txtEntryID.Text
        StringAssert.StartsWith("PC01" & lastMonth.ToString("yyMM"), first)
        ' A number that is taken meanwhile is replaced by the next free one on save.
        AddVoucher(f, "CDT02", "Chị Lan", "Hoàn tiền", {}, lastMonth)
        f.txtEntryID.Text = first
        AddLine(f, "CDTCHI1", 20000D)
        f.JS_ActionBar1.btnSave.PerformClick()
        Assert.AreEqual(1, f.iStatus)
        Assert.AreEqual(first.Substring(0, 8) & (CInt(first.Substring(8)) + 1).ToString("0000"), f.txtEntryID.Text)
        ' Renumbered (btnAutoID on a saved voucher), it is found under its new number.
        AppSession.Answer(Function(d)
                              If Not TypeOf d Is AD_frmChangeKey Then Return False
                              CType(d, AD_frmChangeKey).txtEntryID2.Text = "PC-CDT-NEW"
                              CType(d, AD_frmChangeKey).JS_ActionBar1.btnSave.PerformClick()
                              Return True
                          End Function)
        Assert.IsTrue(f.btnAutoID.Enabled, "the branch allows renumbering")
        f.btnAutoID.PerformClick()
        Assert.AreEqual("PC-CDT-NEW", f.txtEntryID.Text)
        Dim found As New CD_clsCash With {.TransID = "CP"}
        found.ListLoad(" WHERE (G.EntryID='PC-CDT-NEW')")
        Assert.AreEqual(1, found.ListCount, "the list reads the new number")
        ' A date outside the open periods is refused; Undo drops the unsaved voucher.
        Dim count = f.dgvList.RowCount
        AddVoucher(f, "CDT02", "Chị Lan", "Hoàn tiền", {("CDTCHI1", 10000D)}, Today.AddYears(2))
        Assert.AreEqual(2, f.iStatus)
        StringAssert.StartsWith("Khoảng thời gian làm việc", f.JS_ActionBar1.lblMsg.Text)
        f.JS_ActionBar1.btnUndo.PerformClick()
        Assert.AreEqual({1, count}, {f.iStatus, f.dgvList.RowCount})
    End Sub

    <Test> Public Sub SortedListDeletesTheFocusedVoucher()
        Dim first = SaveVoucher("CR", "CDT01", Today, ("CDTTHU1", 10000D, ""))
        Dim second = SaveVoucher("CR", "CDT02", Today, ("CDTTHU1", 20000D, ""))
        Dim f = Open(Of CD_frmCash)(AppSession.OpenMain(), "CR")
        AppSession.CallPrivate(f, "DataFind", " WHERE (G.TransID='CR' AND G.ObjectID LIKE 'CDT0%')")
        ' Sorted by customer, descending, the grid shows the second voucher above the first.
        f.dgvList.SortInfo.Add(New DevExpress.XtraGrid.Columns.GridColumnSortInfo(f.dgvList.Columns("ObjectID"), DevExpress.Data.ColumnSortOrder.Descending))
        Assert.AreEqual(second, f.dgvList.GetRowCellValue(0, "EntryID"))
        f.dgvList.FocusedRowHandle = 1
        f.JS_ActionBar1.btnDel.PerformClick()
        Dim left = Function(id As String) CInt(Scalar("SELECT COUNT(*) FROM AD_tblEntry WHERE EntryID = '" & id & "'"))
        Assert.AreEqual({0, 1}, {left(first), left(second)}, "the focused voucher is deleted, the other stays")
    End Sub

    <Test> Public Sub ReportScreensShowTheVouchers()
        Dim main = AppSession.OpenMain()
        ' Two receipts and one payment this month for two customers; one receipt line settles part of CDT01's debt.
        SaveVoucher("CR", "CDT01", Today, ("CDTTHU1", 100000D, ""))
        SaveVoucher("CR", "CDT01", Today, ("CDTTHU1", 120000D, "CDTW1"), ("CDTTHU1", 30000D, ""))
        SaveVoucher("CR", "CDT02", Today, ("CDTTHU1", 50000D, ""))
        SaveVoucher("CP", "CDT02", Today, ("CDTCHI1", 80000D, "CDTW2"))
        Dim grids As New Dictionary(Of String, DataTable)
        For Each id In {"CD11", "CD12", "CD13", "CD14", "CD51", "CD52", "CD53"}
            JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = id})
            Dim r = main.MdiChildren.OfType(Of JS_Form).Single(Function(c) c.MenuAllow.MenuID = id)
            Dim period = CType(Field(r, "JS_PeriodDate1"), JS_PeriodDate)
            Assert.AreEqual(New Date(Today.Year, Today.Month, 1), period.Date1.Date, id & " starts on this month")
            If Field(r, "JS_ObjectList") IsNot Nothing Then CType(Field(r, "JS_ObjectList"), JS_PrintListed).Text = "CDT0*"
            AppSession.CallPrivate(r, "Print", CByte(2))
            grids(id) = CType(CType(Field(r, "dgcGrid"), DevExpress.XtraGrid.GridControl).DataSource, DataTable)
        Next
        Dim rows = Function(id As String, where As String) grids(id).Select(where)
        Assert.AreEqual(300000D, Sum(rows("CD13", "ObjectID LIKE 'CDT0*'"), "Amount"))
        Assert.AreEqual("SN-CDT-1", rows("CD13", "Amount = 120000")(0)("Serial"))
        Assert.AreEqual(80000D, Sum(rows("CD14", "ObjectID LIKE 'CDT0*'"), "Amount"))
        Assert.AreEqual(5, rows("CD12", "ObjectID LIKE 'CDT0*'").Length, "the cash book lists every line")
        Dim branch = rows("CD11", "BranchID = 'CN01'")(0)
        Assert.AreEqual(CDec(branch("AmountA")) + CDec(branch("AmountB")) - CDec(branch("AmountC")), CDec(branch("AmountD")))
        Dim debt1 = rows("CD51", "ObjectID = 'CDT01'")(0), debt2 = rows("CD51", "ObjectID = 'CDT02'")(0)
        Assert.AreEqual({300000D, 0D, 120000D, 180000D}, {debt1("DebtA"), debt1("DebtB"), debt1("DebtC"), debt1("DebtD")}.Select(Function(v) CDec(v)))
        Assert.AreEqual({0D, 80000D, 80000D, 0D}, {debt2("DebtA"), debt2("DebtB"), debt2("DebtC"), debt2("DebtD")}.Select(Function(v) CDec(v)))
        Assert.AreEqual(180000D, CDec(rows("CD52", "ObjectID = 'CDT01'").Single()("BalAmt")))
        Assert.IsEmpty(rows("CD52", "ObjectID = 'CDT02'"), "the refund is paid")
        Assert.AreEqual({300000D, 180000D}, rows("CD53", "ObjectID = 'CDT01'").Select(Function(x) CDec(x("Balance"))))
        ' Printed, the debt trial shows the same balances.
        Dim trial = main.MdiChildren.OfType(Of CD_rptDebtTrial).Single
        Dim sheet = PageText(Preview(main, Sub() AppSession.CallPrivate(trial, "Print", CByte(1))))
        StringAssert.Contains("CÂN ĐỐI CÔNG NỢ", sheet)
        StringAssert.Contains("Khách thu chi 1" & vbLf & "300.000" & vbLf & "0" & vbLf & "120.000" & vbLf & "180.000", sheet)
        ' Its pivot reads the work table the procedure wrote.
        Dim pivot = IO.Path.Combine(Environment.CurrentDirectory, "CD_rptDebtTrial.xlsx")
        If IO.File.Exists(pivot) Then IO.File.Delete(pivot)
        AppSession.CallPrivate(trial, "Print", CByte(3))
        Using wb As New ClosedXML.Excel.XLWorkbook(pivot)
            Assert.IsTrue(wb.Worksheet("Data").CellsUsed().Any(Function(c) c.GetString() = "CDT01"))
        End Using
    End Sub

    <Test> Public Sub BalancesCarryFromPeriodToPeriod()
        Dim m0 = New Date(Today.Year, Today.Month, 1), m1 = m0.AddMonths(-1), m2 = m0.AddMonths(-2)
        Exec("CALL CD_spDebt_Post('WR', 'CDTW1', 'CDTM1', 'WR-CDT-1', '" & m2.ToString("yyyy-MM-dd") & "', 'CN01', 'CDT01', 'CDTI1', 'SN-CDT-1', 300000, N'Phí sửa')")
        Dim cashBefore = Report("CD_rptCashTrial", m0, "BranchID = 'CN01'")
        ' Last month: in 200 000 (100 000 of it on the debt), out 50 000; this month: in 30 000 on the debt.
        SaveVoucher("CR", "CDT01", m1.AddDays(3), ("CDTTHU1", 100000D, ""), ("CDTTHU1", 100000D, "CDTW1"))
        SaveVoucher("CP", "CDT01", m1.AddDays(9), ("CDTCHI1", 50000D, ""))
        SaveVoucher("CR", "CDT01", m0, ("CDTTHU1", 30000D, "CDTW1"))
        Dim cash = Report("CD_rptCashTrial", m0, "BranchID = 'CN01'")
        Assert.AreEqual({150000D, 30000D, 0D, 180000D}, {"AmountA", "AmountB", "AmountC", "AmountD"}.Select(Function(c) CDec(cash(c)) - CDec(If(cashBefore?(c), 0D))),
                        "opening = earlier in - out; closing = opening + in - out")
        Dim last = Report("CD_rptDebtTrial", m1, "ObjectID = 'CDT01'"), this = Report("CD_rptDebtTrial", m0, "ObjectID = 'CDT01'")
        Assert.AreEqual({300000D, 0D, 100000D, 200000D}, {"DebtA", "DebtB", "DebtC", "DebtD"}.Select(Function(c) CDec(last(c))))
        Assert.AreEqual({200000D, 0D, 30000D, 170000D}, {"DebtA", "DebtB", "DebtC", "DebtD"}.Select(Function(c) CDec(this(c))), "last month's closing opens this month")
    End Sub

    <Test> Public Sub ScanBoxTakesTheFeeOfAReturn()
        ' A warranty return WT-CDT-9 of CDT01 leaves a 250 000 service fee on its line CDTW9.
        Dim rows = {"WM_tblReceipt WHERE MRowID = 'CDTR9'", "WM_tblWarranty WHERE WRowID = 'CDTW9'", "WM_tblReturn WHERE MRowID = 'CDTTHU19'",
                    "WM_tblReturnItem WHERE MRowID = 'CDTTHU19'", "AD_tblEntry WHERE MRowID = 'CDTTHU19'"}
        For Each r In rows : Exec("DELETE FROM " & r) : Next
        Exec("INSERT INTO WM_tblReceipt (MRowID, EntryID, EntryDate, ObjectID, BranchID, Contact, Mobile, Memo1, CreatedDate) " &
             "VALUES ('CDTR9', 'WR-CDT-9', NOW(3), 'CDT01', 'CN01', N'Chị Hoa', '0909', N'Máy in', NOW(3))")
        Exec("INSERT INTO WM_tblWarranty (WRowID, MRowID, ItemID, SeriNo, CreatedDate) VALUES ('CDTW9', 'CDTR9', 'CDTI1', 'SN-CDT-9', NOW(3))")
        Exec("INSERT INTO WM_tblReturn (MRowID, EntryID, EntryDate, WRMRowID, ObjectID, BranchID, Memo1, CreatedDate) " &
             "VALUES ('CDTTHU19', 'WT-CDT-9', NOW(3), 'CDTR9', 'CDT01', 'CN01', N'Trả máy', NOW(3))")
        Exec("INSERT INTO WM_tblReturnItem (RowID, MRowID, WRowID, ItemID, ItemQty, ServiceAmt) VALUES ('CDTI9', 'CDTTHU19', 'CDTW9', 'CDTI1', 1, 250000)")
        Exec("CALL AD_spEntry_Reg('WT', 'CDTTHU19', 'CN01', 'WT-CDT-9', NOW(3), 'CDT01', 'ADMIN', '', '')")
        Try
            Dim main = AppSession.OpenMain()
            Dim f = Open(Of CD_frmCash)(main, "CR")
            f.JS_ActionBar1.btnAdd.PerformClick()
            f.txtEntryScan.Text = "WT-CDT-9"
            AppSession.CallPrivate(f, "txtEntryScan_KeyDown", f.txtEntryScan, New KeyEventArgs(Keys.Enter))
            Assert.AreEqual({"CDT01", "Chị Hoa", "Trả máy", "WT-CDT-9"}, {f.cmbObjectID.Text, f.txtContact.Text, f.txtMemo1.Text, f.txtMemo2.Text})
            Dim line = Detail(f).Rows.Cast(Of DataRow).Single
            Assert.AreEqual({"CDTW9", "WT-CDT-9"}, {line("WRowID"), line("WRID")})
            Assert.AreEqual(250000D, CDec(line("Amount")))
            f.dgvDetail.SetRowCellValue(0, "PRID", "CDTTHU1")
            f.JS_ActionBar1.btnSave.PerformClick()
            Assert.AreEqual(1, f.iStatus)
            Assert.IsNull(Report("CD_rptDebtList", Today, "Serial = 'SN-CDT-9'"), "the fee is paid")
        Finally
            For Each r In rows : Exec("DELETE FROM " & r) : Next
        End Try
    End Sub

    ' ---- helpers -------------------------------------------------------------------------------------------------
    Private Shared Function Open(Of T As Form)(main As AD_frmMain, menuID As String) As T
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = menuID})
        AppSession.Pump(Function() main.MdiChildren.OfType(Of T).Any, 5)
        Return main.MdiChildren.OfType(Of T).Single
    End Function

    ''' <summary>Add, fills the header and lines as the user types them, then Save.</summary>
    Private Shared Sub AddVoucher(f As CD_frmCash, objectID As String, contact As String, memo As String,
                                  lines As (PRID As String, Amount As Decimal)(), Optional day As Date = Nothing)
        f.JS_ActionBar1.btnAdd.PerformClick()
        If day <> Nothing Then f.cldEntryDate.DateTime = day
        f.cmbObjectID.Text = objectID
        f.txtContact.Text = contact
        f.txtMemo1.Text = memo
        For Each l In lines
            AddLine(f, l.PRID, l.Amount)
        Next
        If lines.Length > 0 Then f.JS_ActionBar1.btnSave.PerformClick()
    End Sub

    ''' <summary>A line typed in the detail grid: the reason (its name follows) and the amount.</summary>
    Private Shared Sub AddLine(f As CD_frmCash, prID As String, amount As Decimal)
        AppSession.CallPrivate(f, "DetailAdd")
        Dim h = f.dgvDetail.RowCount - 1
        f.dgvDetail.FocusedRowHandle = h
        f.dgvDetail.SetRowCellValue(h, "PRID", prID)
        f.dgvDetail.SetRowCellValue(h, "Amount", amount)
    End Sub

    ''' <summary>A voucher saved through the program's own CD_clsCash (lines: reason, amount, warranty line).</summary>
    Private Shared Function SaveVoucher(trans As String, objectID As String, day As Date, ParamArray lines() As (PRID As String, Amount As Decimal, WRowID As String)) As String
        Dim c As New CD_clsCash With {.TransID = trans}
        c.ListLoad(" WHERE (1=0)")
        Dim row = c.ListAdd()
        row("ObjectID") = objectID : row("EntryDate") = day : row("Contact") = "Khách" : row("Memo1") = "Thu chi " & objectID
        row("EntryID") = New AD_clsTransAuto With {.TransID = trans, .EntryDate = day, .BranchID = "CN01", .ObjectID = ""}.GetNextID()
        c.DetailLoad()
        For Each l In lines
            Dim d = c.DetailNew()
            d("PRID") = l.PRID : d("Amount") = l.Amount : d("WRowID") = l.WRowID
        Next
        c.iSave = 2
        c.SessionID = JS_Funs.JS_NewID()
        Assert.IsTrue(c.DetailSave() AndAlso c.ListSave())
        Return CStr(row("EntryID"))
    End Function

    ''' <summary>Prints and returns the preview once it shows a report.</summary>
    Private Shared Function Preview(main As AD_frmMain, print As Action) As FR_frmPreview
        Dim before = main.MdiChildren.OfType(Of FR_frmPreview).ToList
        print()
        Assert.IsTrue(AppSession.Pump(Function() main.MdiChildren.OfType(Of FR_frmPreview).Any(Function(p) Not before.Contains(p) AndAlso p.Text <> ""), 20), "the preview shows a report")
        Return main.MdiChildren.OfType(Of FR_frmPreview).First(Function(p) Not before.Contains(p))
    End Function

    ''' <summary>The text of every object on the prepared pages, one line per object.</summary>
    Private Shared Function PageText(preview As FR_frmPreview) As String
        Dim report = Field(Field(preview, "PrintFR"), "ReportFR")
        Dim lines As New List(Of String)
        For Each p In CType(Field(report, "PreparedPages"), IEnumerable)
            For Each o In CType(Field(p, "Objects"), IEnumerable)
                lines.Add(CStr(Field(o, "Text")))
            Next
        Next
        Return String.Join(vbLf, lines)
    End Function

    ''' <summary>The row of a report procedure (month of <paramref name="month"/>, every branch) matching the filter.</summary>
    Private Shared Function Report(proc As String, month As Date, filter As String) As DataRow
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = proc
            .SqlParaClear()
            .SqlParaAdd("@SessionID", JS_Funs.JS_NewID())
            If proc <> "CD_rptDebtList" Then .SqlParaAdd("@Date1", month)
            .SqlParaAdd("@Date2", month.AddMonths(1).AddDays(-1))
            If proc <> "CD_rptCashTrial" Then .SqlParaAdd("@ObjectID", "CDT0%")
            If proc = "CD_rptDebtList" Then .SqlParaAdd("@CateID", "%") : .SqlParaAdd("@ItemID", "%")
            .SqlParaAdd("@IsReturn", True)
            .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
            Return .ReturnDataTable().Select(filter).FirstOrDefault
        End With
    End Function

    Private Shared Function Sum(rows As DataRow(), col As String) As Decimal
        Return rows.Sum(Function(r) CDec(r(col)))
    End Function

    Private Shared Function Field(target As Object, name As String) As Object
        Dim p = target.GetType().GetProperty(name, Flags)
        Return If(p IsNot Nothing, p.GetValue(target), target.GetType().GetField(name, Flags)?.GetValue(target))
    End Function

    Private Shared Function Detail(f As CD_frmCash) As DataTable
        Return CType(f.GetType().GetProperty("List", Flags).GetValue(f), CD_clsCash).DetailData
    End Function

    ''' <summary>A group-header button of the voucher (Tag Status or Task).</summary>
    Private Shared Sub Header(f As CD_frmCash, tag As String)
        f.grbList.PerformButtonClick(f.grbList.CustomHeaderButtons.Cast(Of DevExpress.XtraEditors.ButtonPanel.IBaseButton).First(Function(b) tag.Equals(b.Properties.Tag)))
    End Sub

    ''' <summary>The status flyout's Close (or Open) button.</summary>
    Private Shared Sub CloseVoucher(f As CD_frmCash, close As Boolean)
        Header(f, "Status")
        If close Then f.JS_EntryBar1.btnCL.PerformClick() Else f.JS_EntryBar1.btnOP.PerformClick()
        f.flpStatus.HidePopup()
    End Sub
End Class
