' Runs a debt trial report over a date period, filtered by branch, debtor, category, item and
' serial, and shows the result as a banded grid, a pivot or a printed report. Me_Load sets up the
' filter lists and the grid layout, then binds the three print-bar buttons to Print with modes 1,
' 2 and 3. Print checks each filter list and fills ParaFR. It then calls RunSP, which runs the
' stored procedure and stores the returned table in PrintData, and the mode decides how that data
' is shown. Double-clicking a Serial cell opens the matching entry, and Option Compare Text makes
' string comparisons here case-insensitive.
Option Compare Text

Public Class IM_rptDebtTrial
    Inherits JS_Form
#Region " Private & Public "
    ''' <summary>
    ''' RunSP fills this table and Print binds it to the grid in mode 2.
    ''' </summary>
    Private Property PrintData As DataTable = New DataTable
    ''' <summary>
    ''' Carries the filter values from Print to RunSP and, for mode 1, to the report viewer;
    ''' SessionID is read from it in Me_Load and RunSP but is not set in this class.
    ''' </summary>
    Public Property ParaFR As JS_ParaFR = New JS_ParaFR
    Private Sub Grid()
        dgcGrid.Dock = DockStyle.Fill
        Dim yLayout As JS_BandedLayout = New JS_BandedLayout
        With yLayout
            .GridID = MenuAllow.MenuID
            .BandedGrid = dgbGrid
            .Layout()
        End With
        With dgbGrid
            ' Columns are auto-populated only when the loaded layout brought no columns, so a
            ' saved layout keeps its own column set.
            .OptionsBehavior.AutoPopulateColumns = IIf(dgbGrid.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True
        End With
        ' Each quantity column joins the band only if the grid has it, so a layout missing some of
        ' them still builds without a null reference.
        Dim bgStock As JS_HeaderBand = New JS_HeaderBand
        With bgStock
            .Caption = "Số lượng"
            .VisibleIndex = 2
            If dgbGrid.Columns("ItemQtyA") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ItemQtyA"))
            If dgbGrid.Columns("ItemQtyB") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ItemQtyB"))
            If dgbGrid.Columns("ItemQtyC") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ItemQtyC"))
            If dgbGrid.Columns("ItemQtyD") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ItemQtyD"))
        End With
        Dim bgInfo As JS_HeaderBand = New JS_HeaderBand
        With bgInfo
            .Caption = "Thông tin thêm"
            .VisibleIndex = 3
            If dgbGrid.Columns("ItemCateName") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ItemCateName"))
        End With
        dgbGrid.BandFixed.Caption = "Người nợ"
        dgbGrid.BandScroll.Caption = "Mặt hàng"
        dgbGrid.Bands.Add(bgStock)
        dgbGrid.Bands.Add(bgInfo)
        dgbGrid.BestFitColumns()
    End Sub

    Private Sub Print(ByVal _iReturn As Byte)
        ' Each filter list must accept its current entry first; the first one returning False
        ' stops Print before ParaFR or PrintData change.
        If JS_BranchListed.DataSave("") = False Then Exit Sub
        If JS_UserListed.DataSave("") = False Then Exit Sub
        If JS_CateListed.DataSave("") = False Then Exit Sub
        If JS_ItemListed.DataSave("") = False Then Exit Sub
        If JS_SeriListed.DataSave("") = False Then Exit Sub

        With ParaFR
            .ModuleID = "IM"
            .MenuID = MenuAllow.MenuID
            .ReportID = MenuAllow.MenuID
            .Date1 = JS_PeriodDate1.Date1
            .Date2 = JS_PeriodDate1.Date2
            .BranchID = JS_BranchListed.Text
            .StaffID = JS_UserListed.Text
            .CateID = JS_CateListed.Text
            .ItemID = JS_ItemListed.Text
            .SeriNo = JS_SeriListed.Text
            .CanPrt = MenuAllow.IsPrt
            .iReturn = _iReturn
            .iFilter = 0
            .iReport = 0
            ' Joins the selected text of all five filters into one string for the report.
            .OptionText = JS_BranchListed.TextSelected + JS_UserListed.TextSelected + JS_CateListed.TextSelected + JS_ItemListed.TextSelected + JS_SeriListed.TextSelected
        End With
        ' If RunSP throws before assigning, PrintData is left as this empty table rather than the
        ' previous run's result.
        PrintData = New DataTable
        If Me.RunSP() = False Then Exit Sub
        Select Case _iReturn
            Case 2
                dgcGrid.DataSource = PrintData
                dgbGrid.ExpandAllGroups()
                dgbGrid.BestFitColumns()
                tabGrid.SelectedTabPage = pageGrid
                ' With rows, the filter panel auto-hides to free space; with no rows it stays
                ' visible so the filters can be changed.
                If dgbGrid.RowCount > 0 Then
                    Me.DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                Else
                    Me.DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
                End If
            Case 3
                Dim xPivot As FR_clsPivot = New FR_clsPivot
                With xPivot
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Text
                    ' The pivot file name comes from the form name, e.g. a form named "X_frm"
                    ' gives "X_rpt".
                    .PivotFile = Replace(Me.Name, "_frm", "_rpt")
                    .Date1 = ParaFR.Date1
                    .Date2 = ParaFR.Date2
                    ' The table name embeds the same JS_OutputName that RunSP passes as
                    ' @OutputName, e.g. output name "A" reads [zA_IM_tmpDebtTrial].
                    .PivotStr = "SELECT * FROM [z" + JS_Common.JS_OutputName + "_IM_tmpDebtTrial]"
                End With
                JS_Menu.JS_PivotShow(xPivot)
            Case Else
                JS_Menu.JS_ReportShow(ParaFR)
        End Select
    End Sub

    ''' <summary>
    ''' Returns True only when the procedure returns a table that is not Nothing; any exception is
    ''' swallowed and yields False, leaving PrintData unchanged.
    ''' </summary>
    Public Function RunSP() As Boolean
        Dim bRes As Boolean = False
        Try
            With JS_Common.Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "IM_rptDebtTrial"
                .SqlParaClear()
                .SqlParaAdd("@SessionID", ParaFR.SessionID)
                .SqlParaAdd("@Date1", ParaFR.Date1)
                .SqlParaAdd("@Date2", ParaFR.Date2)
                ' The user-list selection is sent as the debtor filter.
                .SqlParaAdd("@DebtorID", ParaFR.StaffID)
                .SqlParaAdd("@CateID", ParaFR.CateID)
                .SqlParaAdd("@ItemID", ParaFR.ItemID)
                .SqlParaAdd("@SeriNo", ParaFR.SeriNo)
                ' True only for grid mode 2; print and pivot modes pass False.
                .SqlParaAdd("@IsReturn", CBool(ParaFR.iReturn = 2))
                .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
                PrintData = .ReturnDataTable()
            End With
            If PrintData Is Nothing = False Then
                bRes = True
            End If
        Catch ex As Exception

        End Try
        Return bRes
    End Function
#End Region
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With JS_BranchListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "ADB"
            .Listed.FilterID = "ADB"
            .Listed.Except = "(IsLocked=0)"
        End With
        With JS_UserListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "ADU"
            .Listed.FilterID = "ADU"
            .Listed.Except = "(IsLocked=0)"
        End With
        With JS_CateListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLC"
            .Listed.FilterID = "CLC"
            .Listed.Except = "(IsLocked=0)"
        End With
        With JS_ItemListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLI"
            .Listed.FilterID = "CLI"
            ' The item list qualifies IsLocked with the alias I, unlike the other three lists.
            .Listed.Except = "(I.IsLocked=0)"
        End With
        JS_PeriodDate1.DataLoad()
        Grid()
        ' Print bar buttons map to Print modes: print 1, grid 2, pivot 3.
        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot
    End Sub

    Private Sub RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgbGrid.RowCellClick
        ' Only double or later clicks on data rows are handled; negative row handles are not data
        ' rows and are ignored.
        If e.Clicks <= 1 Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub
        Select Case e.Column.Name
            Case "Serial"
                Dim row As DataRow = dgbGrid.GetDataRow(e.RowHandle)
                ' A blank serial has no entry to open; otherwise entry type "IM19" is opened with
                ' the row's Serial and SeriID.
                If row("Serial").Equals("") Then Exit Sub
                JS_Subs.JS_ShowEntry("IM19", CStr(row("Serial")), CStr(row("SeriID")))
        End Select
    End Sub

    Private Sub ClickPrint(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Print(1)
    End Sub

    Private Sub ClickGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Print(2)
    End Sub

    Private Sub ClickPivot(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Print(3)
    End Sub
End Class
