' Builds a store-card report screen. On load it configures the filter lists and the banded grid,
' then routes the print bar's three buttons through Print with a mode of 1, 2 or 3. Print
' validates every filter, copies their values into ParaFR and runs the IM_rptStoreCard stored
' procedure through RunSP. The result then goes to the grid (mode 2), a pivot (mode 3) or a report
' (any other mode). Option Compare Text makes string Select Case matches in this file
' case-insensitive, so a column named "entryid" still matches "EntryID".
Option Compare Text
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports Normevel.Svr
Public Class IM_rptStoreCard

    ''' <summary>
    ''' Holds the table from the last RunSP call and is replaced on every Print. Only mode 2 binds
    ''' it to the grid.
    ''' </summary>
    Private Property PrintData As New DataTable
    ''' <summary>
    ''' Carries the report parameters to RunSP and to the report viewer. SessionID is never assigned
    ''' in this class, yet Me_Load and RunSP both read it, so it must already hold its value when
    ''' the form loads.
    ''' </summary>
    Public Property ParaFR As New JS_ParaFR


    Private Sub Grid()
        dgcGrid.Dock = DockStyle.Fill

        ' Layout runs first so a saved layout for this menu can create the columns. The bands
        ' below then look those columns up by name.
        With New JS_BandedLayout()
            .GridID = MenuAllow.MenuID
            .BandedGrid = dgbGrid
            .Layout()
        End With

        With dgbGrid
            ' Columns are auto-populated from the data source only when Layout produced none. IIf
            ' returns Object, which is converted to Boolean here.
            .OptionsBehavior.AutoPopulateColumns = IIf(dgbGrid.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True
        End With

        '-----------------------------------------------------------
        ' Add thêm band Số lượng
        '-----------------------------------------------------------
        Dim bandQty As New JS_HeaderBand()
        With bandQty
            .Caption = "Số lượng"
            ' VisibleIndex 2 and 3 place the quantity band before the extra-info band.
            .VisibleIndex = 2
            ' The bands look up columns by these names, so a column missing after Layout is
            ' skipped.
            If dgbGrid.Columns("ItemQtyB") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ItemQtyB"))
            If dgbGrid.Columns("ItemQtyC") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ItemQtyC"))
        End With

        '-----------------------------------------------------------
        ' Đặt caption cho band
        '-----------------------------------------------------------
        Dim bandInfo As New JS_HeaderBand()
        With bandInfo
            .Caption = "Thông tin thêm"
            .VisibleIndex = 3
            If dgbGrid.Columns("SoldEntry") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("SoldEntry"))
            If dgbGrid.Columns("SoldDate") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("SoldDate"))
            If dgbGrid.Columns("ExpDate") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ExpDate"))
            If dgbGrid.Columns("ItemCateName") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ItemCateName"))
        End With
        '-----------------------------------------------------------
        ' Hiển thị caption cho band fixed và band scroll
        '-----------------------------------------------------------
        dgbGrid.BandFixed.Caption = "Kho - nhóm hàng"
        dgbGrid.BandScroll.Caption = "Mặt hàng"

        '-----------------------------------------------------------
        ' Kết hợp các column được chọn để hiển thị các band đã tạo
        '-----------------------------------------------------------
        dgbGrid.Bands.Add(bandQty)
        dgbGrid.Bands.Add(bandInfo)

        '-----------------------------------------------------------
        ' BestFitColumns
        '-----------------------------------------------------------
        dgbGrid.BestFitColumns()
    End Sub

    Private Sub Print(_iReturn As Byte)
        '---------------------------------
        If Not JS_BranchListed.DataSave("") Then Exit Sub
        If Not JS_StoreListed.DataSave("") Then Exit Sub
        If Not JS_UserListed.DataSave("") Then Exit Sub
        If Not JS_CateListed.DataSave("") Then Exit Sub
        If Not JS_ItemListed.DataSave("") Then Exit Sub
        If Not JS_SeriListed.DataSave("") Then Exit Sub

        '-------------------------------------------------------------
        With ParaFR
            .ModuleID = "IM"
            .MenuID = MenuAllow.MenuID
            .ReportID = MenuAllow.MenuID
            .Date1 = JS_PeriodDate1.Date1
            .Date2 = JS_PeriodDate1.Date2
            .BranchID = JS_BranchListed.Text
            .StoreID = JS_StoreListed.Text
            .StaffID = JS_UserListed.Text
            .CateID = JS_CateListed.Text
            .ItemID = JS_ItemListed.Text
            .SeriNo = JS_SeriListed.Text
            .CanPrt = MenuAllow.IsPrt
            .iReturn = _iReturn
            .iFilter = 0
            .iReport = 0
            ' OptionText concatenates the selected-text of all six filters, in this order, into
            ' one string for the report.
            .OptionText = JS_BranchListed.TextSelected + JS_StoreListed.TextSelected + JS_UserListed.TextSelected + JS_CateListed.TextSelected + JS_ItemListed.TextSelected + JS_SeriListed.TextSelected
        End With

        ' The old result is discarded first, so a failed run never leaves stale rows to be shown.
        PrintData = New DataTable
        '-------------------------------------------------------------
        If Not RunSP Then Exit Sub

        Select Case _iReturn
            Case 2
                dgcGrid.DataSource = PrintData
                dgbGrid.ExpandAllGroups()
                dgbGrid.BestFitColumns()
                tabGrid.SelectedTabPage = pageGrid
                ' With rows present, the filter panel auto-hides to give the grid room. With no
                ' rows it stays open so the filters can be changed.
                If dgbGrid.RowCount > 0 Then
                    DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                Else
                    DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
                End If

            Case 3
                Dim pivot As New FR_clsPivot()
                With pivot
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Me.Text
                    ' Swaps "_frm" for "_rpt" in the form name, e.g. "X_frmY" becomes "X_rptY". A
                    ' name without "_frm" passes through unchanged.
                    .PivotFile = Replace(Me.Name, "_frm", "_rpt")
                    .Date1 = ParaFR.Date1
                    .Date2 = ParaFR.Date2
                    ' The table name is built from the same JS_OutputName that RunSP passes to the
                    ' procedure as @OutputName.
                    .PivotStr = "SELECT * FROM [z" + JS_Common.JS_OutputName + "_IM_tmpStoreCard2]"
                End With
                JS_Menu.JS_PivotShow(pivot)

            Case Else
                JS_Menu.JS_ReportShow(ParaFR)

        End Select

    End Sub

    Public Function RunSP() As Boolean
        Dim bReturn As Boolean = False
        Try
            With JS_Common.Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "IM_rptStoreCard"

                .SqlParaClear()
                .SqlParaAdd("@SessionID", ParaFR.SessionID)
                .SqlParaAdd("@Date1", ParaFR.Date1)
                .SqlParaAdd("@Date2", ParaFR.Date2)
                .SqlParaAdd("@StoreID", ParaFR.StoreID)
                .SqlParaAdd("@OwnerID", ParaFR.StaffID)
                .SqlParaAdd("@CateID", ParaFR.CateID)
                .SqlParaAdd("@ItemID", ParaFR.ItemID)
                .SqlParaAdd("@SeriNo", ParaFR.SeriNo)
                ' Sends True only in grid mode (iReturn = 2), and False for both print and pivot.
                .SqlParaAdd("@IsReturn", ParaFR.iReturn = 2)
                .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
                PrintData = .ReturnDataTable()
            End With
            '---------------------------------
            If PrintData IsNot Nothing Then
                bReturn = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Any exception is shown to the user and leaves False, so Print stops without showing a report,
        ' grid or pivot.
        Return bReturn
    End Function

    ''' <summary>
    ''' Every list gets the session and menu of this screen plus an Except filter that hides locked
    ''' records. The item list qualifies IsLocked with the alias I. After the lists, the period is
    ''' loaded and the grid is built, and only then are the print-bar handlers attached. A click
    ''' therefore cannot reach Print before the grid exists.
    ''' </summary>
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Load cho các list
        With JS_BranchListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "ADB"
            .Listed.FilterID = "ADB"
            .Listed.Except = "(IsLocked=0)"
        End With

        With JS_StoreListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLS"
            .Listed.FilterID = "CLS"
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
            .Listed.Except = "(I.IsLocked=0)"
        End With

        JS_PeriodDate1.DataLoad()
        Grid()

        '-------------------------------------------------------------
        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot
    End Sub

    Private Sub RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles dgbGrid.RowCellClick
        ' Only double-clicks on data rows act. Negative row handles, such as group rows, are
        ' ignored.
        If e.Clicks <= 1 Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub

        With e
            ' Matched on the column's Name, not its caption, so renaming a column in the layout
            ' breaks the jump.
            Select Case e.Column.Name
                Case "EntryID"
                    Dim drV As DataRow = dgbGrid.GetDataRow(e.RowHandle)
                    ' An empty entry number means the row has nothing to open.
                    If drV("EntryID").Equals("") Then Exit Sub
                    ' Opens the row's own transaction type, taken from TransID, at that entry.
                    JS_Subs.JS_ShowEntry(CStr(drV("TransID")), CStr(drV("EntryID")), "")

                Case "Serial"
                    Dim drV As DataRow = dgbGrid.GetDataRow(e.RowHandle)
                    If drV("Serial").Equals("") Then Exit Sub
                    ' Serial clicks always open transaction type "IM19", passing the row's SeriID
                    ' as the third argument.
                    JS_Subs.JS_ShowEntry("IM19", CStr(drV("Serial")), CStr(drV("SeriID")))

            End Select
        End With
    End Sub

    ''' <summary>
    ''' The three print-bar handlers differ only in the mode they pass: 1 for the report, 2 for the
    ''' grid and 3 for the pivot.
    ''' </summary>
    Private Sub ClickPrint(sender As Object, e As EventArgs)
        Print(1)
    End Sub
    Private Sub ClickGrid(sender As Object, e As EventArgs)
        Print(2)
    End Sub
    Private Sub ClickPivot(sender As Object, e As EventArgs)
        Print(3)
    End Sub
End Class
