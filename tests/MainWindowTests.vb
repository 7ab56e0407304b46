Imports Normevel.Libs

' Normevel.Pro's start: the login up to the licence refusal, and the main window's jobs behind it.
<TestFixture, Apartment(Threading.ApartmentState.STA), NonParallelizable>
Public Class MainWindowTests

    <TearDown> Public Sub CloseForms()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If TypeOf f Is JS_Form Then CType(f, JS_Form).CanClose = True
            f.Dispose()
        Next
        JS_Common.JS_MainForm = Nothing
        AppSession.Messages.Clear()
    End Sub

    Private Shared Sub Run(login As AD_frmLoginOne)
        AppSession.CallPrivate(login, "Run")
    End Sub

    <Test> Public Sub LoginEndsAtTheExpiryMessage()
        AppSession.Answer()
        Dim login As New AD_frmLoginOne
        login.Show()
        login.txtCustomerID.Text = ""
        login.txtLoginID.Text = "admin"
        Dim before = JS_Common.Js_Svr
        Run(login)
        Assert.AreSame(before, JS_Common.Js_Svr, "an empty customer code stops before connecting")

        login.txtCustomerID.Text = "DEMO"
        login.txtPass.Text = "admin123"
        Run(login)
        AppSession.Pump(Function() AppSession.Messages.Count > 0, 10)
        Assert.IsTrue(JS_Common.Js_Svr.IsConnected, "DEMO connects to the stand-in")
        Assert.That(AppSession.Messages.Last, Does.Contain("hết thời hạn sử dụng"))
        Assert.AreNotEqual(DialogResult.OK, login.DialogResult)
    End Sub

    <Test> Public Sub MenuTreeOpensScreenAndWritesAudit()
        Dim main = AppSession.OpenMain()
        Dim modules = JS_Common.Js_Svr
        Dim groups = main.AD_ucMenu1.navMenuERP.Groups
        Assert.That(groups.Cast(Of Object).Select(Function(g) CStr(g.Name)), Has.Member("AD"))
        Dim tree = groups.Cast(Of Object).First(Function(g) g.Name = "AD").ControlContainer.Controls(0)
        Dim node = CType(tree, TreeView).Nodes.Find("ADB", True).First
        Dim audits = AuditCount("ADB")
        AppSession.CallPrivate(main.AD_ucMenu1, "NodeMouseDoubleClick", tree, New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 2, 0, 0))
        AppSession.Pump(Function() main.MdiChildren.OfType(Of AD_frmBranchList).Any, 10)
        Assert.IsTrue(main.MdiChildren.OfType(Of AD_frmBranchList).Any, "the branch list opens in the main window")
        Assert.AreEqual(audits + 1, AuditCount("ADB"))
    End Sub

    <Test> Public Sub DashboardShowsItsFourPanels()
        Dim board = AppSession.OpenDashboard()
        Assert.IsNotNull(board.ucDB1.dgcDetail.DataSource)
        Assert.IsNotNull(board.ucDB21.dgcDetail.DataSource)
        Assert.IsTrue(board.ucDB22.Created AndAlso board.ucDB3.Created)
    End Sub

    <Test> Public Sub ScreenRefusedWithoutTheRight()
        AppSession.SystemLoad("NV01")
        AppSession.Answer()
        Dim main As New AD_frmMain With {.IsMdiContainer = True}
        JS_Common.JS_MainForm = main
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = "ADB"})
        Assert.That(AppSession.Messages.Last, Does.Contain("không có quyền"))
        Assert.IsEmpty(Application.OpenForms.OfType(Of AD_frmBranchList))
    End Sub

    Private Shared Function AuditCount(menuID As String) As Integer
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT COUNT(*) AS N FROM AD_tblAuditLogs WHERE MenuID=@MenuID"
            .SqlParaClear()
            .SqlParaAdd("@MenuID", menuID)
            Return CInt(.ReturnDataTable().Rows(0)("N"))
        End With
    End Function
End Class
