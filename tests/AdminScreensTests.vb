Imports Normevel.Libs

' The administration screens behind the login: each opens through the program's own menu call (or as the main window,
' grids, combos and find bars open the role-9 editors) and shows its rows.
<TestFixture, Apartment(Threading.ApartmentState.STA), NonParallelizable>
Public Class AdminScreensTests
    <TearDown> Public Sub CloseForms()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If TypeOf f Is JS_Form Then CType(f, JS_Form).CanClose = True
            f.Dispose()
        Next
        JS_Common.JS_MainForm = Nothing
        AppSession.Messages.Clear()
    End Sub

    <Test> Public Sub AdminScreensOpenWithTheirRows()
        Dim main = AppSession.OpenMain()
        Dim shown As New Dictionary(Of String, String)
        For Each id In {"ADB", "ADU", "AUG", "ADA", "ADL"}
            JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = id})
        Next
        AppSession.Pump(Function() False, 1)
        Dim rows = Function(f As Form, col As String) String.Join(",", Enumerable.Range(0, CInt(CallByName(Grid(f), "RowCount", CallType.Get))) _
                                                                       .Select(Function(i) CStr(CallByName(Grid(f), "GetRowCellValue", CallType.Method, i, col))))
        Assert.That(rows(main.MdiChildren.OfType(Of AD_frmBranchList).Single, "BranchID"), Does.Contain("CN01"))
        Assert.That(rows(main.MdiChildren.OfType(Of AD_frmUserList).Single, "UserID"), Does.Contain("NV01"))
        Assert.That(rows(main.MdiChildren.OfType(Of AD_frmUserGrp).Single, "UserGrpID"), [Is].Not.Empty)
        Assert.That(rows(main.MdiChildren.OfType(Of AD_frmMenuAllow).Single, "MenuID"), Does.Contain("ADB"))
        Assert.That(rows(main.MdiChildren.OfType(Of AD_rptAuditLogs).Single, "ActionID"), Does.Contain("Run"))

        AppSession.Answer(Function(f)
                              If TypeOf f Is AD_frmSetup Then shown("ADS") = CType(f, AD_frmSetup).cmbPeriodID1.Text
                              If TypeOf f Is AD_frmEmailSetup Then shown("ADE") = CType(f, AD_frmEmailSetup).txtEmailHost.Text
                              If TypeOf f Is AD_frmGridEditor Then shown("Grid") = CType(f, AD_frmGridEditor).TreeList1.Nodes.Count.ToString
                              If TypeOf f Is AD_frmComboEditor Then shown("Combo") = CType(f, AD_frmComboEditor).TreeList1.Nodes.Count.ToString
                              If TypeOf f Is AD_frmFindBarEditor Then shown("Find") = CType(f, AD_frmFindBarEditor).TreeList1.Nodes.Count.ToString
                              f.DialogResult = DialogResult.Cancel
                              Return True
                          End Function)
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = "ADS"})
        JS_Menu.JS_MenuMdi(New JS_MenuAllow With {.MenuID = "ADE"})
        ' The role-9 editors, with what their callers give them (grid menu, combo F6, find-bar tool menu).
        Dim branches = main.MdiChildren.OfType(Of AD_frmBranchList).Single
        Call New AD_frmGridEditor With {.GridID = "ADB", .GridView = branches.dgvList}.ShowDialog()
        Call New AD_frmComboEditor With {.ComboID = "BranchID"}.ShowDialog()
        Call New AD_frmFindBarEditor With {.FindID = "ADB"}.ShowDialog()
        main.btnMenu1.PerformClick()
        AppSession.Pump(Function() main.MdiChildren.OfType(Of AD_frmMenuEditor).Any, 5)
        Dim menus = main.MdiChildren.OfType(Of AD_frmMenuEditor).Single

        Assert.IsNotEmpty(shown("ADS"), "the setup dialog shows the branch's period")
        Assert.IsNotNull(shown("ADE"))
        Assert.That(CInt(shown("Grid")), [Is].GreaterThan(0))
        Assert.That(CInt(shown("Combo")), [Is].GreaterThan(0))
        Assert.That(CInt(shown("Find")), [Is].GreaterThan(0))
        Assert.That(menus.TreeList1.Nodes.Count, [Is].GreaterThan(0))
        Assert.That(menus.dgvModule.RowCount, [Is].GreaterThan(0))
        Assert.IsEmpty(AppSession.Messages, "no screen complains")
    End Sub

    Private Shared Function Grid(f As Form) As Object
        Return f.GetType().GetProperty("dgvList", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
    End Function
End Class
