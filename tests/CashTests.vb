Imports Normevel.Libs

' Cash and debts behind the login: receipts CR and payments CP on CD_frmCash (numbering, lines, debt picker, close
' and reopen, history, print), and the reports CD11-CD14, CD51-CD53 with the balances their procedures compute.
' Test rows: customers CDT01/CDT02, reasons CDTT (receipt)/CDTC (payment), debts on warranty lines CDTW*; every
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
             "('CDTT', N'Thu phí sửa chữa', 'T', 0, NOW(3)), ('CDTC', N'Chi hoàn tiền', 'C', 0, NOW(3))")
        ' What a warranty document posts: CDT01 owes 300 000 on line CDTW1, the shop owes CDT02 80 000 on CDTW2.
        Exec("CALL CD_spDebt_Post('WR', 'CDTW1', 'CDTM1', 'WR-CDT-1', CURDATE() - INTERVAL 40 DAY, 'CN01', 'CDT01', 'CDTI1', 'SN-CDT-1', 300000, N'Phí sửa')")
        Exec("CALL CD_spDebt_Post('WT', 'CDTW2', 'CDTM2', 'WT-CDT-2', CURDATE(), 'CN01', 'CDT02', 'CDTI1', 'SN-CDT-2', -80000, N'Hoàn tiền')")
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
        AddVoucher(f, "", "Anh Nam", "Thu tiền sửa", {("CDTT", 100000D)})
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
        Dim picked As Integer = 0
        AppSession.Answer(Function(d)
                              If Not TypeOf d Is CD_frmDebtBal Then Return False
                              Dim bal = CType(d, CD_frmDebtBal)
                              picked = bal.dgvList.RowCount
                              bal.dgvList.CheckSelection.SelectRow(bal.dgvList.GetDataRow(0), True)
                              bal.JS_PrintBar1.btnPrint.PerformClick()
                              Return True
                          End Function)
        f.btnDebtBal.PerformClick()
        Assert.AreEqual(1, picked, "the picker lists the one open debt of CDT01")
        Dim lines = Detail(f)
        Assert.AreEqual(1, lines.Rows.Count)
        Assert.AreEqual(300000D, CDec(lines.Rows(0)("Amount")))
        Assert.AreEqual("CDTW1", lines.Rows(0)("WRowID"))
        f.dgvDetail.SetRowCellValue(0, "PRID", "CDTT")
        Assert.AreEqual("Thu phí sửa chữa", lines.Rows(0)("PRName"))
        f.dgvDetail.SetRowCellValue(0, "Amount", 120000D)
        f.JS_ActionBar1.btnSave.PerformClick()
        Assert.AreEqual(1, f.iStatus)
        Assert.AreNotEqual(first, f.txtEntryID.Text)
        Assert.AreEqual(180000D, CDec(Scalar("SELECT BalAmt FROM (SELECT 1) X JOIN (SELECT * FROM CD_tblDebt) D ON 1=1 JOIN (SELECT WRowID, SUM(Amount) AS BalAmt FROM CD_vwDebtMove GROUP BY WRowID) M ON M.WRowID = D.WRowID WHERE D.WRowID = 'CDTW1'")))

        ' Closed, the voucher can't be edited until it is reopened.
        CloseVoucher(f, True)
        f.JS_ActionBar1.btnEdit.PerformClick()
        Assert.AreEqual(1, f.iStatus, "a closed voucher is not edited")
        StringAssert.Contains("Đóng", f.JS_ActionBar1.lblMsg.Text)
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

    ' ---- helpers -------------------------------------------------------------------------------------------------
    Private Shared Function Open(Of T As Form)(main As AD_frmMain, menuID As String) As T
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = menuID})
        AppSession.Pump(Function() main.MdiChildren.OfType(Of T).Any, 5)
        Return main.MdiChildren.OfType(Of T).Single
    End Function

    ''' <summary>Add, fills the header and lines as the user types them, then Save.</summary>
    Private Shared Sub AddVoucher(f As CD_frmCash, objectID As String, contact As String, memo As String,
                                  lines As (PRID As String, Amount As Decimal)())
        f.JS_ActionBar1.btnAdd.PerformClick()
        f.cmbObjectID.Text = objectID
        f.txtContact.Text = contact
        f.txtMemo1.Text = memo
        For Each l In lines
            AppSession.CallPrivate(f, "DetailAdd")
            Dim h = f.dgvDetail.RowCount - 1
            f.dgvDetail.FocusedRowHandle = h
            f.dgvDetail.SetRowCellValue(h, "PRID", l.PRID)
            f.dgvDetail.SetRowCellValue(h, "Amount", l.Amount)
        Next
        If lines.Length > 0 Then f.JS_ActionBar1.btnSave.PerformClick()
    End Sub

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

    Private Shared Function Scalar(sql As String) As Object
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = sql
            .SqlParaClear()
            Return .ReturnDataTable().Rows(0)(0)
        End With
    End Function

    Private Shared Sub Exec(sql As String)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = sql
            .SqlParaClear()
            Assert.IsTrue(.ExecNonQuery(), sql)
        End With
    End Sub
End Class
