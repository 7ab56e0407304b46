Imports Normevel.Libs

' The inventory vouchers and reports behind the login (issue 15): stores IMK1/IMK2, items IMTA (plain) and IMTB
' (serials IMTB-1, IMTB-2) and object IMTO are this fixture's own rows; each test first removes the vouchers on its
' items, so runs start from no stock.
<TestFixture, Apartment(Threading.ApartmentState.STA), NonParallelizable>
Public Class InventoryTests
    <SetUp> Public Sub Catalog()
        AppSession.SignIn()
        Exec("DELETE FROM AD_tblEntry WHERE MRowID IN (SELECT MRowID FROM IM_tblItemDetail WHERE ItemID LIKE 'IMT%')")
        Exec("DELETE FROM IM_tblItem WHERE MRowID NOT IN (SELECT MRowID FROM AD_tblEntry)")
        Exec("DELETE FROM IM_tblItemDetail WHERE ItemID LIKE 'IMT%'")
        Exec("DELETE FROM CL_tblStoreList WHERE StoreID IN ('IMK1','IMK2')")
        Exec("INSERT INTO CL_tblStoreList (StoreID, StoreName, BranchID, KindID, CreatedDate) VALUES ('IMK1','Kho IM 1','CN01','1KH',NOW()), ('IMK2','Kho IM 2','CN01','1KH',NOW())")
        Exec("REPLACE INTO CL_tblItemCate (ItemCateID, ItemCateName, KindID, CreatedDate) VALUES ('IMTC','Nhóm IM','1HH',NOW())")
        Exec("REPLACE INTO CL_tblItemList (ItemID, ItemName, ItemCateID, UMName, Model, IsSeri, CreatedDate) VALUES ('IMTA','Hàng A','IMTC','Cái','MA',0,NOW()), ('IMTB','Hàng B','IMTC','Cái','MB',1,NOW())")
        Exec("REPLACE INTO CL_tblItemSeri (SeriID, ItemID, SeriNo, CreatedDate) VALUES ('IMTS1','IMTB','IMTB-1',NOW()), ('IMTS2','IMTB','IMTB-2',NOW())")
        Exec("REPLACE INTO CL_tblObjectList (ObjectID, ObjectName, IsVendor, IsDepart, CreatedDate) VALUES ('IMTO','Nhà cung cấp IM',1,1,NOW())")
    End Sub

    <TearDown> Public Sub CloseForms()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If TypeOf f Is JS_Form Then CType(f, JS_Form).CanClose = True
            f.Dispose()
        Next
        JS_Common.JS_MainForm = Nothing
        AppSession.Messages.Clear()
    End Sub

    ' The walk of a new user: receive three items (one with two serials) into IMK1, move part to IMK2, issue one out
    ' to NV01 as a goods debt; the stock trial, stock card, serial history and debt trial show what they give.
    <Test> Public Sub VouchersMoveTheStockThatTheReportsShow()
        Dim main = AppSession.OpenMain()
        Dim ii = Voucher(Of IM_frmInside)(main, "II")
        ii.cmbObjectID.EditValue = "IMTO"
        ii.cmbStoreID.EditValue = "IMK1"
        AddLine(ii, "IMTA", "", 3)
        AddLine(ii, "IMTB", "IMTB-1", 1)
        AddLine(ii, "IMTB", "IMTB-2", 1)
        Save(ii)
        Assert.That(ii.txtEntryID.Text, Does.StartWith("II01" & Date.Today.ToString("yyMM")), "numbered by AD_tblTransList")

        Dim it = Voucher(Of IM_frmMove)(main, "IT")
        it.cmbObjectID.EditValue = "IMTO"
        it.cmbStoreID1.EditValue = "IMK1"
        it.cmbStoreID2.EditValue = "IMK2"
        it.txtMemo1.Text = "Chuyển kho"
        AddLine(it, "IMTA", "", 2)
        AddLine(it, "IMTB", "IMTB-1", 1)
        Save(it)

        Dim ie = Voucher(Of IM_frmInside)(main, "IE")
        ie.cmbObjectID.EditValue = "IMTO"
        ie.cmbStoreID.EditValue = "IMK1"
        ie.cmbDebtCode.EditValue = "D1"
        ie.cmbDebtorID.EditValue = "NV01"
        AddLine(ie, "IMTA", "", 1)
        Save(ie)

        Dim trial = Report(Of IM_rptStoreTrial)(main, "IM11")
        Assert.That(Rows(trial, "StoreID", "ItemID", "Serial", "ItemQtyA", "ItemQtyB", "ItemQtyC", "ItemQtyD"), [Is].EqualTo({
            "IMK1 IMTA  0 3 3 0", "IMK1 IMTB IMTB-1 0 1 1 0", "IMK1 IMTB IMTB-2 0 1 0 1",
            "IMK2 IMTA  0 2 0 2", "IMK2 IMTB IMTB-1 0 1 0 1"}))
        Dim card = Report(Of IM_rptStoreCard)(main, "IM13")
        Assert.That(Rows(card, "StoreID", "ItemID", "TransID", "ItemQtyB", "ItemQtyC", "ItemQtyD").Where(Function(r) r.StartsWith("IMK1 IMTA")),
                    [Is].EqualTo({"IMK1 IMTA II 3 0 3", "IMK1 IMTA IT 0 2 1", "IMK1 IMTA IE 0 1 0"}))
        Dim debts = Report(Of IM_rptDebtTrial)(main, "IM31")
        Assert.That(Rows(debts, "DebtorID", "ItemID", "ItemQtyB", "ItemQtyD"), [Is].EqualTo({"NV01 IMTA 1 1"}))

        JS_Subs.JS_ShowEntry("IM19", "IMTB-1", "IMTS1")
        AppSession.Pump(Function() False, 1)
        Dim seri = main.MdiChildren.OfType(Of IM_rptSeriInfo).Single
        Assert.That(Rows(seri.dgvStore, "TransID", "StoreID", "QtyIn", "QtyOut"), [Is].EqualTo({"II IMK1 1 0", "IT IMK1 0 1", "IT IMK2 1 0"}))
        Assert.AreEqual("IMK2", seri.txtStoreID.Text, "where the serial is now")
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
        ii.cmbObjectID.EditValue = "IMTO"
        AddLine(ii, "IMTA", "", 2)
        Press(ii, "btnSave_Click")
        Assert.AreEqual(2, ii.iStatus)
        Assert.IsNotEmpty(JS_Common.JS_ErrorPro.GetError(ii.cmbStoreID), "the store field tells what is missing")
        ii.cmbStoreID.EditValue = "IMK1"
        Save(ii)

        Dim ie = Voucher(Of IM_frmInside)(main, "IE")
        ie.cmbObjectID.EditValue = "IMTO"
        ie.cmbStoreID.EditValue = "IMK1"
        AddLine(ie, "IMTA", "", 3)
        Press(ie, "btnSave_Click")
        Assert.AreEqual(2, ie.iStatus, "refused")
        Assert.AreEqual("IMTA 2", String.Join(";", shortage.Rows.Cast(Of DataRow).Select(Function(r) r("ItemID") & " " & CDec(r("QtyBal")).ToString("0"))))
        Assert.AreEqual("", Scalar("SELECT MRowID FROM IM_tblItemDetail WHERE ItemID = 'IMTA' AND ItemQty = 3"))
        CType(Member(ie, "List"), IM_clsItem).ItemData.Rows(0)("ItemQty") = 2
        Save(ie)
        shortage = Nothing
        CallPrivate(ie, "Copy")
        Press(ie, "btnSave_Click")
        Assert.AreEqual("IMTA 0", String.Join(";", shortage.Rows.Cast(Of DataRow).Select(Function(r) r("ItemID") & " " & CDec(r("QtyBal")).ToString("0"))), "a copy is checked too")
        Press(ie, "btnUndo_Click")

        shortage = Nothing
        ii.Activate()
        Press(ii, "btnDel_Click")
        Assert.IsNotNull(shortage, "deleting the receipt would leave IMK1 below zero")
        Assert.AreEqual(ii.txtEntryID.Text, Scalar("SELECT EntryID FROM AD_tblEntry WHERE MRowID = '" & ii.txtMRowID.Text & "'"))
    End Sub

    ' One voucher through its life: edit, undo, copy, close (no edit) and reopen, renumber, delete.
    <Test> Public Sub VoucherIsEditedCopiedClosedRenumberedAndDeleted()
        Dim main = AppSession.OpenMain()
        Dim ii = Voucher(Of IM_frmInside)(main, "II")
        ii.cmbObjectID.EditValue = "IMTO"
        ii.cmbStoreID.EditValue = "IMK1"
        AddLine(ii, "IMTA", "", 3)
        Save(ii)
        Dim key = ii.txtMRowID.Text
        Dim lines = Function() Scalar("SELECT CONCAT(COUNT(*), ' ', CAST(SUM(ItemQty) AS INT)) FROM IM_tblItemDetail WHERE ItemID LIKE 'IMT%'")
        Dim List = CType(Member(ii, "List"), IM_clsItem)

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
                                  CType(f, AD_frmChangeKey).txtEntryID2.Text = "IMT-R1"
                                  CallPrivate(f, "JS_ActionBar1_ClickSave", f, EventArgs.Empty)
                              End If
                              Return True
                          End Function)
        ii.btnAutoID.PerformClick()
        Assert.AreEqual("IMT-R1", ii.txtEntryID.Text)
        Assert.AreEqual("IMT-R1", Scalar("SELECT EntryID FROM AD_tblEntry WHERE MRowID = '" & ii.txtMRowID.Text & "'"))

        Press(ii, "btnDel_Click")
        Assert.AreEqual("", Scalar("SELECT EntryID FROM AD_tblEntry WHERE EntryID = 'IMT-R1'"))
        Assert.AreEqual("1 4", lines())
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
        CType(Member(f, "JS_ItemListed"), JS_PrintListed).Text = "IMT*"
        CallPrivate(f, "Print", CByte(2))
        Return f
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

    Private Shared Sub Exec(sql As String)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = sql
            .SqlParaClear()
            Assert.IsTrue(.ExecNonQuery(), sql)
        End With
    End Sub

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
