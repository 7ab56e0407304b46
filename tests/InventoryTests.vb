Imports Normevel.Libs

' The inventory vouchers and reports behind the login: stores IMS1/IMS2, items IMUA (plain) and IMUB
' (serials IMUB-1, IMUB-2) and object IMUO are this fixture's own rows; each test first removes the vouchers on its
' items, so runs start from no stock.
<TestFixture, Apartment(Threading.ApartmentState.STA), NonParallelizable>
Public Class InventoryTests
    ' Worktrees share one database: a named lock on a connection of its own keeps two runs of this fixture from
    ' moving each other's stock.
    Private Shared LockSvr As SV.SqlSvr

    <SetUp> Public Sub Catalog()
        AppSession.SignIn()
        If LockSvr Is Nothing Then LockSvr = JS_Common.Js_Svr
        With LockSvr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT GET_LOCK('InventoryTests', 300)"
            .SqlParaClear()
            Assert.AreEqual("1", .ReturnDataTable().Rows(0)(0).ToString)
        End With
        Exec("DELETE FROM AD_tblEntry WHERE MRowID IN (SELECT MRowID FROM IM_tblItemDetail WHERE ItemID LIKE 'IMU%')")
        Exec("DELETE FROM IM_tblItem WHERE MRowID NOT IN (SELECT MRowID FROM AD_tblEntry)")
        Exec("DELETE FROM IM_tblItemDetail WHERE ItemID LIKE 'IMU%'")
        Exec("DELETE FROM WM_tblWarrantyPic WHERE WRowID = 'IMUW1'")
        Exec("DELETE FROM WM_tblWarranty WHERE WRowID = 'IMUW1'")
        Exec("DELETE FROM WM_tblReceipt WHERE MRowID = 'IMUWR1'")
        Exec("DELETE FROM CL_tblStoreList WHERE StoreID IN ('IMS1','IMS2')")
        Exec("INSERT INTO CL_tblStoreList (StoreID, StoreName, BranchID, KindID, CreatedDate) VALUES ('IMS1','Kho IM 1','CN01','1KH',NOW()), ('IMS2','Kho IM 2','CN01','1KH',NOW())")
        Exec("REPLACE INTO CL_tblItemCate (ItemCateID, ItemCateName, KindID, CreatedDate) VALUES ('IMUC','Nhóm IM','1HH',NOW())")
        Exec("REPLACE INTO CL_tblItemList (ItemID, ItemName, ItemCateID, UMName, Model, IsSeri, CreatedDate) VALUES ('IMUA','Hàng A','IMUC','Cái','MA',0,NOW()), ('IMUB','Hàng B','IMUC','Cái','MB',1,NOW())")
        Exec("REPLACE INTO CL_tblItemSeri (SeriID, ItemID, SeriNo, CreatedDate) VALUES ('IMUS1','IMUB','IMUB-1',NOW()), ('IMUS2','IMUB','IMUB-2',NOW())")
        Exec("REPLACE INTO CL_tblObjectList (ObjectID, ObjectName, IsVendor, IsDepart, CreatedDate) VALUES ('IMUO','Nhà cung cấp IM',1,1,NOW())")
    End Sub

    <TearDown> Public Sub CloseForms()
        With LockSvr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT RELEASE_LOCK('InventoryTests')"
            .SqlParaClear()
            .ReturnDataTable()
        End With
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If TypeOf f Is JS_Form Then CType(f, JS_Form).CanClose = True
            f.Dispose()
        Next
        JS_Common.JS_MainForm = Nothing
        AppSession.Messages.Clear()
        AppSession.Answer()
    End Sub

    ' The walk of a new user: receive three items (one with two serials) into IMS1, move part to IMS2, issue one out
    ' to NV01 as a goods debt; the stock trial, stock card, serial history and debt trial show what they give.
    <Test> Public Sub VouchersMoveTheStockThatTheReportsShow()
        Dim main = AppSession.OpenMain()
        Dim ii = Voucher(Of IM_frmInside)(main, "II")
        ii.cmbObjectID.EditValue = "IMUO"
        ii.cmbStoreID.EditValue = "IMS1"
        AddLine(ii, "IMUA", "", 3)
        Scan(ii, "IMUB-1")
        Scan(ii, "IMUB-2")
        Save(ii)
        Assert.That(ii.txtEntryID.Text, Does.StartWith("II01" & Date.Today.ToString("yyMM")), "numbered by AD_tblTransList")

        Dim it = Voucher(Of IM_frmMove)(main, "IT")
        it.cmbObjectID.EditValue = "IMUO"
        it.cmbStoreID1.EditValue = "IMS1"
        it.cmbStoreID2.EditValue = "IMS2"
        it.txtMemo1.Text = "Chuyển kho"
        AddLine(it, "IMUA", "", 2)
        AddLine(it, "IMUB", "IMUB-1", 1)
        Save(it)

        Dim ie = Voucher(Of IM_frmInside)(main, "IE")
        ie.cmbObjectID.EditValue = "IMUO"
        ie.cmbStoreID.EditValue = "IMS1"
        ie.cmbDebtCode.EditValue = "D1"
        ie.cmbDebtorID.EditValue = "NV01"
        AddLine(ie, "IMUA", "", 1)
        Save(ie)

        Dim trial = Report(Of IM_rptStoreTrial)(main, "IM11")
        Assert.That(Rows(trial, "StoreID", "ItemID", "Serial", "ItemQtyA", "ItemQtyB", "ItemQtyC", "ItemQtyD"), [Is].EqualTo({
            "IMS1 IMUA  0 3 3 0", "IMS1 IMUB IMUB-1 0 1 1 0", "IMS1 IMUB IMUB-2 0 1 0 1",
            "IMS2 IMUA  0 2 0 2", "IMS2 IMUB IMUB-1 0 1 0 1"}))
        ' From tomorrow on everything is opening stock: A = D, nothing in or out.
        trial.JS_PeriodDate1.Date1 = Date.Today.AddDays(1)
        trial.JS_PeriodDate1.Date2 = Date.Today.AddDays(2)
        CallPrivate(trial, "Print", CByte(2))
        Assert.That(Rows(trial, "StoreID", "Serial", "ItemQtyA", "ItemQtyB", "ItemQtyC", "ItemQtyD"), [Is].EqualTo({
            "IMS1 IMUB-2 1 0 0 1", "IMS2  2 0 0 2", "IMS2 IMUB-1 1 0 0 1"}))
        Dim card = Report(Of IM_rptStoreCard)(main, "IM13")
        Assert.That(Rows(card, "StoreID", "ItemID", "TransID", "ItemQtyB", "ItemQtyC", "ItemQtyD").Where(Function(r) r.StartsWith("IMS1 IMUA")),
                    [Is].EqualTo({"IMS1 IMUA II 3 0 3", "IMS1 IMUA IT 0 2 1", "IMS1 IMUA IE 0 1 0"}))
        Dim debts = Report(Of IM_rptDebtTrial)(main, "IM31")
        Assert.That(Rows(debts, "DebtorID", "ItemID", "ItemQtyB", "ItemQtyD"), [Is].EqualTo({"NV01 IMUA 1 1"}))
        Assert.That(Printed(main, card), Has.Member("THẺ KHO CHI TIẾT").And.Member("Kho IMS1 - Kho IM 1"))
        Assert.That(Printed(main, debts), Has.Member("CÂN ĐỐI CÔNG NỢ HÀNG").And.Member("Người nợ NV01 - " & Scalar("SELECT UserName FROM AD_tblUserList WHERE UserID = 'NV01'")))

        JS_Subs.JS_ShowEntry("IM19", "IMUB-1", "IMUS1")
        AppSession.Pump(Function() False, 1)
        Dim seri = main.MdiChildren.OfType(Of IM_rptSeriInfo).Single
        Assert.That(Rows(seri.dgvStore, "TransID", "StoreID", "QtyIn", "QtyOut"), [Is].EqualTo({"II IMS1 1 0", "IT IMS1 0 1", "IT IMS2 1 0"}))
        Assert.AreEqual("IMS2", seri.txtStoreID.Text, "where the serial is now")
        Assert.IsEmpty(AppSession.Messages)
    End Sub

    ' Saving without a store marks the field; an issue over the balance is refused by the stock check with the short
    ' items listed, and saves once it fits; a receipt whose stock has gone out can't be deleted.
    <Test> Public Sub StockChecksRefuseWhatTheStoreCannotGive()
        Dim main = AppSession.OpenMain()
        Dim shortage As DataTable = Nothing
        AppSession.Answer(Function(f)
                              If TypeOf f Is JS_ShowData Then shortage = CType(f, JS_ShowData).Data : f.Close()
                              Return True
                          End Function)
        Dim ii = Voucher(Of IM_frmInside)(main, "II")
        ii.cmbObjectID.EditValue = "IMUO"
        AddLine(ii, "IMUA", "", 2)
        Press(ii, "btnSave_Click")
        Assert.AreEqual(2, ii.iStatus)
        Assert.IsNotEmpty(JS_Common.JS_ErrorPro.GetError(ii.cmbStoreID), "the store field tells what is missing")
        ii.cmbStoreID.EditValue = "IMS1"
        Save(ii)

        Dim ie = Voucher(Of IM_frmInside)(main, "IE")
        ie.cmbObjectID.EditValue = "IMUO"
        ie.cmbStoreID.EditValue = "IMS1"
        AddLine(ie, "IMUA", "", 3)
        Press(ie, "btnSave_Click")
        Assert.AreEqual(2, ie.iStatus, "refused")
        Assert.AreEqual("IMUA 2", String.Join(";", shortage.Rows.Cast(Of DataRow).Select(Function(r) r("ItemID") & " " & CDec(r("QtyBal")).ToString("0"))))
        Assert.AreEqual("", Scalar("SELECT MRowID FROM IM_tblItemDetail WHERE ItemID = 'IMUA' AND ItemQty = 3"))
        CType(Member(ie, "List"), IM_clsItem).ItemData.Rows(0)("ItemQty") = 2
        Save(ie)
        shortage = Nothing
        CallPrivate(ie, "Copy")
        Press(ie, "btnSave_Click")
        Assert.AreEqual("IMUA 0", String.Join(";", shortage.Rows.Cast(Of DataRow).Select(Function(r) r("ItemID") & " " & CDec(r("QtyBal")).ToString("0"))), "a copy is checked too")
        Press(ie, "btnUndo_Click")

        shortage = Nothing
        ii.Activate()
        Press(ii, "btnDel_Click")
        Assert.IsNotNull(shortage, "deleting the receipt would leave IMS1 below zero")
        Assert.AreEqual(ii.txtEntryID.Text, Scalar("SELECT EntryID FROM AD_tblEntry WHERE MRowID = '" & ii.txtMRowID.Text & "'"))
    End Sub

    ' One voucher through its life: saved (lines staged, then kept under the header), edited, undone, copied, closed (no
    ' edit) and reopened, renumbered, deleted.
    <Test> Public Sub VoucherIsEditedCopiedClosedRenumberedAndDeleted()
        Dim main = AppSession.OpenMain()
        Dim ii = Voucher(Of IM_frmInside)(main, "II")
        ii.cmbObjectID.EditValue = "IMUO"
        ii.cmbStoreID.EditValue = "IMS1"
        AddLine(ii, "IMUA", "", 3)
        Scan(ii, "IMU-UNKNOWN")
        Save(ii)
        Dim key = ii.txtMRowID.Text
        Dim lines = Function() Scalar("SELECT CONCAT(COUNT(*), ' ', CAST(SUM(ItemQty) AS INT)) FROM IM_tblItemDetail WHERE ItemID LIKE 'IMU%'")
        Dim List = CType(Member(ii, "List"), IM_clsItem)
        Assert.AreEqual("0", Scalar("SELECT COUNT(*) FROM IM_tblItemTmp WHERE SessionID = '" & List.SessionID & "'"), "the staged lines were taken")
        Assert.AreEqual("1", Scalar("SELECT COUNT(*) FROM IM_tblItemDetail WHERE MRowID = '" & key & "'"), "a line without an item is not kept")

        Press(ii, "btnEdit_Click")
        Assert.AreEqual(3, ii.iStatus)
        List.ItemData.Rows(0)("ItemQty") = 4
        Save(ii)
        Assert.AreEqual(key, ii.txtMRowID.Text)
        Assert.AreEqual("1 4", lines(), "the edit replaced the line")
        Press(ii, "btnEdit_Click")
        List.ItemData.Rows(0)("ItemQty") = 9
        Press(ii, "btnUndo_Click")
        Assert.AreEqual(1, ii.iStatus)
        Assert.AreEqual(4D, CDec(List.ItemData.Rows(0)("ItemQty")), "undo shows the saved line again")

        CallPrivate(ii, "Copy")
        Assert.AreEqual(2, ii.iStatus)
        Save(ii)
        Assert.AreNotEqual(key, ii.txtMRowID.Text)
        Assert.AreEqual("2 8", lines(), "the copy has its own line")

        Dim status = ii.grbList.CustomHeaderButtons.Cast(Of DevExpress.XtraEditors.ButtonPanel.IBaseButton).First(Function(b) "Status".Equals(b.Properties.Tag))
        ii.grbList.PerformButtonClick(status)
        CallPrivate(ii.JS_EntryBar1, "btnCL_Click", ii, EventArgs.Empty)
        Press(ii, "btnEdit_Click")
        Assert.AreEqual(1, ii.iStatus, "a closed voucher is not edited")
        CallPrivate(ii.JS_EntryBar1, "btnOP_Click", ii, EventArgs.Empty)
        Press(ii, "btnEdit_Click")
        Assert.AreEqual(3, ii.iStatus, "reopened")
        Press(ii, "btnUndo_Click")

        AppSession.Answer(Function(f)
                              If TypeOf f Is AD_frmChangeKey Then
                                  CType(f, AD_frmChangeKey).txtEntryID2.Text = "IMU-R1"
                                  CallPrivate(f, "JS_ActionBar1_ClickSave", f, EventArgs.Empty)
                              End If
                              Return True
                          End Function)
        ii.btnAutoID.PerformClick()
        Assert.AreEqual("IMU-R1", ii.txtEntryID.Text)
        Assert.AreEqual("IMU-R1", Scalar("SELECT EntryID FROM AD_tblEntry WHERE MRowID = '" & ii.txtMRowID.Text & "'"))

        Press(ii, "btnDel_Click")
        Assert.AreEqual("", Scalar("SELECT EntryID FROM AD_tblEntry WHERE EntryID = 'IMU-R1'"))
        Assert.AreEqual("1 4", lines())
    End Sub

    ' The pickers: an issue takes its lines from the stock on hand (IM_frmViewInst) and owes them to NV01; a goods-debt
    ' voucher settles part of them from the goods still owed (IM_frmViewDebt) and is refused for more than is owed.
    <Test> Public Sub PickersFillLinesFromStockAndDebts()
        Dim main = AppSession.OpenMain()
        Receive(main, "IMS1", 3)
        Dim refused As DataTable = Nothing
        AppSession.Answer(Function(f)
                              If TypeOf f Is IM_frmViewInst Then
                                  Dim v = CType(f, IM_frmViewInst)
                                  Dim find = CType(Member(v.JS_FindBar1, "dgvList"), JS_GridView)
                                  Dim h = Enumerable.Range(0, find.RowCount).First(Function(i) find.GetRowCellValue(i, "DataField").Equals("ItemID"))
                                  find.SetRowCellValue(h, "DataValue", "IMU*")
                                  v.JS_FindBar1.Find()
                                  v.dgvList.CheckSelection.SelectAll()
                                  CallPrivate(v, "JS_PrintBar1_ClickPrint", v, EventArgs.Empty)
                              ElseIf TypeOf f Is IM_frmViewDebt Then
                                  Dim v = CType(f, IM_frmViewDebt)
                                  v.JS_FindBar1.Find()
                                  v.dgvList.CheckSelection.SelectAll()
                                  CallPrivate(v, "JS_PrintBar1_ClickPrint", v, EventArgs.Empty)
                              ElseIf TypeOf f Is JS_ShowData Then
                                  refused = CType(f, JS_ShowData).Data : f.Close()
                              End If
                              Return True
                          End Function)
        Dim ie = Voucher(Of IM_frmInside)(main, "IE")
        ie.cmbObjectID.EditValue = "IMUO"
        ie.cmbStoreID.EditValue = "IMS1"
        ie.cmbDebtCode.EditValue = "D1"
        ie.cmbDebtorID.EditValue = "NV01"
        CallPrivate(ie, "btnViewInst_Click", ie, EventArgs.Empty)
        Assert.That(Rows(ie.dgvItem, "ItemID", "SeriNo", "ItemQty"), [Is].EqualTo({"IMUA  3", "IMUB IMUB-1 1"}))
        Save(ie)

        Dim id = Voucher(Of IM_frmDebt)(main, "ID")
        id.cmbObjectID.EditValue = "IMUO"
        id.cmbDebtCode.EditValue = "D1"
        id.cmbDebtorID.EditValue = "NV01"
        CallPrivate(id, "btnViewDebt_Click", id, EventArgs.Empty)
        Assert.That(Rows(id.dgvItem, "ItemID", "SeriNo", "ItemQty"), [Is].EqualTo({"IMUA  3", "IMUB IMUB-1 1"}))
        Dim lines = CType(Member(id, "List"), IM_clsItem).ItemData
        lines.Rows(0)("ItemQty") = 2
        Save(id)
        Dim owed = Report(Of IM_rptDebtEnd)(main, "IM32")
        Assert.That(Rows(owed, "DebtorID", "ItemID", "ItemQtyB", "ItemQtyC", "ItemQtyD"), [Is].EqualTo({"NV01 IMUA 3 2 1"}))

        Press(id, "btnAdd_Click")
        id.cmbObjectID.EditValue = "IMUO"
        id.cmbDebtCode.EditValue = "D1"
        id.cmbDebtorID.EditValue = "NV01"
        AddLine(id, "IMUA", "", 2)
        Press(id, "btnSave_Click")
        Assert.AreEqual(2, id.iStatus, "NV01 owes one IMUA only")
        Assert.AreEqual("IMUA", refused.Rows(0)("ItemID"))
        Dim card = Report(Of IM_rptDebtCard)(main, "IM33")
        Assert.That(Rows(card, "TransID", "ItemID", "ItemQtyB", "ItemQtyC", "ItemQtyD"), [Is].EqualTo({"IE IMUA 3 0 3", "ID IMUA 0 2 1", "IE IMUB 1 0 1", "ID IMUB 0 1 0"}))
        Assert.That(Printed(main, owed), Has.Member("SỐ DƯ CÔNG NỢ HÀNG"))
        Assert.That(Printed(main, card), Has.Member("SỔ CHI TIẾT CÔNG NỢ HÀNG"))
    End Sub

    ' Lines from Excel: the sheet the import dialog left in [z<OutputName>_<Sheet>] becomes the issue's lines.
    <Test> Public Sub ExcelSheetBecomesTheLines()
        Exec("DROP TABLE IF EXISTS zADMIN1_IMUSheet")
        Exec("CREATE TABLE zADMIN1_IMUSheet (ItemID VARCHAR(25), SeriNo VARCHAR(30), ItemQty DECIMAL(18,4))")
        Exec("INSERT INTO zADMIN1_IMUSheet VALUES ('IMUA', NULL, 2), ('IMUB', 'IMUB-2', 1)")
        Exec("INSERT INTO YX_tblExcelField (SessionID, LoginID, SheetName, ColName, CreatedDate) VALUES ('IMU', 'ADMIN', 'IMUSheet', 'ItemID', NOW())")
        Dim main = AppSession.OpenMain()
        AppSession.Answer(Function(f)
                              If TypeOf f Is JS_ImportExcel Then f.DialogResult = DialogResult.OK
                              Return True
                          End Function)
        Dim ie = Voucher(Of IM_frmInside)(main, "IE")
        ie.cmbObjectID.EditValue = "IMUO"
        ie.cmbStoreID.EditValue = "IMS1"
        ie.btnExcel.PerformClick()
        Exec("DROP TABLE zADMIN1_IMUSheet")
        Assert.That(Rows(ie.dgvItem, "ItemID", "ItemName", "SeriID", "ItemQty"), [Is].EqualTo({"IMUA Hàng A  2", "IMUB Hàng B IMUS2 1"}))
    End Sub

    ' Goods lent out through a transit store: the MO takes its lines from the receipt (lines of another voucher), the
    ' MI takes the MO in (closing it) and its delete opens the MO again.
    <Test> Public Sub TransferOutIsTakenInByItsTransferIn()
        Exec("REPLACE INTO CL_tblStoreList (StoreID, StoreName, BranchID, KindID, CreatedDate) VALUES ('IMST','Kho đi đường IM','CN01','2TC',NOW())")
        Dim main = AppSession.OpenMain()
        Dim receipt = Receive(main, "IMS1", 2).txtEntryID.Text
        Dim pick = receipt
        AppSession.Answer(Function(f)
                              If TypeOf f Is AD_frmPrintListed AndAlso f.DialogResult = DialogResult.None Then
                                  Dim p = CType(f, AD_frmPrintListed)
                                  p.DialogResult = DialogResult.Abort
                                  p.JS_FindBar1.Find()
                                  p.dgvList.FocusedRowHandle = Enumerable.Range(0, p.dgvList.RowCount).First(Function(i) p.dgvList.GetRowCellValue(i, "PrintID").Equals(pick))
                                  p.DialogResult = DialogResult.None
                                  CallPrivate(p, "Save")
                              End If
                              Return True
                          End Function)
        Dim mo = Voucher(Of IM_frmMove)(main, "MO")
        mo.cmbObjectID.EditValue = "IMUO"
        mo.cmbStoreID1.EditValue = "IMS1"
        mo.cmbStoreID2.EditValue = "IMST"
        mo.txtMemo1.Text = "Cho mượn"
        CallPrivate(mo, "btnInherit_Click", mo, EventArgs.Empty)
        Assert.That(Rows(mo.dgvItem, "ItemID", "ItemQty"), [Is].EqualTo({"IMUA 2", "IMUB 1"}))
        Save(mo)

        pick = mo.txtEntryID.Text
        Dim mi = Voucher(Of IM_frmMove)(main, "MI")
        CallPrivate(mi, "btnMO_Click", mi, EventArgs.Empty)
        Assert.AreEqual("IMST", mi.cmbStoreID1.Text, "the MO's transit store")
        Assert.That(Rows(mi.dgvItem, "ItemID", "ItemQty"), [Is].EqualTo({"IMUA 2", "IMUB 1"}))
        mi.cmbObjectID.EditValue = "IMUO"
        mi.cmbStoreID2.EditValue = "IMS2"
        Save(mi)
        Dim closed = Function() Scalar("SELECT iClosed FROM AD_tblEntry WHERE EntryID = '" & pick & "'")
        Assert.AreEqual("2", closed())
        Dim onHand = Report(Of IM_rptStoreEnd)(main, "IM12")
        Assert.That(Rows(onHand, "StoreID", "ItemID", "ItemQtyD"), [Is].EqualTo({"IMS2 IMUA 2", "IMS2 IMUB 1"}))
        Assert.That(Printed(main, onHand), Has.Member("BÁO CÁO TỒN KHO").And.Member("Kho IMS2 - Kho IM 2"))
        Assert.That(ReportTests.PageText(ReportTests.Preview(main, Sub() Press(mi, "btnPrint_Click"))).Split(CChar(vbLf)), Has.Member("PHIẾU NHẬP TRẢ HÀNG MƯỢN"))

        Press(mi, "btnDel_Click")
        Assert.AreEqual("0", closed(), "the MO is open again")
    End Sub

    ' Prints: the receipt's own template shows its lines and total; the stock trial and the serial history print the
    ' figures of their grids, the trial its creator or the signers saved for it.
    <Test> Public Sub VoucherAndReportsPrintTheirFigures()
        Dim main = AppSession.OpenMain()
        Dim ii = Receive(main, "IMS1", 3)
        Dim slip = ReportTests.PageText(ReportTests.Preview(main, Sub() Press(ii, "btnPrint_Click")))
        Assert.That(slip.Split(CChar(vbLf)), Has.Member("PHIẾU NHẬP KHO").And.Member("Số: " & ii.txtEntryID.Text).And.Member("IMUB-1").And.Member("Tổng cộng").And.Member("4"))

        Dim trial = Report(Of IM_rptStoreTrial)(main, "IM11")
        Dim sheet = ReportTests.Preview(main, Sub() CallPrivate(trial, "Print", CByte(1)))
        Assert.That(ReportTests.PageText(sheet).Split(CChar(vbLf)), Has.Member("CÂN ĐỐI TỒN KHO").And.Member("Kho IMS1 - Kho IM 1").And.Member("IMUB-1").And.Member("Cộng nhóm").And.Member(Scalar("SELECT UserName FROM AD_tblUserList WHERE UserID = 'ADMIN'")))
        ' A signer row: its name 1 stands under its title 1, where the creator's name was.
        Assert.That(ReportTests.SignedText(sheet).Split(CChar(vbLf)), Has.Member("Chức danh 1").And.Member("Người ký 1"))
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = "IM19"})
        Dim seri = main.MdiChildren.OfType(Of IM_rptSeriInfo).Single
        seri.txtSeriScan.Text = "IMUB-1"
        Dim history = ReportTests.PageText(ReportTests.Preview(main, Sub() CallPrivate(seri, "ClickPrint", seri, EventArgs.Empty)))
        Assert.That(history.Split(CChar(vbLf)), Has.Member("THÔNG TIN SERIAL").And.Member(ii.txtEntryID.Text))
    End Sub

    ' IM19 finds a serial by its scan box and shows its warranty jobs; the row menu's pictures item shows the job's photos.
    <Test> Public Sub SerialInfoShowsWarrantyJobsAndTheirPictures()
        Exec("INSERT INTO WM_tblReceipt (MRowID, EntryID, EntryDate, ObjectID, BranchID, CreatedDate) VALUES ('IMUWR1', 'IMU-WR1', NOW(), 'IMUO', 'CN01', NOW())")
        Exec("INSERT INTO WM_tblWarranty (WRowID, MRowID, ItemID, SeriID, SeriNo, CreatedDate) VALUES ('IMUW1', 'IMUWR1', 'IMUB', 'IMUS1', 'IMUB-1', NOW())")
        Exec("INSERT INTO WM_tblWarrantyPic (WRowID, ItemPic) VALUES ('IMUW1', FROM_BASE64('iVBORw0KGgoAAAANSUhEUgAAAAEAAAABCAYAAAAfFcSJAAAADUlEQVR42mNk+M9QDwADhgGAWjR9awAAAABJRU5ErkJggg=='))")
        Dim main = AppSession.OpenMain()
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = "IM19"})
        Dim seri = main.MdiChildren.OfType(Of IM_rptSeriInfo).Single
        seri.txtSeriScan.Text = "IMUB-1"
        CallPrivate(seri, "txtSerial_KeyDown", seri.txtSeriScan, New KeyEventArgs(Keys.Enter))
        Assert.That(Rows(seri.dgvWarr, "EntryID", "ObjectName"), [Is].EqualTo({"IMU-WR1 Nhà cung cấp IM"}))

        Dim pictures = -1
        AppSession.Answer(Function(f)
                              If TypeOf f Is WM_frmWarrantyPic Then pictures = CType(f, WM_frmWarrantyPic).iStatus : f.Close()
                              Return True
                          End Function)
        Dim menu As New DevExpress.XtraGrid.Menu.GridViewMenu(seri.dgvWarr)
        CallPrivate(seri.dgvWarr, "RaisePopupMenuShowing", New DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs(
            DevExpress.XtraGrid.Views.Grid.GridMenuType.Row, menu, New DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo With {.RowHandle = 0}, Point.Empty))
        menu.Items.Cast(Of DevExpress.Utils.Menu.DXMenuItem).Single(Function(i) "WWP".Equals(i.Tag)).OnClick()
        Assert.AreEqual(1, pictures, "the job's picture is shown")
    End Sub

    ''' <summary>Opens the voucher screen from the menu and presses Add.</summary>
    Private Function Voucher(Of T As JS_Form)(main As AD_frmMain, menu As String) As T
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = menu})
        AppSession.Pump(Function() False, 1)
        Dim f = main.MdiChildren.OfType(Of T).Single(Function(x) x.MenuAllow.MenuID = menu)
        Press(f, "btnAdd_Click")
        Assert.AreEqual(2, f.iStatus)
        Return f
    End Function

    ''' <summary>Presses Save; the voucher is then shown saved.</summary>
    Private Sub Save(f As JS_Form)
        Press(f, "btnSave_Click")
        Assert.AreEqual(1, f.iStatus, f.MenuAllow.MenuID & " saved " & String.Join("|", AppSession.Messages))
    End Sub

    ''' <summary>Receives qty IMUA and serial IMUB-1 into the store through the receipt screen.</summary>
    Private Function Receive(main As AD_frmMain, store As String, qty As Integer) As IM_frmInside
        Dim ii = Voucher(Of IM_frmInside)(main, "II")
        ii.cmbObjectID.EditValue = "IMUO"
        ii.cmbStoreID.EditValue = store
        AddLine(ii, "IMUA", "", qty)
        Scan(ii, "IMUB-1")
        Save(ii)
        Return ii
    End Function

    ''' <summary>Scans a serial (or an MO number on MI) into the screen's scan box.</summary>
    Private Shared Sub Scan(f As Form, text As String)
        Dim box As JS_TextBox = Member(f, "txtSeriScan")
        box.Text = text
        CallPrivate(f, "txtSeriScan_KeyDown", box, New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>Presses a button of the screen's action bar.</summary>
    Private Shared Sub Press(f As JS_Form, handler As String)
        Dim bar As JS_ActionBar = Member(f, "JS_ActionBar1")
        CallPrivate(bar, handler, bar, EventArgs.Empty)
    End Sub

    ''' <summary>Adds a line as the grid does: a new row, then the item picked in its cell.</summary>
    Private Sub AddLine(f As Form, item As String, seri As String, qty As Integer)
        Dim grid As JS_GridView = Member(f, "dgvItem")
        Dim row As DataRow = CallByName(f, "ItemNew", CallType.Method)
        grid.SetRowCellValue(grid.RowCount - 1, "ItemID", item)
        If seri <> "" Then
            row("SeriNo") = seri
            row("SeriID") = Scalar("SELECT SeriID FROM CL_tblItemSeri WHERE SeriNo = '" & seri & "'")
        End If
        row("ItemQty") = qty
    End Sub

    ''' <summary>Opens the report from the menu, limited to this fixture's items, and shows its grid.</summary>
    Private Function Report(Of T As Form)(main As AD_frmMain, menu As String) As T
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = menu})
        AppSession.Pump(Function() False, 1)
        Dim f = main.MdiChildren.OfType(Of T).Single
        CType(Member(f, "JS_ItemListed"), JS_PrintListed).Text = "IMU*"
        CallPrivate(f, "Print", CByte(2))
        Return f
    End Function

    ''' <summary>Prints the report screen ("Xem In") and gives the preview's text lines.</summary>
    Private Shared Function Printed(main As AD_frmMain, f As Form) As String()
        Return ReportTests.PageText(ReportTests.Preview(main, Sub() CallPrivate(f, "Print", CByte(1)))).Split(CChar(vbLf))
    End Function

    Private Shared Function Rows(f As Form, ParamArray cols() As String) As String()
        Return Rows(Member(f, "dgbGrid"), cols)
    End Function

    Private Shared Function Rows(grid As Object, ParamArray cols() As String) As String()
        Dim ds = CallByName(CallByName(grid, "GridControl", CallType.Get), "DataSource", CallType.Get)
        Dim t As DataTable = If(TypeOf ds Is BindingSource, CType(ds, BindingSource).DataSource, ds)
        Return t.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", cols.Select(Function(c) If(TypeOf r(c) Is Decimal, CDec(r(c)).ToString("0"), r(c).ToString)))).ToArray
    End Function

    ''' <summary>A control of a screen (Friend, so not reached by late binding).</summary>
    Private Shared Function Member(o As Object, name As String) As Object
        Return o.GetType().GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).GetValue(o)
    End Function

    Private Shared Function Scalar(sql As String) As String
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = sql
            .SqlParaClear()
            Dim t = .ReturnDataTable()
            Return If(t.Rows.Count = 0, "", t.Rows(0)(0).ToString)
        End With
    End Function
End Class
