' Builds a debt-at-period-end report from filter pickers, a period control and the IM_rptDebtEnd
' stored procedure. Load sets up the pickers and period, lays out the banded grid, and wires three
' print-bar buttons to Print with modes 1, 2 and 3. Print checks every picker, fills ParaFR, then
' calls RunSP, which fills PrintData. The mode then picks grid binding, a pivot view or the report
' viewer. Option Compare Text makes the file's string comparisons case-insensitive.
Option Compare Text
Public Class IM_rptDebtEnd
    Inherits JS_Form

    ''' <summary>
    ''' Holds the latest procedure result. It is replaced on every Print run and bound to the grid
    ''' only in mode 2.
    ''' </summary>
    Private Property PrintData As DataTable = New DataTable
#Region " PROPERTY  "
    ''' <summary>
    ''' Shared state: Print fills it, and RunSP and the report viewer read it. Its SessionID is read
    ''' in Me_Load and RunSP but is never assigned in this class.
    ''' </summary>
    Property ParaFR As New JS_ParaFR
#End Region

#Region " GRID  "
    ''' <summary>
    ''' Applies the saved layout keyed by MenuID, then adds the quantity and extra-info bands beside
    ''' the fixed and scrolling bands.
    ''' </summary>
    Private Sub Grid()
        dgcGrid.Dock = DockStyle.Fill
        Dim lLayout As JS_BandedLayout = New JS_BandedLayout
        With lLayout
            .GridID = MenuAllow.MenuID
            .BandedGrid = dgbGrid
            .Layout()
        End With

        With dgbGrid
            ' Columns are generated from the bound data only when the saved layout brought none,
            ' so binding does not add columns on top of a stored layout.
            .OptionsBehavior.AutoPopulateColumns = IIf(dgbGrid.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True
        End With

        Dim lBand2 As JS_HeaderBand
        lBand2 = New JS_HeaderBand
        With lBand2
            .Caption = "Số lượng"
            .VisibleIndex = 2
            ' Each lookup is null-checked, so a column missing from the layout is left out instead
            ' of failing.
            If dgbGrid.Columns("ItemQtyA") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ItemQtyA"))
            If dgbGrid.Columns("ItemQtyB") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ItemQtyB"))
            If dgbGrid.Columns("ItemQtyC") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ItemQtyC"))
            If dgbGrid.Columns("ItemQtyD") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ItemQtyD"))
        End With
        Dim lBand3 As JS_HeaderBand
        lBand3 = New JS_HeaderBand
        With lBand3
            .Caption = "Thông tin thêm"
            .VisibleIndex = 3
            If dgbGrid.Columns("ItemCateName") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ItemCateName"))
        End With

        With dgbGrid
            .BandFixed.Caption = "Người nợ"
            .BandScroll.Caption = "Mặt hàng"
            .Bands.Add(lBand2)
            .Bands.Add(lBand3)
        End With
        dgbGrid.BestFitColumns()
    End Sub

#End Region

#Region " PRINT  "
    Private Sub Print(ByVal _iReturn As Byte)
        ' The pickers are checked in order. The first one that returns False ends Print before any
        ' parameter is set or the procedure runs.
        If JS_BranchListed.DataSave("") = False Then Exit Sub
        If JS_UserListed.DataSave("") = False Then Exit Sub
        If JS_CateListed.DataSave("") = False Then Exit Sub
        If JS_ItemListed.DataSave("") = False Then Exit Sub
        If JS_SeriListed.DataSave("") = False Then Exit Sub

        'Parameter
        '****************************************************************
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
            ' Joins the five pickers' selected texts in picker order, with no separator added
            ' here.
            .OptionText = JS_BranchListed.TextSelected & JS_UserListed.TextSelected & JS_CateListed.TextSelected & JS_ItemListed.TextSelected & JS_SeriListed.TextSelected
        End With

        ' Resets the result so an exception in RunSP leaves an empty table rather than the
        ' previous run's rows.
        PrintData = New DataTable
        'Thực thi nghiệp vụ
        '****************************************************************
        If RunSP() = False Then Exit Sub

        'Hiển thị kết quả
        '****************************************************************
        Select Case _iReturn
            Case 2  'Grid
                dgcGrid.DataSource = PrintData
                dgbGrid.ExpandAllGroups()
                dgbGrid.BestFitColumns()
                tabGrid.SelectedTabPage = pageGrid
                ' The filter panel auto-hides when rows came back and stays visible on an empty
                ' result.
                If dgbGrid.RowCount > 0 Then
                    DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                Else
                    DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
                End If
            Case 3  'Pivot
                Dim lPivot As New FR_clsPivot
                With lPivot
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Me.Text
                    ' Derives the pivot file from the form name. For example, "IM_rptDebtEnd_frm"
                    ' becomes "IM_rptDebtEnd_rpt", and a name without "_frm" is used unchanged.
                    .PivotFile = Replace(Me.Name, "_frm", "_rpt")
                    .Date1 = ParaFR.Date1
                    .Date2 = ParaFR.Date2
                    ' Reads a table whose name is built from JS_OutputName. If that value were
                    ' "X", the query would read [zX_IM_tmpDebtEnd].
                    .PivotStr = "SELECT * FROM [z" & JS_Common.JS_OutputName & "_IM_tmpDebtEnd]"
                End With
                JS_Menu.JS_PivotShow(lPivot)
            ' Covers mode 1 (ClickPrint) and any other code, sending ParaFR to the report viewer.
            Case Else
                JS_Menu.JS_ReportShow(ParaFR)
        End Select
    End Sub

#End Region

#Region " SP  "
    ''' <summary>
    ''' Returns True only when a table comes back; any exception is shown to the user and leaves the
    ''' result False, so Print stops.
    ''' </summary>
    Public Function RunSP() As Boolean
        RunSP = False
        Try
            With JS_Common.Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "IM_rptDebtEnd"
                .SqlParaClear()
                .SqlParaAdd("@SessionID", ParaFR.SessionID)
                ' Only the end date is sent; Date1 is collected but not passed to the procedure.
                .SqlParaAdd("@Date2", ParaFR.Date2)
                ' The selected user from JS_UserListed is passed as the debtor filter.
                .SqlParaAdd("@DebtorID", ParaFR.StaffID)
                .SqlParaAdd("@CateID", ParaFR.CateID)
                .SqlParaAdd("@ItemID", ParaFR.ItemID)
                .SqlParaAdd("@SeriNo", ParaFR.SeriNo)
                ' Sends True only in grid mode (2) and False for print and pivot.
                .SqlParaAdd("@IsReturn", ParaFR.iReturn = 2)
                .SqlParaAdd("@OutputName", JS_OutputName)
                PrintData = .ReturnDataTable()
            End With
            ' A Nothing result keeps the function False, so Print exits without showing anything.
            If IsNothing(PrintData) = False Then
                RunSP = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Function

#End Region

#Region " EVENT  "
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'BranchList
        With JS_BranchListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "ADB"
            .Listed.FilterID = "ADB"
            ' Each picker's Except filter limits its list to entries with IsLocked=0.
            .Listed.Except = "(IsLocked=0)"
        End With
        'UserList
        With JS_UserListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "ADU"
            .Listed.FilterID = "ADU"
            .Listed.Except = "(IsLocked=0)"
        End With
        'Cate
        With JS_CateListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLC"
            .Listed.FilterID = "CLC"
            .Listed.Except = "(IsLocked=0)"
        End With
        'Item
        With JS_ItemListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLI"
            .Listed.FilterID = "CLI"
            ' The item list's filter uses an "I." prefix on IsLocked, unlike the other pickers.
            .Listed.Except = "(I.IsLocked=0)"
        End With

        'Period
        JS_PeriodDate1.DataLoad()
        ' Overrides the end date from DataLoad with the current date, keeping whatever start date
        ' DataLoad set.
        JS_PeriodDate1.Date2 = JS_Common.JS_CurrentDate

        'Grid
        Grid()

        'Bar
        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot
    End Sub

    Private Sub RowCellClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgbGrid.RowCellClick
        ' Only double-clicks pass; single clicks return at once.
        If CType(e, MouseEventArgs).Clicks <= 1 Then Exit Sub
        ' Negative handles, such as group rows, have no DataRow and are skipped.
        If CType(e, DevExpress.XtraGrid.Views.Grid.RowClickEventArgs).RowHandle >= 0 Then
            Dim lColName As String = e.Column.Name
            Select Case lColName
                Case "Serial"
                    Dim lRow As DataRow = dgbGrid.GetDataRow(CType(e, DevExpress.XtraGrid.Views.Grid.RowClickEventArgs).RowHandle)
                    ' An empty serial opens nothing; otherwise entry IM19 opens with the row's
                    ' Serial and SeriID.
                    If lRow("Serial").Equals("") = True Then Exit Sub
                    JS_ShowEntry("IM19", lRow("Serial"), lRow("SeriID"))

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Each print-bar handler passes one mode code: 1 for report, 2 for grid and 3 for pivot.
    ''' </summary>
    Private Sub ClickPrint(ByVal sender As Object, ByVal e As System.EventArgs)
        Print(1)
    End Sub
    Private Sub ClickGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        Print(2)
    End Sub
    Private Sub ClickPivot(ByVal sender As Object, ByVal e As System.EventArgs)
        Print(3)
    End Sub

#End Region

End Class
