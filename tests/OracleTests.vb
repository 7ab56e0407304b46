Imports Normevel.Libs

' The Oracle synchronisation of the catalogs (CLY): the screen and the task after the login read the Oracle stand-in's
' sample views (stubs/Oracle/oracle.sql) through JS_OracleSvr and write the catalogs through CL_clsOracleSyn.
<TestFixture, Apartment(Threading.ApartmentState.STA), NonParallelizable>
Public Class OracleTests
    Private Const Good = "Data Source=127.0.0.1:3307/ORCL;User Id=normevel;Password=normevel"

    <SetUp> Public Sub FromTheFirstSample()
        AppSession.SignIn()
        Sql("UPDATE CL_tblOracleSyn SET CNStr = @CNStr, LastestDate = '2018-10-01'", Good)
        Sql("DELETE FROM CL_tblItemSeri WHERE SeriNo LIKE 'SN-%-00000_'")
        Sql("DELETE FROM CL_tblItemList WHERE ItemID IN ('MG-7KG-01', 'TL-180L-01', 'MG-9KG-02', 'DH-1HP-01')")
        Sql("DELETE FROM CL_tblItemCate WHERE ItemCateID IN ('MG', 'TL', 'DH')")
        Sql("DELETE FROM CL_tblObjectList WHERE CustID IN ('KH001', 'KH002')")
    End Sub

    <TearDown> Public Sub CloseForms()
        Sql("UPDATE CL_tblOracleSyn SET CNStr = @CNStr", Good)
        AppSession.CloseForms()
    End Sub

    <Test> Public Sub SyncFillsTheCatalogsOnceAndSavesTheDate()
        Dim syn = OpenAndRun()
        Assert.AreEqual("Đã lấy dữ liệu xong.", syn.JS_PrintBar1.Msg)
        Assert.AreEqual({"3", "4", "2", "4"}, {syn.lbl1.Text, syn.lbl2.Text, syn.lbl3.Text, syn.lbl4.Text}, "groups, items, customers, serials read")
        Assert.AreEqual(Today, CDate(Sql("SELECT LastestDate FROM CL_tblOracleSyn").Rows(0)(0)))

        ' The task after the login, over the same window again: everything is found once.
        Sql("UPDATE CL_tblOracleSyn SET LastestDate = '2018-10-01'")
        AppSession.CallPrivate(New CL_clsOracleSyn, "TaskExec")
        Assert.AreEqual(Today, CDate(Sql("SELECT LastestDate FROM CL_tblOracleSyn").Rows(0)(0)))
        Assert.AreEqual("DH=36,MG=24,TL=12", Sql("SELECT GROUP_CONCAT(CONCAT(ItemCateID, '=', mWarr) ORDER BY ItemCateID) FROM CL_tblItemCate WHERE ItemCateID IN ('MG', 'TL', 'DH')").Rows(0)(0))
        Assert.AreEqual("MG-7KG-01:MG:WT7-01", Sql("SELECT CONCAT(ItemID, ':', ItemCateID, ':', Model) FROM CL_tblItemList WHERE ItemID = 'MG-7KG-01'").Rows(0)(0))
        Assert.AreEqual(4, Sql("SELECT * FROM CL_tblItemList WHERE ItemID IN ('MG-7KG-01', 'TL-180L-01', 'MG-9KG-02', 'DH-1HP-01')").Rows.Count)
        Dim cust = Sql("SELECT * FROM CL_tblObjectList WHERE CustID IN ('KH001', 'KH002') ORDER BY CustID")
        Assert.AreEqual(2, cust.Rows.Count)
        Assert.AreEqual("Công ty TNHH Điện máy Sao Mai", cust.Rows(0)("ObjectName"))
        Assert.AreEqual("0301234567", cust.Rows(0)("TaxCode"))
        Dim seri = Sql("SELECT * FROM CL_tblItemSeri WHERE SeriNo = 'SN-MG7-000001'")
        Assert.AreEqual(1, seri.Rows.Count)
        Assert.AreEqual(#10/1/2020#, CDate(seri.Rows(0)("ExpDate")), "sold 2018-10-01 with 24 months of warranty")
        Assert.AreEqual("XB-1810-0001", seri.Rows(0)("SoldEntry"))
        Assert.AreEqual(4, Sql("SELECT * FROM CL_tblItemSeri WHERE SeriNo LIKE 'SN-%-00000_'").Rows.Count)
    End Sub

    <Test> Public Sub WrongConnectionIsAnsweredOnTheScreen()
        Sql("UPDATE CL_tblOracleSyn SET CNStr = @CNStr", Good.Replace("Password=normevel", "Password=wrong"))
        Dim syn = OpenAndRun()
        Assert.AreEqual("Không kết nối được với Oracle.", syn.JS_PrintBar1.Msg)
        Assert.AreEqual(#10/1/2018#, CDate(Sql("SELECT LastestDate FROM CL_tblOracleSyn").Rows(0)(0)), "no sync date saved")
        Assert.IsEmpty(Sql("SELECT * FROM CL_tblItemList WHERE ItemID = 'MG-7KG-01'").Rows)
        Assert.IsTrue(syn.CanClose)
    End Sub

    ''' <summary>Opens CLY as the menu does and presses "Thực hiện"; waits until the run has ended.</summary>
    Private Shared Function OpenAndRun() As CL_frmOracleSyn
        Dim main = AppSession.OpenMain()
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = "CLY"})
        Dim syn = main.MdiChildren.OfType(Of CL_frmOracleSyn).Single
        ' The worker's end comes back to this thread, as under the program's one message loop (Mono's WinForms
        ' context posts to the thread that first made one, which in a test run may be another fixture's).
        Threading.SynchronizationContext.SetSynchronizationContext(New FormContext With {.Form = syn})
        AppSession.CallPrivate(syn, "JS_PrintBar1_ClickPrint", syn.JS_PrintBar1, EventArgs.Empty)
        AppSession.Pump(Function() syn.JS_PrintBar1.Msg <> "" AndAlso syn.CanClose, 30)
        Return syn
    End Function

    Private Shared Function Sql(text As String, Optional cnStr As String = Nothing) As DataTable
        JS_Common.Js_Svr.SqlParaClear()
        If cnStr IsNot Nothing Then JS_Common.Js_Svr.SqlParaAdd("@CNStr", cnStr)
        Return JS_Common.Js_Svr.ReturnDataTable(text, CommandType.Text)
    End Function

    Private Class FormContext
        Inherits Threading.SynchronizationContext
        Public Form As Form
        Public Overrides Sub Post(d As Threading.SendOrPostCallback, state As Object)
            Form.BeginInvoke(d, state)
        End Sub
    End Class
End Class
