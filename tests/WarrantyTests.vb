Imports Normevel.Libs

' Warranty and repair behind the login: each screen through its own form as the menu opens it, then the lifecycle
' rules the procedures rest on. Catalog rows (stores of each kind, a device and a part, a customer) are made here;
' every test makes its own tickets with fresh serial numbers.
<TestFixture, Apartment(Threading.ApartmentState.STA), NonParallelizable>
Public Class WarrantyTests
    Private Shared Stamp As String

    <OneTimeSetUp> Public Sub Catalogs()
        AppSession.SignIn()
        Stamp = Date.Now.ToString("HHmmssfff")
        For Each t In {"CL_tblStoreList S WHERE S.StoreID", "CL_tblItemList I WHERE I.ItemID", "CL_tblItemCate C WHERE C.ItemCateID",
                       "CL_tblObjectList O WHERE O.ObjectID", "CL_tblErrorList E WHERE E.ErrorID", "CL_tblReasonList R WHERE R.ReasonID"}
            Exec("DELETE " & t.Split(" "c)(1) & " FROM " & t & " LIKE 'WMT%'")
        Next
        For Each s In {"4TN", "5SC", "6KT", "7TH", "1KH"}
            Exec("INSERT INTO CL_tblStoreList (StoreID, StoreName, BranchID, KindID, CreatedDate) VALUES (@S, @N, 'CN01', @K, NOW())",
                 "@S", "WMT" & s, "@N", "Kho thử " & s, "@K", s)
        Next
        Exec("INSERT INTO CL_tblItemCate (ItemCateID, ItemCateName, KindID, IsSeri, CreatedDate) VALUES ('WMTD', 'Điện thoại', '1HH', 1, NOW()), ('WMTP', 'Linh kiện', '2LK', 0, NOW())")
        Exec("INSERT INTO CL_tblItemList (ItemID, ItemName, ItemCateID, UMName, IsSeri, CreatedDate) VALUES ('WMT-PHONE', 'Điện thoại thử', 'WMTD', 'Cái', 1, NOW()), ('WMT-SCREEN', 'Màn hình thử', 'WMTP', 'Cái', 0, NOW())")
        Exec("INSERT INTO CL_tblObjectList (ObjectID, ObjectName, Mobile, Contact, IsCustomer, IsDepart, CreatedDate) VALUES ('WMTKH', 'Khách thử', '0900000001', 'Anh Thử', 1, 0, NOW()), ('WMTBP', 'Phòng kỹ thuật', '', '', 0, 1, NOW())")
        Exec("INSERT INTO CL_tblErrorList (ErrorID, ErrorName, CreatedDate) VALUES ('WMTE', 'Hỏng màn hình', NOW())")
        Exec("INSERT INTO CL_tblReasonList (ReasonID, ReasonName, CreatedDate) VALUES ('WMTR', 'Rơi vỡ', NOW())")
        ' five screens in the parts store, as an inside voucher
        Exec("DELETE FROM IM_tblItemDetail WHERE MRowID='WMTSTOCK'") : Exec("DELETE FROM IM_tblItem WHERE MRowID='WMTSTOCK'")
        Exec("DELETE FROM AD_tblEntry WHERE MRowID='WMTSTOCK'")
        Exec("INSERT INTO AD_tblEntry (MRowID, TransID, BranchID, EntryID, EntryDate, CreatorID, CreatedDate) VALUES ('WMTSTOCK', 'II', 'CN01', 'WMTSTOCK', NOW() - INTERVAL 1 DAY, 'ADMIN', NOW())")
        Exec("INSERT INTO IM_tblItem (MRowID, StoreID2, OwnerID2) VALUES ('WMTSTOCK', 'WMT5SC', 'ADMIN')")
        Exec("INSERT INTO IM_tblItemDetail (RowID, MRowID, ItemID, ItemQty) VALUES ('WMTSTOCK1', 'WMTSTOCK', 'WMT-SCREEN', 5)")
    End Sub

    <TearDown> Public Sub CloseForms()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If TypeOf f Is JS_Form Then CType(f, JS_Form).CanClose = True
            f.Dispose()
        Next
        JS_Common.JS_MainForm = Nothing
        AppSession.Messages.Clear()
        AppSession.Answer(Nothing)
    End Sub

    ' ---- screens ---------------------------------------------------------------------------------------------------
    <Test> Public Sub ReceiptScansTwoDevicesChecksSerialSavesAndPrints()
        Dim s1 = Serial("A"), s2 = Serial("B")
        Exec("INSERT INTO CL_tblItemSeri (SeriID, ItemID, SeriNo, SoldDate, CreatedDate) VALUES (@I1, 'WMT-PHONE', @S1, NOW(), NOW()), (@I2, 'WMT-PHONE', @S2, NOW(), NOW())",
             "@I1", "X" & s1, "@S1", s1, "@I2", "X" & s2, "@S2", s2)
        Dim zalo = 0
        Dim f = Open(Of WM_frmReceipt)("WR", Function(d)
                                                  If TypeOf d Is AD_frmZaloLormenix Then zalo += 1 : d.DialogResult = DialogResult.No
                                                  Return True
                                              End Function)
        f.JS_ActionBar1.btnAdd.PerformClick()
        f.cmbObjectID.EditValue = "WMTKH"
        f.cmbStoreID.EditValue = "WMT4TN"
        f.txtContact.Text = "Anh Thử" : f.txtMobile.Text = "0900000001"
        For Each s In {s1, s2}
            f.txtSeriScan.Text = s
            AppSession.CallPrivate(f, "txtSeriScan_KeyDown", f.txtSeriScan, New KeyEventArgs(Keys.Enter))
        Next
        ' a third device whose serial was left out
        Dim items = CType(CType(f.dgcItem.DataSource, BindingSource).DataSource, DataTable)
        Dim bad = items.NewRow
        For Each c As DataColumn In items.Columns
            bad(c) = items.Rows(0)(c)
        Next
        bad("SeriNo") = "" : bad("SeriID") = ""
        items.Rows.Add(bad)
        f.JS_ActionBar1.btnSave.PerformClick()
        Assert.AreEqual("Ô (Cell) này bắt buộc nhập.", bad.GetColumnError("SeriNo"), AppSession.Messages.LastOrDefault)
        Assert.AreEqual(2, f.iStatus, "the receipt stays in adding")
        bad.Delete()
        f.JS_ActionBar1.btnSave.PerformClick()

        Assert.AreEqual(1, f.iStatus, AppSession.Messages.LastOrDefault)
        Dim entry = CStr(f.txtEntryID.Text)
        Dim t = Sql("SELECT W.SeriNo, W.StoreID, W.RepairID, W.SeriID FROM WM_tblWarranty W JOIN WM_tblReceipt R ON R.MRowID=W.MRowID WHERE R.EntryID=@E ORDER BY W.iRow", "@E", entry)
        Assert.AreEqual({s1, s2}, t.Rows.Cast(Of DataRow).Select(Function(r) r("SeriNo")).ToArray)
        Assert.That(t.Rows.Cast(Of DataRow).Select(Function(r) r("StoreID") & "/" & r("RepairID") & "/" & r("SeriID")),
                    [Is].EqualTo({"WMT4TN/0NEW/X" & s1, "WMT4TN/0NEW/X" & s2}))
        Assert.AreEqual(1, zalo, "a new receipt offers its Zalo message")
        Assert.AreEqual(2, f.dgvItem.RowCount)

        f.JS_ActionBar1.btnPrint.PerformClick()
        Assert.AreEqual(2, Sql("SELECT * FROM zADMIN1_WM_prtReceipt").Rows.Count)
        Assert.IsTrue(AppSession.Pump(Function() Application.OpenForms.OfType(Of FR_frmPreview).Any, 10), "the receipt print opens")
    End Sub

    <Test> Public Sub MoveHandsPickedTicketsToRepair()
        Dim r = NewReceipt("C", "D")
        Dim f = Open(Of WM_frmMove)("WM", Pick(r, Nothing))
        f.JS_ActionBar1.btnAdd.PerformClick()
        f.cmbObjectID.EditValue = "WMTBP"
        f.cmbStoreID1.EditValue = "WMT4TN" : f.cmbStoreID2.EditValue = "WMT5SC"
        HeaderClick(f, "ToolsCustomHeaderButtonClick", f.tabControl3, "Item")
        Assert.AreEqual(2, f.dgvItem.RowCount, "the picker hands on the two tickets")
        f.JS_ActionBar1.btnSave.PerformClick()
        Assert.AreEqual(1, f.iStatus, AppSession.Messages.LastOrDefault)
        Assert.AreEqual({"WMT5SC", "WMT5SC"}, Where(r))
    End Sub

    <Test> Public Sub WorkRecordsRepairWithPartAndRefusesPartsOutOfStock()
        Dim r = NewReceipt("E")
        Move(r, "WMT4TN", "WMT5SC")
        Dim f = Open(Of WM_frmWork)("WW")
        AppSession.CallPrivate(f, "DataFind", " WHERE (T.SeriNo='" & r.Serials(0) & "')")
        Assert.AreEqual(1, f.dgvList.RowCount)
        f.JS_ActionBar1.btnEdit.PerformClick()
        Assert.AreEqual(3, f.iStatus, AppSession.Messages.LastOrDefault)
        Dim part = f.ItemNew()
        f.cmbRepairID.EditValue = "1PRT" : f.cmbErrorID.EditValue = "WMTE" : f.cmbReasonID.EditValue = "WMTR"
        f.cmbStoreID.EditValue = "WMT5SC" : f.cmbOwnerID.EditValue = "ADMIN"
        part("ItemID") = "WMT-SCREEN" : part("ItemQty") = 99 : part("ServAmt") = 0
        Dim shortage = 0
        AppSession.Answer(Function(d)
                              If TypeOf d Is JS_ShowData Then shortage += 1 : d.DialogResult = DialogResult.Cancel
                              Return True
                          End Function)
        f.JS_ActionBar1.btnSave.PerformClick()
        Assert.AreEqual(1, shortage, "more parts than the parts store holds are refused")
        Assert.AreEqual(3, f.iStatus)
        Dim stock = PartStock()
        part("ItemQty") = 1
        f.JS_ActionBar1.btnSave.PerformClick()
        Assert.AreEqual(1, f.iStatus, "shortages: " & shortage)
        Dim t = Sql("SELECT RepairID, ErrorID, ReasonID FROM WM_tblWarranty WHERE WRowID=@W", "@W", r.Tickets(0)).Rows(0)
        Assert.AreEqual("1PRT/WMTE/WMTR", t(0) & "/" & t(1) & "/" & t(2))
        Assert.AreEqual(stock - 1, PartStock(), "the part leaves the parts store")
    End Sub

    ''' <summary>A part row whose cost is still empty fails its sum, and the next rows are summed all the same.</summary>
    <Test> Public Sub WorkAmountsAreSummedAfterARowWithNoCost()
        Dim parts As New DataTable
        For Each c In {"ItemQty", "UnitCost", "ServAmt"} : parts.Columns.Add(c, GetType(Decimal)) : Next
        Dim calc As New JS_UnitAmt
        Assert.Catch(Sub() calc.AmtCalc(parts.Rows.Add(2D, DBNull.Value, 0D), "ItemQty"))
        Dim row = parts.Rows.Add(2D, 150000D, 0D)
        calc.AmtCalc(row, "UnitCost")
        Assert.AreEqual(300000D, row("ServAmt"))
    End Sub

    <Test> Public Sub RetestRecordsTheTestResult()
        Dim r = Repaired("F", "1PRT", "WMT6KT")
        Dim f = Open(Of WM_frmRetest)("WC")
        AppSession.CallPrivate(f, "DataFind", " WHERE (T.SeriNo='" & r.Serials(0) & "')")
        Assert.AreEqual(1, f.dgvList.RowCount)
        f.JS_ActionBar1.btnEdit.PerformClick()
        f.cmbTestID.EditValue = "RTS1"
        f.JS_ActionBar1.btnSave.PerformClick()
        Assert.AreEqual(1, f.iStatus, AppSession.Messages.LastOrDefault)
        Assert.AreEqual("RTS1/ADMIN", CStr(Sql("SELECT CONCAT(TestID, '/', TesterID) FROM WM_tblWarranty WHERE WRowID=@W", "@W", r.Tickets(0)).Rows(0)(0)))
    End Sub

    <Test> Public Sub ReturnHandsBackTheRepairedUnitAndClosesTheReceipt()
        Dim r = Repaired("G", "2RPR1", "WMT7TH")
        Dim zalo = 0
        Dim f = Open(Of WM_frmReturn)("WT", Function(d)
                                               If TypeOf d Is AD_frmZaloLormenix Then zalo += 1 : d.DialogResult = DialogResult.No
                                               Return True
                                           End Function)
        f.JS_ActionBar1.btnAdd.PerformClick()
        f.cmbStoreID.EditValue = "WMT7TH"
        f.txtBarcode.Text = r.EntryID
        AppSession.CallPrivate(f, "txtSeriScan_KeyDown", f.txtBarcode, New KeyEventArgs(Keys.Enter))
        Assert.AreEqual(1, f.dgvItem.RowCount, "the receipt's open ticket comes in as a line")
        Assert.AreEqual("WMTKH", f.txtObjectID.Text)
        CType(CType(f.dgcItem.DataSource, BindingSource).DataSource, DataTable).Rows(0)("WStatus") = "1T"
        f.JS_ActionBar1.btnSave.PerformClick()
        Assert.AreEqual(1, f.iStatus, AppSession.Messages.LastOrDefault)
        Assert.AreEqual("1T", CStr(Sql("SELECT WStatus FROM WM_tblWarranty WHERE WRowID=@W", "@W", r.Tickets(0)).Rows(0)(0)))
        Assert.AreEqual(2, Closed(r), "every ticket returned closes the receipt")
        Assert.AreEqual(1, zalo)
    End Sub

    <Test> Public Sub StoredTakesOnlyUnrepairableTicketsIntoStock()
        Dim r = NewReceipt("H", "I")
        Move(r, "WMT4TN", "WMT5SC")
        Repair(r.Tickets(0), "3RPR2")
        Repair(r.Tickets(1), "1PRT")
        Move(r, "WMT5SC", "WMT7TH")
        Dim offered As New List(Of String)
        Dim f = Open(Of WM_frmStored)("WS", Pick(r, offered))
        f.JS_ActionBar1.btnAdd.PerformClick()
        f.cmbObjectID.EditValue = "WMTBP"
        f.cmbStoreID1.EditValue = "WMT7TH" : f.cmbStoreID2.EditValue = "WMT1KH" : f.cmbDebtCode.EditValue = "D0"
        AppSession.CallPrivate(f, "btnSelect_Click", f, EventArgs.Empty)
        Assert.AreEqual({r.Serials(0)}, offered.ToArray, "only the can't-repair unit is offered")
        f.JS_ActionBar1.btnSave.PerformClick()
        Assert.AreEqual(1, f.iStatus, AppSession.Messages.LastOrDefault)
        Assert.AreEqual({"WMT1KH", "WMT7TH"}, Where(r))
    End Sub

    <Test> Public Sub SearchFindsTicketsBySerial()
        Dim r = NewReceipt("J")
        Dim f = Open(Of WM_frmSearch)("WZF")
        AppSession.CallPrivate(f, "DataFind", " WHERE (W.SeriNo LIKE N'%" & r.Serials(0) & "%')")
        Assert.AreEqual(1, f.dgbList.RowCount)
        Assert.AreEqual(r.EntryID, f.dgbList.GetRowCellValue(0, "WRID"))
    End Sub

    <Test> Public Sub DashboardPhoneLookUpOpensTheReceiptScreenOnThatPhone()
        NewReceipt("S")
        Dim look = AppSession.OpenDashboard().ucDB22
        look.txtMobile.Text = "0900000001"
        AppSession.CallPrivate(look, "txtMobile_KeyDown", look.txtMobile, New KeyEventArgs(Keys.Enter))
        Dim f = Application.OpenForms.OfType(Of WM_frmReceipt).Single
        Assert.That(f.dgvList.RowCount, [Is].GreaterThan(0))
        Assert.AreEqual("0900000001", f.txtMobile.Text)
    End Sub

    <Test> Public Sub DashboardLookUpOpensTheClosedReceiptScreenOnAnOlderReceipt()
        Dim r = NewReceipt("V")
        AppSession.Exec("UPDATE WM_tblReceipt SET EntryDate = @D WHERE MRowID = @M", "@D", Date.Today.AddDays(-5), "@M", r.MRowID)
        ' The program's culture (Sub Main): in it the receipt screen's own find keeps its default "received today".
        Dim before = Threading.Thread.CurrentThread.CurrentCulture
        Dim culture As New Globalization.CultureInfo("en-US")
        culture.DateTimeFormat.ShortDatePattern = "dd/MM/yyyy"
        Threading.Thread.CurrentThread.CurrentCulture = culture
        Try
            Dim look = AppSession.OpenDashboard().ucDB22
            look.txtWRID.Text = r.EntryID
            AppSession.CallPrivate(look, "txtWRID_KeyDown", look.txtWRID, New KeyEventArgs(Keys.Enter))
            Dim wr = Application.OpenForms.OfType(Of WM_frmReceipt).Single
            AppSession.Pump(Function() wr.txtEntryID.Text = r.EntryID, 5)
            Assert.AreEqual(1, wr.dgvList.RowCount)
            Assert.AreEqual(r.EntryID, wr.txtEntryID.Text)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = before
        End Try
    End Sub

    <Test> Public Sub DashboardLookUpIntoTheOpenReceiptScreenShowsTheAskedReceipt()
        Dim look = AppSession.OpenDashboard().ucDB22
        For Each r In {NewReceipt("T"), NewReceipt("U")}
            look.ParentForm.Activate() ' the user is back on the dashboard
            look.txtWRID.Text = r.EntryID
            AppSession.CallPrivate(look, "txtWRID_KeyDown", look.txtWRID, New KeyEventArgs(Keys.Enter))
            Dim wr = Application.OpenForms.OfType(Of WM_frmReceipt).Single
            AppSession.Pump(Function() wr.txtEntryID.Text = r.EntryID, 5)
            Assert.AreEqual(r.EntryID, wr.txtEntryID.Text)
        Next
    End Sub

    <Test> Public Sub ReportScreensListTheirRowsAndReceiptAndReturnReportsShowTheTickets()
        Dim r = Repaired("K", "1PRT", "WMT7TH")
        Proc("WM_spReturnItem_Save", "@SessionID", "WMTK" & Stamp, "@RowID", "", "@MRowID", "", "@WRowID", r.Tickets(0), "@WStatus", "1T",
             "@ItemID", "WMT-PHONE", "@SeriID", r.SeriIDs(0), "@ItemQty", 1, "@ServiceAmt", 0, "@ReturnAmt", 0, "@RebateAmt", 0, "@Remark", "", "@iRow", 1)
        Proc("WM_spReturn_Save", "@MRowID", "", "@WRMRowID", r.MRowID, "@EntryID", "WMTT" & Stamp, "@EntryDate", Date.Today, "@ObjectID", "WMTKH",
             "@StoreID", "WMT7TH", "@OwnerID", "ADMIN", "@BranchID", "CN01", "@Memo1", "", "@Memo2", "", "@CreatorID", "ADMIN", "@MenuID", "WT",
             "@iSave", 2, "@SessionID", "WMTK" & Stamp)
        Dim main = AppSession.OpenMain()
        Dim shown As New Dictionary(Of String, Object())
        For Each menu In {"WM11", "WM12", "WM13", "WM14", "WM15", "WM16", "WM17", "WM18", "WM19", "WM31", "WM29"}
            JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = menu})
            Dim f = main.MdiChildren.Cast(Of JS_Form).Single(Function(x) x.MenuAllow.MenuID = menu)
            Dim bar = CType(f.GetType().GetField("_JS_PrintBar1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), JS_PrintBar)
            bar.btnGrid.PerformClick()
            Dim grid = CType(f.GetType().GetField("_dgbGrid", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), JS_GridBanded)
            shown(menu) = Enumerable.Range(0, grid.RowCount).Select(Function(i) grid.GetRowCellValue(i, "EntryID")).ToArray
        Next
        Assert.IsEmpty(AppSession.Messages, "no report complains")
        Assert.That(shown("WM13"), Does.Contain(r.EntryID), "the receipt report lists the receipt")
        Assert.That(shown("WM15"), Does.Contain("WMTT" & Stamp), "the return report lists the return")
        Assert.That(shown("WM11"), Does.Contain(r.EntryID))
    End Sub

    <Test> Public Sub PickerOffersOnlyRepairedUnitsToTestAndOnlyPassedOnesOnToReturn()
        Dim r = NewReceipt("L", "M", "N")
        Move(r, "WMT4TN", "WMT5SC")
        Repair(r.Tickets(0), "1PRT") : Repair(r.Tickets(2), "2RPR1")
        Dim offered As New List(Of String)
        Dim f = Open(Of WM_frmMove)("WM", Pick(r, offered, False))
        f.JS_ActionBar1.btnAdd.PerformClick()
        f.cmbStoreID1.EditValue = "WMT5SC" : f.cmbStoreID2.EditValue = "WMT6KT"
        HeaderClick(f, "ToolsCustomHeaderButtonClick", f.tabControl3, "Item")
        Assert.AreEqual({r.Serials(0), r.Serials(2)}, offered.ToArray, "a unit not repaired yet stays in repair")
        Move(r, "WMT5SC", "WMT6KT")
        Proc("WM_spRetest_Save", "@WRowID", r.Tickets(0), "@TestID", "RTS2", "@TesterID", "ADMIN", "@TestedDate", Date.Today, "@TestedNote", "", "@MenuID", "WC")
        offered.Clear()
        f.cmbStoreID1.EditValue = "WMT6KT" : f.cmbStoreID2.EditValue = "WMT7TH"
        HeaderClick(f, "ToolsCustomHeaderButtonClick", f.tabControl3, "Item")
        Assert.AreEqual({r.Serials(2)}, offered.ToArray, "a unit that failed its test does not go on to the return store")
    End Sub

    <Test> Public Sub ReturnRefusesTheSameUnitBackWhenItCouldNotBeRepaired()
        Dim r = Repaired("P", "3RPR2", "WMT7TH")
        Dim f = Open(Of WM_frmReturn)("WT")
        f.JS_ActionBar1.btnAdd.PerformClick()
        f.cmbStoreID.EditValue = "WMT7TH"
        f.txtBarcode.Text = r.EntryID
        AppSession.CallPrivate(f, "txtSeriScan_KeyDown", f.txtBarcode, New KeyEventArgs(Keys.Enter))
        Dim line = CType(CType(f.dgcItem.DataSource, BindingSource).DataSource, DataTable).Rows(0)
        line("WStatus") = "1T"
        f.JS_ActionBar1.btnSave.PerformClick()
        Assert.AreEqual(2, f.iStatus)
        Assert.AreEqual("Hàng Can't repair không được trả đúng.", line.GetColumnError("RepairName"))
        Assert.AreEqual("00", CStr(Sql("SELECT WStatus FROM WM_tblWarranty WHERE WRowID=@W", "@W", r.Tickets(0)).Rows(0)(0)))
    End Sub

    <Test> Public Sub MovePrintShowsItsSignersTitlesAndNames()
        Dim r = NewReceipt("Q")
        Move(r, "WMT4TN", "WMT5SC")
        Dim f = Open(Of WM_frmMove)("WM")
        AppSession.CallPrivate(f, "DataFind", " WHERE (G.TransID='WM' AND G.MRowID IN (SELECT MRowID FROM IM_tblItemDetail WHERE WRowID='" & r.Tickets(0) & "'))")
        Dim pv = ReportTests.Preview(CType(f.MdiParent, AD_frmMain), Sub() f.JS_ActionBar1.btnPrint.PerformClick())
        Dim text = ReportTests.PageText(pv)
        StringAssert.Contains("Người giao", text)
        StringAssert.Contains("Người nhận", text)
        StringAssert.Contains(" - " & Date.Today.ToString("dd/MM/yyyy") & vbLf, text, "the voucher's date")
        StringAssert.Contains("Số dòng: 1 SL: 1" & vbLf, text)
        ' A signer row: both titles, each with its name under it.
        Dim lines = ReportTests.SignedText(pv).Split(CChar(vbLf))
        Assert.That(lines, Has.Member("Chức danh 1").And.Member("Người ký 1").And.Member("Chức danh 2").And.Member("Người ký 2"))
    End Sub

    <Test> Public Sub DebtTrialCountsAUnitPutIntoStockAsNoLongerHeld()
        Dim r = Repaired("R", "3RPR2", "WMT7TH")
        Move(r, "WMT7TH", "WMT1KH", "WS")
        Dim f = Open(Of WM_rptDebtTrial)("WM31")
        f.JS_PrintBar1.btnGrid.PerformClick()
        Dim i = Enumerable.Range(0, f.dgbGrid.RowCount).Single(Function(n) r.EntryID.Equals(f.dgbGrid.GetRowCellValue(n, "EntryID")))
        Assert.AreEqual({1D, 0D}, {CDec(f.dgbGrid.GetRowCellValue(i, "ItemQtyC")), CDec(f.dgbGrid.GetRowCellValue(i, "ItemQtyD"))}, "returned / still held")
    End Sub

    <Test> Public Sub SortedListsPrintAndSaveTheRowShown()
        ' Each list is sorted against the order its find returns; the first row shown is the one acted on.
        Dim w = NewReceipt("W"), x = NewReceipt("X")
        Dim wr = Open(Of WM_frmReceipt)("WR")
        AppSession.CallPrivate(wr, "DataFind", " WHERE (G.MRowID IN ('" & w.MRowID & "','" & x.MRowID & "'))")
        ShowFirst(wr.dgvList, "EntryID", DevExpress.Data.ColumnSortOrder.Ascending)
        wr.JS_ActionBar1.btnPrint.PerformClick()
        Assert.AreEqual({w.MRowID}, Column("SELECT DISTINCT WRMRowID FROM zADMIN1_WM_prtReceipt"), "the receipt print")

        Dim y = NewReceipt("Y"), z = NewReceipt("Z")
        For Each r In {y, z} : Move(r, "WMT4TN", "WMT5SC") : Next
        Dim serials = " WHERE (T.SeriNo IN ('" & y.Serials(0) & "','" & z.Serials(0) & "'))"
        Dim ww = Open(Of WM_frmWork)("WW")
        AppSession.CallPrivate(ww, "DataFind", serials)
        ShowFirst(ww.dgvList, "WRID", DevExpress.Data.ColumnSortOrder.Descending)
        ww.JS_ActionBar1.btnPrint.PerformClick()
        Assert.AreEqual({z.Tickets(0)}, Column("SELECT DISTINCT WRowID FROM zADMIN1_WM_prtWork"), "the repair print")

        For Each r In {y, z} : Repair(r.Tickets(0), "1PRT") : Move(r, "WMT5SC", "WMT6KT") : Next
        Dim wc = Open(Of WM_frmRetest)("WC")
        AppSession.CallPrivate(wc, "DataFind", serials)
        ShowFirst(wc.dgvList, "WRID", DevExpress.Data.ColumnSortOrder.Descending)
        wc.JS_ActionBar1.btnEdit.PerformClick()
        wc.cmbTestID.EditValue = "RTS1"
        wc.JS_ActionBar1.btnSave.PerformClick()
        Assert.AreEqual(1, wc.iStatus, AppSession.Messages.LastOrDefault)
        Assert.AreEqual({"", "RTS1"}, Column("SELECT IFNULL(TestID, '') FROM WM_tblWarranty WHERE WRowID IN (@Y, @Z) ORDER BY WRowID = @Z",
                                            "@Y", y.Tickets(0), "@Z", z.Tickets(0)), "the retest saved")
    End Sub

    ' ---- helpers ---------------------------------------------------------------------------------------------------
    Private Class Receipt
        Public MRowID, EntryID As String
        Public Serials As New List(Of String), Tickets As New List(Of String), SeriIDs As New List(Of String)
    End Class

    ''' <summary>A saved receipt (through the procedures the receipt screen calls) of phones with these serial tags.</summary>
    Private Shared Function NewReceipt(ParamArray tags() As String) As Receipt
        Dim r As New Receipt With {.EntryID = "WMT" & tags(0) & Stamp}
        Dim session = JS_Funs.JS_NewID()
        For i = 0 To tags.Length - 1
            r.Serials.Add(Serial(tags(i)))
            Proc("WM_spReceiptItem_Save1", "@SessionID", session, "@WRowID", "", "@MRowID", "", "@ItemID", "WMT-PHONE", "@SeriNo", r.Serials(i),
                 "@SoldDate", Date.Today, "@TagsDate", Date.Today, "@ItemQty", 1, "@ServiceAmt", 0, "@RebateAmt", 0, "@Remark", "", "@iRow", i + 1, "@CreatorID", "ADMIN")
        Next
        r.MRowID = CStr(Proc("WM_spReceipt_Save", "@MRowID", "", "@EntryID", r.EntryID, "@EntryDate", Date.Today, "@DueDate", Date.Today.AddDays(3),
            "@ObjectID", "WMTKH", "@BranchID", "CN01", "@StoreID", "WMT4TN", "@OwnerID", "ADMIN", "@KindID", "1BH", "@Contact", "Anh Thử",
            "@Mobile", "0900000001", "@Addr", "", "@Memo1", "", "@Memo2", "", "@CreatorID", "ADMIN", "@MenuID", "WR", "@iSave", 2,
            "@SessionID", session).Rows(0)("MRowID"))
        For Each t As DataRow In Sql("SELECT WRowID, SeriID FROM WM_tblWarranty WHERE MRowID=@M ORDER BY iRow", "@M", r.MRowID).Rows
            r.Tickets.Add(CStr(t(0))) : r.SeriIDs.Add(CStr(t(1)))
        Next
        Return r
    End Function

    ''' <summary>A one-unit receipt handed to repair, repaired with this result and handed on to this store.</summary>
    Private Shared Function Repaired(tag As String, result As String, store As String) As Receipt
        Dim r = NewReceipt(tag)
        Move(r, "WMT4TN", "WMT5SC")
        Repair(r.Tickets(0), result)
        Move(r, "WMT5SC", store)
        Return r
    End Function

    ''' <summary>A handover voucher (TransID WM, as WM_frmMove saves it; WS as WM_frmStored does) of every open ticket of the receipt.</summary>
    Private Shared Sub Move(r As Receipt, store1 As String, store2 As String, Optional trans As String = "WM")
        Dim session = JS_Funs.JS_NewID()
        For i = 0 To r.Tickets.Count - 1
            Proc("IM_spItemDetail_Save", "@SessionID", session, "@RowID", "", "@MRowID", "", "@ItemID", "WMT-PHONE", "@SeriID", r.SeriIDs(i),
                 "@SeriNo", r.Serials(i), "@ItemQty", 1, "@Remark", "", "@iTrans", 0, "@OffsetID", 0, "@WRowID", r.Tickets(i), "@iRow", i + 1, "@CreatorID", "ADMIN")
        Next
        Proc("IM_spItem_Save", "@MRowID", "", "@EntryID", "WMTM" & JS_Funs.JS_NewID(), "@EntryDate", Date.Today, "@ObjectID", "WMTBP", "@StoreID1", store1,
             "@StoreID2", store2, "@OwnerID1", "ADMIN", "@OwnerID2", "ADMIN", "@DebtCode", "D0", "@DebtorID", "", "@MOMRowID", "", "@BranchID", "CN01",
             "@TransID", trans, "@Memo1", "", "@Memo2", "", "@CreatorID", "ADMIN", "@MenuID", trans, "@iSave", 2, "@SessionID", session)
    End Sub

    ''' <summary>The repair result of a ticket, as WM_frmWork saves it (no parts).</summary>
    Private Shared Sub Repair(ticket As String, result As String)
        Proc("WM_spWork_Save", "@MRowID", "", "@EntryID", "", "@EntryDate", Date.Today, "@WRowID", ticket, "@StoreID", "WMT5SC", "@OwnerID", "ADMIN",
             "@ErrorID", "WMTE", "@ReasonID", "WMTR", "@RepairID", result, "@RepairedNote", "", "@CreatorID", "ADMIN", "@MenuID", "WW", "@SessionID", JS_Funs.JS_NewID())
    End Sub

    ''' <summary>Answers the warranty picker: notes the receipt's units it offers; with tick, ticks them and presses
    ''' "Chọn", else closes it.</summary>
    Private Shared Function Pick(r As Receipt, offered As List(Of String), Optional tick As Boolean = True) As Func(Of Form, Boolean)
        Return Function(d)
                   Dim w = TryCast(d, WM_frmWarranty)
                   If w Is Nothing Then Return False
                   For i = 0 To w.dgvList.RowCount - 1
                       Dim row = w.dgvList.GetDataRow(i)
                       If Not r.Serials.Contains(CStr(row("SeriNo"))) Then Continue For
                       offered?.Add(CStr(row("SeriNo")))
                       If tick Then w.dgvList.CheckSelection.SelectRow(row, True)
                   Next
                   If w.dgvList.CheckSelection.SelectedCount = 0 Then w.DialogResult = DialogResult.Cancel Else w.JS_PrintBar1.btnPrint.PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>The store each ticket of the receipt is in now.</summary>
    Private Shared Function Where(r As Receipt) As String()
        Proc("WM_spWarranty_Set", "@SessionID", "", "@iSession", 0)
        Return Sql("SELECT StoreID FROM WM_tblWarranty WHERE MRowID=@M ORDER BY iRow", "@M", r.MRowID).Rows.Cast(Of DataRow).Select(Function(x) CStr(x(0))).ToArray
    End Function

    ''' <summary>Sorts a list grid on a column and shows its first row.</summary>
    Private Shared Sub ShowFirst(grid As DevExpress.XtraGrid.Views.Grid.GridView, field As String, order As DevExpress.Data.ColumnSortOrder)
        grid.SortInfo.Add(New DevExpress.XtraGrid.Columns.GridColumnSortInfo(grid.Columns.ColumnByFieldName(field), order))
        grid.FocusedRowHandle = 0
    End Sub

    Private Shared Function Column(text As String, ParamArray args() As Object) As Object()
        Return Sql(text, args).Rows.Cast(Of DataRow).Select(Function(r) r(0)).ToArray
    End Function

    Private Shared Function Closed(r As Receipt) As Integer
        Return CInt(Sql("SELECT iClosed FROM AD_tblEntry WHERE MRowID=@M", "@M", r.MRowID).Rows(0)(0))
    End Function

    Private Shared Function PartStock() As Decimal
        Return CDec(Sql("SELECT IFNULL(SUM(ItemQty), 0) FROM IM_vwStock WHERE StoreID='WMT5SC' AND ItemID='WMT-SCREEN'").Rows(0)(0))
    End Function

    ''' <summary>Presses a tab control's header button (by its Tag) through the form's own handler.</summary>
    Private Shared Sub HeaderClick(f As Form, handler As String, tabs As DevExpress.XtraTab.XtraTabControl, tag As String)
        Dim button = tabs.CustomHeaderButtons.Cast(Of DevExpress.XtraTab.Buttons.CustomHeaderButton).First(Function(b) tag.Equals(b.Tag))
        AppSession.CallPrivate(f, handler, tabs, New DevExpress.XtraTab.ViewInfo.CustomHeaderButtonEventArgs(button, Nothing))
    End Sub

    Private Shared Function Proc(name As String, ParamArray args() As Object) As DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = name
            .SqlParaClear()
            For i = 0 To args.Length - 1 Step 2
                .SqlParaAdd(CStr(args(i)), args(i + 1))
            Next
            Return .ReturnDataTable()
        End With
    End Function

    Private Shared Function Serial(tag As String) As String
        Return "WMT" & tag & Stamp
    End Function

    Private Shared Function Open(Of T As Form)(menu As String, Optional dialogs As Func(Of Form, Boolean) = Nothing) As T
        Dim main = AppSession.OpenMain()
        AppSession.Answer(dialogs)
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = menu})
        AppSession.Pump(Function() main.MdiChildren.OfType(Of T).Any, 10)
        Return main.MdiChildren.OfType(Of T).Single
    End Function
End Class
