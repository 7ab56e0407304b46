Imports Normevel.Libs

' The catalog screens (CL_) behind the login: each opens from the menu as the program opens it, and its own buttons
' add, save, edit, copy, find and delete rows through the CL_ procedures. Test rows carry codes starting with ZT.
<TestFixture, Apartment(Threading.ApartmentState.STA), NonParallelizable>
Public Class CatalogTests
    Private Main As AD_frmMain

    <SetUp> Public Sub Open()
        Main = AppSession.OpenMain()
        For Each t In {"StoreList|StoreID", "ItemGrp|ItemGrpID", "ItemCate|ItemCateID", "ItemList|ItemID", "ItemSeri|ItemID",
                       "ErrorList|ErrorID", "ReasonList|ReasonID", "ProvinceList|ProvinceID", "ObjectList|ObjectID",
                       "ObjectCate|ObjCateID", "PRList|PRID", "ServFee|ServFeeID", "UserAllow|EntryID"}
            Sql($"DELETE FROM CL_tbl{t.Split("|"c)(0)} WHERE {t.Split("|"c)(1)} LIKE 'ZT%'")
        Next
    End Sub

    <TearDown> Public Sub CloseForms()
        JS_Common.JS_LoginID = "ADMIN"
        AppSession.CloseForms()
        AppSession.Messages.Clear()
    End Sub

    ''' <summary>Each catalog from its menu: add a row and save, edit and lock it, undo an edit, copy it (Ctrl+N) under
    ''' another code, find both through the find bar, delete one after the confirmation; Ctrl+N on an empty list does
    ''' nothing. The first field is the code, the second the name.</summary>
    <TestCase("CLS", "StoreList", "txtStoreID|txtStoreName|cmbBranchID|cmbKindID", "ZTS1|Kho thử|CN01|1KH")>
    <TestCase("CLG", "ItemGrp", "txtItemGrpID|txtItemGrpName|txtUMName", "ZTG1|Máy giặt|Cái")>
    <TestCase("CLC", "ItemCate", "txtItemCateID|txtItemCateName|cmbItemGrpID|txtUMName", "ZTC1|Máy giặt cửa trước|ZTG1|Cái")>
    <TestCase("CLI", "ItemList", "txtItemID|txtItemName|txtUMName|cmbItemCateID|txtModel", "ZTI1|Máy giặt 8kg|Cái|ZTC1|WF8")>
    <TestCase("CLE", "ErrorList", "txtErrorID|txtErrorName|txtErrorFix", "ZTE1|Không vắt|Thay dây curoa")>
    <TestCase("CLT", "ReasonList", "txtReasonID|txtReasonName|txtTypeCode", "ZTT1|Lỗi nhà sản xuất|NSX")>
    <TestCase("CLP", "ProvinceList", "txtProvinceID|txtProvinceName", "ZTP1|Cần Thơ")>
    <TestCase("CLO", "ObjectList", "txtObjectID|txtObjectName|txtAddr|cmbObjCateID|cmbProvinceID|txtMobile", "ZTO1|Cửa hàng Minh Phát|5 Lê Lợi|ZTOG|ZTP1|0909000111")>
    <TestCase("CLOG", "ObjectCate", "txtObjCateID|txtObjCateName", "ZTOG|Đại lý")>
    <TestCase("CLPR", "PRList", "txtPRID|txtPRName|cmbKindID", "ZTR1|Thu phí sửa chữa|T")>
    <TestCase("CLF", "ServFee", "txtServFeeID|txtServFeeName", "ZTF1|Phí kiểm tra")>
    Public Sub CatalogScreenJobs(menuID As String, table As String, fields As String, values As String)
        Select Case menuID      ' the rows its pickers offer
            Case "CLC" : Sql("CALL CL_spItemGrp_Save('ZTG1', 'Máy giặt', 'Cái', 0, 'ADMIN', 'CLG', 2)")
            Case "CLI" : Sql("CALL CL_spItemCate_Save('ZTC1', 'Máy giặt', '', 'Cái', '1HH', 12, 0, 0, 0, 'ADMIN', 'CLC', 2)")
            Case "CLO"
                Sql("CALL CL_spObjectCate_Save('ZTOG', 'Đại lý', 0, 'ADMIN', 'CLOG', 2)")
                Sql("CALL CL_spProvinceList_Save('ZTP1', 'Cần Thơ', '', 0, 'ADMIN', 'CLP', 2)")
        End Select
        Dim f = OpenScreen(menuID)
        Dim names = fields.Split("|"c), vals = values.Split("|"c)
        Dim key = names(0).Substring(3), nameCol = names(1).Substring(3)
        Dim count = Function() CInt(Sql($"SELECT COUNT(*) FROM CL_tbl{table} WHERE {key} LIKE '{vals(0)}%'"))
        AddRow(f, names, vals)
        Assert.AreEqual(1, f.iStatus, "saved")
        Assert.AreEqual(vals(1), Sql($"SELECT {nameCol} FROM CL_tbl{table} WHERE {key}='{vals(0)}'"))
        For i = 2 To names.Length - 1
            Assert.AreEqual(vals(i), Sql($"SELECT {names(i).Substring(3)} FROM CL_tbl{table} WHERE {key}='{vals(0)}'"), names(i))
        Next

        Bar(f, "btnEdit")
        Ctl(f, names(1)).Text = vals(1) & " mới"
        CallByName(Ctl(f, "chkIsLocked"), "Checked", CallType.Let, True)
        Bar(f, "btnSave")
        Assert.AreEqual(vals(1) & " mới|1", Sql($"SELECT CONCAT({nameCol}, '|', IsLocked) FROM CL_tbl{table} WHERE {key}='{vals(0)}'"), "edited and locked")
        Bar(f, "btnEdit")
        Ctl(f, names(1)).Text = "?"
        Bar(f, "btnUndo")
        Assert.AreEqual(vals(1) & " mới", GridView(f).GetRowCellValue(GridView(f).FocusedRowHandle, nameCol), "undone")
        Assert.AreEqual(1, f.iStatus)

        AppSession.CallPrivate(f, "Copy")
        Ctl(f, names(0)).Text = vals(0) & "C"
        Bar(f, "btnSave")
        Assert.AreEqual(2, count(), "copied")

        Find(f, key, vals(0) & "*")
        Assert.AreEqual(2, GridView(f).RowCount, "found through the find bar")
        Bar(f, "btnDel")
        Assert.AreEqual(1, count(), "deleted")
        Assert.AreEqual(1, GridView(f).RowCount)
        Find(f, key, "ZZZZ*")
        AppSession.CallPrivate(f, "Copy")
        Assert.AreEqual(0, f.iStatus, "nothing to copy in an empty list")
    End Sub

    ''' <summary>Undo of an edit while the name's editor still has the focus (the action bar's buttons take none):
    ''' the editor shows the row's name again and the row keeps it.</summary>
    <Test> Public Sub UndoWithTheEditorFocused()
        Dim f = OpenScreen("CLS")
        AddRow(f, {"txtStoreID", "txtStoreName", "cmbBranchID", "cmbKindID"}, {"ZTS1", "Kho A", "CN01", "4TN"})
        Bar(f, "btnEdit")
        Dim name = CType(Ctl(f, "txtStoreName"), DevExpress.XtraEditors.TextEdit)
        name.Focus()
        name.MaskBox.Text = "?"
        Bar(f, "btnUndo")
        Assert.AreEqual("Kho A", name.Text)
        Assert.AreEqual("Kho A", GridView(f).GetRowCellValue(GridView(f).FocusedRowHandle, "StoreName"))
    End Sub

    ''' <summary>The screen's own checks: a required field left empty and a code that exists are refused before
    ''' the save; the save procedure itself refuses an existing code too.</summary>
    <Test> Public Sub SavingAnExistingCodeIsRefused()
        Dim f = OpenScreen("CLI")
        Dim names = {"txtItemID", "txtItemName", "txtUMName"}
        AddRow(f, names, {"ZTI1", "Tủ lạnh", "Cái"})
        AddRow(f, names, {"ZTI2", "", "Cái"})
        Assert.AreEqual(2, f.iStatus, "a missing name keeps the row open")
        Assert.AreEqual("Dữ liệu này bắt buộc nhập.", JS_Common.JS_ErrorPro.GetError(Ctl(f, "txtItemName")))
        Ctl(f, "txtItemID").Text = "ZTI1"
        Ctl(f, "txtItemName").Text = "Tủ đông"
        Bar(f, "btnSave")
        Assert.AreEqual(2, f.iStatus)
        Assert.AreEqual("Mã danh mục này bị trùng.", JS_Common.JS_ErrorPro.GetError(Ctl(f, "txtItemID")))
        Assert.AreEqual("Tủ lạnh", Sql("SELECT ItemName FROM CL_tblItemList WHERE ItemID='ZTI1'"))

        Dim grp As New CL_clsItemGrp With {.MenuID = "CLG"}
        grp.ListLoad(" WHERE (G.ItemGrpID='ZT')")
        grp.ListAdd()
        grp.ListPosition()!ItemGrpID = "ZTG9" : grp.ListPosition()!ItemGrpName = "A" : grp.iSave = 2
        Assert.IsTrue(grp.ListSave())
        Assert.IsFalse(grp.ListSave(), "the procedure refuses a second add of the code")
    End Sub

    ''' <summary>Serials of an item: the server makes the SeriID and the screen shows it; a serial number the item
    ''' has already is refused; the picker opened by the stock screens lists only that item's serials.</summary>
    <Test> Public Sub SerialsOfAnItem()
        Sql("CALL CL_spItemList_Save('', 'ZTI1', 'Máy lọc nước', 'Cái', '', 2, '', '', 1, 0, 'ADMIN', 'CLI', 2)")
        Sql("CALL CL_spItemList_Save('', 'ZTI2', 'Bình nóng lạnh', 'Cái', '', 2, '', '', 1, 0, 'ADMIN', 'CLI', 2)")
        Dim f = OpenScreen("CLR")
        For Each s In {"ZTI1|SN-001", "ZTI1|SN-002", "ZTI2|SN-001"}
            AddRow(f, {"cmbItemID", "txtSeriNo", "txtSoldEntry"}, {s.Split("|"c)(0), s.Split("|"c)(1), "PX01"})
            Assert.AreEqual(1, f.iStatus, s)
        Next
        Assert.AreEqual(Sql("SELECT SeriID FROM CL_tblItemSeri WHERE ItemID='ZTI2' AND SeriNo='SN-001'"), Ctl(f, "txtSeriID").Text)
        AddRow(f, {"cmbItemID", "txtSeriNo"}, {"ZTI1", "SN-002"})
        Assert.AreEqual(2, f.iStatus, "the serial exists for this item")
        Assert.AreEqual(3, CInt(Sql("SELECT COUNT(*) FROM CL_tblItemSeri WHERE ItemID LIKE 'ZT%'")))

        Dim listed As New List(Of String)
        AppSession.Answer(Function(d)
                              If TypeOf d IsNot CL_frmItemSeri Then Return False
                              Dim g = GridView(d)
                              For i = 0 To CInt(g.RowCount) - 1
                                  listed.Add(CStr(g.GetRowCellValue(i, "ItemID")) & "|" & CStr(g.GetRowCellValue(i, "SeriNo")))
                              Next
                              AppSession.CallPrivate(d, "JS_FindBar1_SelectedClick", d, EventArgs.Empty)
                              Return True
                          End Function)
        Dim pick As New CL_frmItemSeri With {.ItemID = "ZTI1", .MenuAllow = New JS_MenuAllow With {.MenuID = "CLR"}}
        Assert.AreEqual(DialogResult.OK, pick.ShowDialog())
        Assert.That(listed, [Is].EquivalentTo({"ZTI1|SN-001", "ZTI1|SN-002"}))
        Assert.AreEqual("ZTI1", pick.SelectedRow("ItemID"))
    End Sub

    ''' <summary>Rights per row: ticking Read for a user on a store in CLA and saving lets the store picker offer
    ''' that user only that store; copying his rights to another user gives that one the same.</summary>
    <Test> Public Sub StoreRightsPerUser()
        Sql("CALL CL_spStoreList_Save('ZTS1', 'Kho A', 'CN01', '', '4TN', 0, 0, 'ADMIN', 'CLS', 2)")
        Sql("CALL CL_spStoreList_Save('ZTS2', 'Kho B', 'CN01', '', '4TN', 0, 0, 'ADMIN', 'CLS', 2)")
        Sql("DELETE FROM AD_tblUserList WHERE UserID='ZTU1'")
        Sql("INSERT INTO AD_tblUserList (UserID, UserName, BranchID, CreatedDate) VALUES ('ZTU1', 'Thử', 'CN01', NOW())")
        Dim f = OpenScreen("CLA")
        Bar(f, "btnEdit")
        Dim g = GridView(f)
        Dim row = Enumerable.Range(0, CInt(g.RowCount)).Single(Function(i) g.GetRowCellValue(i, "UserID") = "NV01" AndAlso g.GetRowCellValue(i, "EntryID") = "ZTS1")
        g.SetRowCellValue(row, "IsWrite", True)
        Assert.AreEqual(True, g.GetRowCellValue(row, "IsRead"), "write brings read")
        Bar(f, "btnSave")
        Assert.AreEqual("1|1", Sql("SELECT CONCAT(IsRead, '|', IsWrite) FROM CL_tblUserAllow WHERE MenuID='CLS' AND UserID='NV01' AND EntryID='ZTS1'"))

        AppSession.Answer(Function(d)
                              If TypeOf d IsNot CL_frmUserCopy Then Return False
                              Ctl(d, "cmbUserID").Text = "NV01"
                              Dim u = GridView(d, "dgvUser")
                              u.SelectRow(Enumerable.Range(0, CInt(u.RowCount)).Single(Function(i) u.GetRowCellValue(i, "UserID") = "ZTU1"))
                              CType(Ctl(d, "btnOK"), IButtonControl).PerformClick()
                              Return True
                          End Function)
        AppSession.CallPrivate(f, "btnCopy_Click", f, EventArgs.Empty)
        Sql("DELETE FROM AD_tblUserList WHERE UserID='ZTU1'")
        Assert.AreEqual(1, CInt(Sql("SELECT COUNT(*) FROM CL_tblUserAllow WHERE UserID='ZTU1' AND EntryID='ZTS1'")), "copied")

        JS_Common.JS_LoginID = "NV01"
        Assert.That(Stores(" WHERE ((S.IsLocked=0) AND (KindID IN ('4TN','6KT')))"), [Is].EquivalentTo({"ZTS1"}))
        JS_Common.JS_LoginID = "ADMIN"
        Assert.That(Stores(" WHERE ((S.IsLocked=0) AND (KindID IN ('4TN','6KT')))"), [Is].EquivalentTo({"ZTS1", "ZTS2"}))
    End Sub

    ''' <summary>The pickers load with the Where strings their callers pass (aliases I/C, P, S) and F2 "add" opens
    ''' their own catalog.</summary>
    <Test> Public Sub PickersLoadAndOpenTheirCatalog()
        Sql("CALL CL_spItemCate_Save('ZTC1', 'Linh kiện', '', 'Cái', '2LK', 0, 0, 0, 0, 'ADMIN', 'CLC', 2)")
        Sql("CALL CL_spItemList_Save('ZTC1', 'ZTI1', 'Bo mạch', 'Cái', '', 2, '', '', 0, 0, 'ADMIN', 'CLI', 2)")
        Sql("CALL CL_spItemList_Save('', 'ZTI2', 'Máy', 'Cái', '', 2, '', '', 0, 0, 'ADMIN', 'CLI', 2)")
        Sql("CALL CL_spPRList_Save('ZTR1', 'Thu', 'T', 0, 'ADMIN', 'CLPR', 2)")
        Sql("CALL CL_spPRList_Save('ZTR2', 'Chi', 'C', 0, 'ADMIN', 'CLPR', 2)")
        Dim items As New CL_cmbItemList With {.Combo = New JS_Combo, .Where = " WHERE ((I.IsLocked=0) AND (C.KindID IN ('2LK','9DV')))"}
        items.DataLoad()
        Assert.That(Codes(items.Combo.DataSource, "ItemID"), [Is].EquivalentTo({"ZTI1"}))
        Dim reasons As New CL_cmbPRList With {.Combo = New JS_Combo, .Where = " WHERE ((P.IsLocked=0) AND (P.KindID='T'))"}
        reasons.DataLoad()
        Assert.That(Codes(reasons.Combo.DataSource, "PRID"), [Is].EquivalentTo({"ZTR1"}))

        Dim opened As New List(Of String)
        AppSession.Answer(Function(d)
                              If TypeOf d Is JS_Form Then opened.Add(d.GetType.Name & ":" & CType(d, JS_Form).MenuAllow.MenuID)
                              d.DialogResult = DialogResult.Cancel
                              Return True
                          End Function)
        For Each picker In New Object() {New CL_cmbItemCate, New CL_cmbItemGrp, New CL_cmbItemList, New CL_cmbPRList,
                                         New CL_cmbServFee, New CL_cmbStoreList, New CL_cmbObjectList, New CL_cmbObjectCate,
                                         New CL_cmbProvinceList, New CL_cmbErrorList, New CL_cmbReasonList}
            CallByName(picker, "Combo", CallType.Let, New JS_Combo)
            CallByName(picker, "DataLoad", CallType.Method)
            AppSession.CallPrivate(picker, "ShowAdd")
        Next
        Assert.That(opened, [Is].EqualTo({"CL_frmItemCate:CLC", "CL_frmItemGrp:CLG", "CL_frmItemList:CLI", "CL_frmPRList:CLPR",
            "CL_frmServFee:CLF", "CL_frmStoreList:CLS", "CL_frmObjectList:CLO", "CL_frmObjectCate:CLOG",
            "CL_frmProvinceList:CLP", "CL_frmErrorList:CLE", "CL_frmReasonList:CLT"}))
    End Sub

    ''' <summary>Import from the import table: the rows the Excel import left in z&lt;OutputName&gt;_&lt;sheet&gt; go into
    ''' the catalog (new ones added, existing ones updated) and the grid shows them.</summary>
    <Test> Public Sub ImportFromTheImportTable()
        Sql("CALL CL_spProvinceList_Save('ZTP1', 'Tên cũ', '', 0, 'ADMIN', 'CLP', 2)")
        Dim f = OpenScreen("CLP")
        Dim tbl = $"z{JS_Common.JS_OutputName}_ZTSheet"
        Sql($"CALL YX_spExcelField_Save('ZT', '{JS_Common.JS_LoginID}', 'ZTSheet', 'ProvinceID')")
        Sql($"DROP TABLE IF EXISTS {tbl}")
        Sql($"CREATE TABLE {tbl} (ProvinceID VARCHAR(255), ProvinceName VARCHAR(255), Ghi VARCHAR(255))")
        Sql($"INSERT INTO {tbl} VALUES ('ZTP1', 'Hậu Giang', ''), ('ZTP2', 'Sóc Trăng', '')")
        AppSession.CallPrivate(f, "JS_FindBar1_MenuItemClick", New ToolStripMenuItem With {.Tag = "Excel"}, EventArgs.Empty)
        Assert.AreEqual("Hậu Giang|Sóc Trăng", Sql("SELECT GROUP_CONCAT(ProvinceName ORDER BY ProvinceID SEPARATOR '|') FROM CL_tblProvinceList WHERE ProvinceID LIKE 'ZT%'"))
        Assert.AreEqual(2, GridView(f).RowCount)
        Assert.IsNull(Sql($"SHOW TABLES LIKE '{tbl}'"), "the import table is used once")
    End Sub

    ''' <summary>The list prints from the screens' Print button: the item list (and the service fees, whose print did
    ''' nothing) show the company, the heading, the rows and their count.</summary>
    <TestCase("CLI", "DANH MỤC MẶT HÀNG", "mặt hàng", "CL_tblItemList")>
    <TestCase("CLF", "PHÂN LOẠI PHÍ DỊCH VỤ", "loại phí", "CL_tblServFee")>
    Public Sub ListPrints(menuID As String, title As String, noun As String, table As String)
        Sql("CALL CL_spItemList_Save('', 'ZTI1', 'Máy in thử', 'Cái', '', 2, '', '', 0, 0, 'ADMIN', 'CLI', 2)")
        Sql("CALL CL_spServFee_Save('ZTF1', 'Phí in thử', 0, 'ADMIN', 'CLF', 2)")
        Dim f = OpenScreen(menuID)
        Dim counts = {CInt(Sql($"SELECT COUNT(*) FROM {table}"))}.ToList     ' rows other sessions add meanwhile may count
        Bar(f, "btnPrint")
        Assert.IsTrue(AppSession.Pump(Function() Main.MdiChildren.OfType(Of FR_frmPreview).Any(Function(p) p.Text <> ""), 20), "the preview shows the list")
        Dim report = Member(Member(Main.MdiChildren.OfType(Of FR_frmPreview).First, "PrintFR"), "ReportFR")
        Dim text = String.Join(vbLf, From pg In CType(Member(report, "PreparedPages"), IEnumerable), o In CType(Member(pg, "Objects"), IEnumerable) Select CStr(Member(o, "Text")))
        StringAssert.Contains(title, text)
        StringAssert.Contains(CStr(Sql("SELECT BranchName FROM AD_tblBranchList WHERE BranchID='CN01'")), text)
        StringAssert.Contains(If(menuID = "CLI", "Máy in thử", "Phí in thử"), text)
        counts.Add(CInt(Sql($"SELECT COUNT(*) FROM {table}")))
        Assert.IsTrue(Enumerable.Range(counts.Min, counts.Max - counts.Min + 1).Any(Function(n) text.Contains($"Tổng số {noun}: {n}")), text)
    End Sub

    Private Shared Function Member(target As Object, name As String) As Object
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance
        Dim p = target.GetType().GetProperty(name, flags)
        Return If(p IsNot Nothing, p.GetValue(target), target.GetType().GetField(name, flags).GetValue(target))
    End Function

    Private Function Stores(where As String) As String()
        Dim picker As New CL_cmbStoreList With {.Combo = New JS_Combo, .Where = where}
        picker.DataLoad()
        Return Codes(picker.Combo.DataSource, "StoreID")
    End Function

    Private Shared Function Codes(source As Object, col As String) As String()
        Return CType(source, DataTable).AsEnumerable.Select(Function(r) CStr(r(col))).Where(Function(c) c.StartsWith("ZT")).ToArray
    End Function

    Private Function OpenScreen(menuID As String) As JS_Form
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = menuID})
        AppSession.Pump(Function() False, 1)
        Return Main.MdiChildren.OfType(Of JS_Form).Single(Function(x) x.MenuAllow.MenuID = menuID)
    End Function

    Private Shared Sub AddRow(f As JS_Form, names As String(), vals As String())
        Bar(f, "btnAdd")
        For i = 0 To names.Length - 1
            Ctl(f, names(i)).Text = vals(i)
        Next
        Bar(f, "btnSave")
    End Sub

    ''' <summary>Types a value into the find bar's row of the field and runs the find, as F8 does.</summary>
    Private Shared Sub Find(f As JS_Form, field As String, value As String)
        Dim bar = CType(Ctl(f, "JS_FindBar1"), JS_FindBar)
        Dim rows = CType(bar.GetType().GetProperty("FieldList", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(bar), DataTable)
        rows.Select($"DataField='{field}'")(0)("DataValue") = value
        bar.Find()
    End Sub

    Private Shared Function Ctl(f As Object, name As String) As Control
        Return CType(f.GetType().GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public).GetValue(f), Control)
    End Function

    Private Shared Function GridView(f As Object, Optional name As String = "dgvList") As DevExpress.XtraGrid.Views.Grid.GridView
        Return CType(f.GetType().GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), DevExpress.XtraGrid.Views.Grid.GridView)
    End Function

    Private Shared Sub Bar(f As Object, button As String)
        CType(Ctl(Ctl(f, "JS_ActionBar1"), button), IButtonControl).PerformClick()
        Application.DoEvents()
    End Sub

    Private Shared Function Sql(text As String) As Object
        Dim dt = JS_Common.Js_Svr.ReturnDataTable(text, CommandType.Text)
        Return If(dt.Rows.Count > 0 AndAlso dt.Columns.Count > 0, dt.Rows(0)(0), Nothing)
    End Function
End Class
