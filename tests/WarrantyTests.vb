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
        Assert.AreEqual("Ô (Cell) này bắt buộc nhập.", bad.GetColumnError("SeriNo"), "an item with serials needs its serial")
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

    ' ---- helpers ---------------------------------------------------------------------------------------------------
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

    Private Shared Function Sql(text As String, ParamArray args() As Object) As DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = text
            .SqlParaClear()
            For i = 0 To args.Length - 1 Step 2
                .SqlParaAdd(CStr(args(i)), args(i + 1))
            Next
            Return .ReturnDataTable()
        End With
    End Function

    Private Shared Sub Exec(text As String, ParamArray args() As Object)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = text
            .SqlParaClear()
            For i = 0 To args.Length - 1 Step 2
                .SqlParaAdd(CStr(args(i)), args(i + 1))
            Next
            Assert.IsTrue(.ExecNonQuery(), text)
        End With
    End Sub
End Class
