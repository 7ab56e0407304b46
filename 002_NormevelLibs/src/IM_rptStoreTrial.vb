' Gathers filter choices and a period from list pickers, runs the stored procedure
' IM_rptStoreTrial with them, and shows the result as a bound grid, a pivot or a printed report.
' Me_Load configures the pickers, loads the period, builds the banded grid and attaches the
' print-bar handlers. Each print-bar button calls Print with a mode (1 report, 2 grid, 3 pivot).
' Print validates the pickers, copies their values into ParaFR, then calls RunSP, which fills
' PrintData. Option Compare Text makes string comparisons, Replace and Select Case here ignore
' case.
Option Compare Text

Public Class IM_rptStoreTrial
    ''' <summary>
    ''' Holds the table from the latest RunSP call. The grid is bound to it only in mode 2.
    ''' </summary>
    Private Property PrintData As New DataTable
    ''' <summary>
    ''' Shared by Me_Load, Print and RunSP. SessionID is read from it but never set in this class.
    ''' </summary>
    Public Property ParaFR As New JS_ParaFR

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Applies the saved layout first, then groups the named columns into two extra bands beside
    ''' the fixed and scroll bands.
    ''' </summary>
    Private Sub Grid()
        'Bố cục lưới
        dgcGrid.Dock = DockStyle.Fill
        Dim GridLayout As New JS_BandedLayout
        Dim regbandTon As JS_HeaderBand
        Dim regbandInfo As JS_HeaderBand

        With GridLayout
            ' The saved layout is looked up by the current menu's ID.
            .GridID = MenuAllow.MenuID
            .BandedGrid = dgbGrid
            .Layout()
        End With

        'Tùy chón lưới
        With dgbGrid
            ' Columns are auto-created from data only when the layout supplied none, so a saved
            ' layout's columns are not replaced when PrintData is bound.
            .OptionsBehavior.AutoPopulateColumns = IIf(dgbGrid.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True
        End With

        'Xây dựng band tồn đầu kỳ 
        regbandTon = New JS_HeaderBand
        With regbandTon
            .Caption = "Số lượng"
            ' Index 2 puts this band after the fixed and scroll bands, with regbandInfo at 3 after
            ' it.
            .VisibleIndex = 2
            ' Grid runs at load before any data is bound, so these named columns come from the
            ' layout loaded above; one missing there is skipped.
            If dgbGrid.Columns("ItemQtyA") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ItemQtyA"))
            If dgbGrid.Columns("ItemQtyB") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ItemQtyB"))
            If dgbGrid.Columns("ItemQtyC") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ItemQtyC"))
            If dgbGrid.Columns("ItemQtyD") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ItemQtyD"))
        End With

        'Xây dựng band thông tin thêm
        regbandInfo = New JS_HeaderBand
        With regbandInfo
            .Caption = "Thông tin thêm"
            .VisibleIndex = 3
            If dgbGrid.Columns("SoldEntry") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("SoldEntry"))
            If dgbGrid.Columns("SoldDate") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("SoldDate"))
            If dgbGrid.Columns("ExpDate") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ExpDate"))
            If dgbGrid.Columns("ItemCateName") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ItemCateName"))
            If dgbGrid.Columns("UserName") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("UserName"))
        End With

        'Nạp band vào lưới
        dgbGrid.BandFixed.Caption = "Kho - nhóm hàng"
        dgbGrid.BandScroll.Caption = "Mặt hàng"
        dgbGrid.Bands.Add(regbandTon)
        dgbGrid.Bands.Add(regbandInfo)

        ' Sizes columns for the layout; Print sizes them again after data is bound.
        dgbGrid.BestFitColumns()
    End Sub

    ''' <summary>
    ''' _iReturn picks the output: 2 binds the grid, 3 opens a pivot, and any other value, including
    ''' 1 from ClickPrint, opens the report.
    ''' </summary>
    Private Sub Print(ByVal _iReturn As Byte)

        'Lệnh chạy thủ tục in
        If JS_BranchListed.DataSave("") = False Then Exit Sub
        If JS_StoreListed.DataSave("") = False Then Exit Sub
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
            .StoreID = JS_StoreListed.Text
            .StaffID = JS_UserListed.Text
            .CateID = JS_CateListed.Text
            .ItemID = JS_ItemListed.Text
            .SeriNo = JS_SeriListed.Text
            .CanPrt = MenuAllow.IsPrt
            .iReturn = _iReturn
            .iFilter = 0
            .iReport = 0
            ' The selected texts of all six pickers are joined in this fixed order with no
            ' separator added.
            .OptionText = JS_BranchListed.TextSelected & JS_StoreListed.TextSelected & _
                                JS_UserListed.TextSelected & JS_CateListed.TextSelected & _
                                JS_ItemListed.TextSelected & JS_SeriListed.TextSelected
        End With

        ' Starts from an empty table; RunSP replaces it with the returned table.
        PrintData = New DataTable
        ' Nothing is shown when the procedure call fails.
        If RunSP() = False Then Exit Sub

        'Chọn kiểu in
        Select Case _iReturn
            Case 2
                dgcGrid.DataSource = PrintData
                dgbGrid.ExpandAllGroups()
                dgbGrid.BestFitColumns()
                tabGrid.SelectedTabPage = pageGrid
                ' With rows, the dock panel auto-hides to give the grid room. With none, it stays
                ' open.
                If dgbGrid.RowCount > 0 Then
                    DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                Else
                    DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
                End If

            Case 3
                Dim Pivot As New FR_clsPivot
                With Pivot
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Me.Text
                    ' For example, a form Name of "IM_frmStoreTrial" becomes "IM_rptStoreTrial". A
                    ' Name without "_frm" is used unchanged.
                    .PivotFile = Replace(Name, "_frm", "_rpt")
                    .Date1 = ParaFR.Date1
                    .Date2 = ParaFR.Date2
                    ' For an output name "Ab" this reads [zAb_IM_tmpStoreTrial]. The same
                    ' JS_OutputName is passed to the procedure as @OutputName.
                    .PivotStr = "SELECT * FROM [z" & JS_Common.JS_OutputName & "_IM_tmpStoreTrial]"
                End With
                Call JS_Menu.JS_PivotShow(Pivot)

            Case Else
                Call JS_Menu.JS_ReportShow(ParaFR)
        End Select

    End Sub

    'Thu tuc in - Stored Procedure
    Public Function RunSP() As Boolean
        ' Stays False unless a table comes back from the call.
        RunSP = False
        Try
            With JS_Common.Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "IM_rptStoreTrial" 'Procedure Name
                ' Js_Svr is shared, so parameters from an earlier command are cleared before this
                ' call's are added.
                .SqlParaClear()
                'Khai bao bien - Declare variable
                .SqlParaAdd("@SessionID", ParaFR.SessionID)
                .SqlParaAdd("@Date1", ParaFR.Date1)
                .SqlParaAdd("@Date2", ParaFR.Date2)
                .SqlParaAdd("@StoreID", ParaFR.StoreID)
                .SqlParaAdd("@OwnerID", ParaFR.StaffID)
                .SqlParaAdd("@CateID", ParaFR.CateID)
                .SqlParaAdd("@ItemID", ParaFR.ItemID)
                .SqlParaAdd("@SeriNo", ParaFR.SeriNo)
                ' True only in grid mode (2). Report and pivot calls pass False.
                .SqlParaAdd("@IsReturn", ParaFR.iReturn = 2)
                .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
                PrintData = .ReturnDataTable()
                ' Any returned table, even an empty one, counts as success; an exception is
                ' shown to the user and leaves the result False.
                If PrintData Is Nothing = False Then RunSP = True
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Function

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Nạp điều kiện lưới
        With JS_BranchListed
            ' Every picker gets the same session and menu, with matching list and filter IDs.
            ' Except limits each list to rows with IsLocked=0.
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuId
            .Listed.ListID = "ADB"
            .Listed.FilterID = "ADB"
            .Listed.Except = "(IsLocked=0)"
        End With

        With JS_StoreListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLS" 'DataID Kho hang - Inventory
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
            ' The item list's filter names its column through the alias I.
            .Listed.Except = "(I.IsLocked=0)"
        End With

        'Nạp giá trị mặc định
        JS_PeriodDate1.DataLoad()

        'Tạo lưới
        Call Grid()

        'Định nghĩa sự kiện in
        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot

    End Sub

    ''' <summary>
    ''' A double-click on a Serial cell opens that serial's entry screen.
    ''' </summary>
    Private Sub RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgbGrid.RowCellClick
        With e
            ' Single clicks are ignored. Negative row handles, such as group rows, have no DataRow
            ' and are skipped.
            If .Clicks <= 1 Then Exit Sub
            If .RowHandle < 0 Then Exit Sub
        End With

        ' Under Option Compare Text this match on the column name ignores case.
        Select Case e.Column.Name
            Case "Serial"
                Dim drV As DataRow = dgbGrid.GetDataRow(e.RowHandle)
                ' Rows whose Serial is an empty string open nothing.
                If drV("Serial").Equals("") Then Exit Sub
                ' Passes the row's Serial and SeriID to JS_ShowEntry with the code "IM19".
                JS_Subs.JS_ShowEntry("IM19", drV("Serial"), drV("SeriID"))

        End Select
    End Sub

    Private Sub ClickPrint(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Mode 1 always falls through to the report branch in Print.
        Call Print(1)
    End Sub

    Private Sub ClickGrid(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call Print(2)
    End Sub

    Private Sub ClickPivot(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call Print(3)
    End Sub

End Class
