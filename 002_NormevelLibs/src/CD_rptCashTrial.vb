' Lets the user pick branches and a period, then shows cash trial data as a printed report, a
' banded grid or a pivot. Load sets up the branch list, the period picker and the grid bands, then
' wires the three print-bar buttons to Print with modes 1, 2 and 3. Print copies the control
' values into ParaFR and calls RunSP, which fills PrintData from the stored procedure. The chosen
' mode then decides where that data is shown.
Option Compare Text
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraGrid.Views.BandedGrid

Public Class CD_rptCashTrial
    Inherits JS_Form

#Region "Declare , Constructor "
    Private Property PrintData As New DataTable
    ''' <summary>
    ''' Các tham số khai báo để gọi báo cáo
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ParaFR As New JS_ParaFR

#End Region

#Region "Grid,Navigation Show"
    Private Sub Grid()
        dgcGrid.Dock = DockStyle.Fill
        With New JS_BandedLayout
            .GridID = MenuAllow.MenuID : .BandedGrid = dgbGrid : .Layout() : End With
        With dgbGrid
            ' New columns are auto-created only when the saved layout gave the view no columns;
            ' otherwise the saved column set is kept.
            .OptionsBehavior.AutoPopulateColumns = IIf(dgbGrid.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True
        End With

        Dim bandTrongKy As New JS_HeaderBand
        With bandTrongKy
            .Caption = "Trong kỳ" : .VisibleIndex = 2
            ' These bands expect the columns AmountB, AmountC and AmountD to be on the view once
            ' the layout has loaded.
            .Columns.Add(dgbGrid.Columns("AmountB")) : .Columns.Add(dgbGrid.Columns("AmountC"))
        End With
        Dim bandCuoiKy As New JS_HeaderBand
        With bandCuoiKy
            .Caption = "Cuối kỳ" : .VisibleIndex = 3
            .Columns.Add(dgbGrid.Columns("AmountD"))
        End With
        ' The fixed and scroll bands take the captions "Đơn vị" and "Đầu kỳ", and the two added
        ' bands follow them at visible indexes 2 and 3.
        dgbGrid.BandFixed.Caption = "Đơn vị" : dgbGrid.BandScroll.Caption = "Đầu kỳ"
        dgbGrid.Bands.Add(bandTrongKy)
        dgbGrid.Bands.Add(bandCuoiKy)
        dgbGrid.BestFitColumns()
    End Sub

#End Region
#Region "Report In, RunSP , Toolbar Show"
    ''' <summary>
    ''' Xử lý xuất dữ liệu ra lưới hoặc báo cáo
    ''' </summary>
    ''' <param name="_iReturn">
    ''' _iReturn=1 : Xuất dữ liệu ra báo cáo 
    ''' _iReturn=2 : Xuất dữ liệu ra lưới 
    ''' _iReturn=3 : Xuất dữ liệu bằng Pivot
    ''' </param>
    ''' <remarks></remarks>
    Private Sub Print(_iReturn As Byte)
        ' Print stops here, before ParaFR is touched, when the branch list's DataSave returns
        ' False.
        If JS_BranchListed.DataSave("") = False Then Return
        With ParaFR
            ' ReportID takes the menu ID, so the report is looked up by the same key as the menu.
            .ModuleID = "CD" : .MenuID = MenuAllow.MenuID : .ReportID = MenuAllow.MenuID
            .Date1 = JS_PeriodDate1.Date1 : .Date2 = JS_PeriodDate1.Date2
            .BranchID = JS_BranchListed.Text : .CanPrt = MenuAllow.IsPrt : .iReturn = _iReturn
            .iFilter = 0 : .iReport = 0 : .OptionText = JS_BranchListed.TextSelected
        End With
        ' PrintData is reset before the procedure runs, so no earlier table is kept when the call
        ' fails.
        PrintData = New DataTable
        If RunSP() = False Then Return
        Select Case _iReturn
            Case 2
                dgcGrid.DataSource = PrintData : dgbGrid.ExpandAllGroups() : dgbGrid.BestFitColumns()
                tabGrid.SelectedTabPage = pageGrid
                ' The filter panel auto-hides when rows came back and stays visible when the grid
                ' is empty.
                If dgbGrid.RowCount > 0 Then DockPanel1.Visibility = DockVisibility.AutoHide Else DockPanel1.Visibility = DockVisibility.Visible
            Case 3
                Dim pivot As New FR_clsPivot
                With pivot
                    .MenuID = MenuAllow.MenuID : .IsUseFtp = False : .PivotTitle = Text
                    ' The pivot file name comes from the form name, so "X_frm" becomes "X_rpt".
                    .PivotFile = Replace(Name, "_frm", "_rpt") : .Date1 = ParaFR.Date1 : .Date2 = ParaFR.Date2
                    ' The pivot reads a table named from the same JS_OutputName that RunSP passes
                    ' as @OutputName.
                    .PivotStr = "SELECT * FROM [z" + JS_OutputName + "_CD_tmpCashTrial]"
                End With
                JS_PivotShow(pivot)
            Case Else
                ' Mode 1, and any value other than 2 or 3, opens the report.
                JS_ReportShow(ParaFR)
        End Select
    End Sub
    ''' <summary>
    ''' Hàm chạy thủ tục tính toán dữ liệu
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RunSP() As Boolean
        RunSP = False
        Try
            With Js_Svr
                .SqlCmdType = CommandType.StoredProcedure : .SqlText = "CD_rptCashTrial" : .SqlParaClear()
                .SqlParaAdd("@SessionID", ParaFR.SessionID) : .SqlParaAdd("@Date1", ParaFR.Date1) : .SqlParaAdd("@Date2", ParaFR.Date2)
                ' @IsReturn is True only in grid mode (iReturn = 2); for report and pivot it is
                ' False.
                .SqlParaAdd("@IsReturn", ParaFR.iReturn = 2) : .SqlParaAdd("@OutputName", JS_OutputName)
                PrintData = .ReturnDataTable()
            End With
            ' Any exception leaves the result False, so Print stops without showing the report.
            If PrintData IsNot Nothing Then RunSP = True
        Catch ex As Exception
            ' The error is shown to the user and the function returns its initial False.
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

#Region "Main Show"
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With JS_BranchListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "ADB"
            .Listed.FilterID = "ADB"
            .Listed.Except = "(IsLocked=0)"
        End With
        JS_PeriodDate1.DataLoad()

        Grid()

        ' The handlers are attached only after Grid has laid out the view, so a click always finds
        ' the bands in place.
        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot
    End Sub
#End Region

#Region "Print Bar Click Event"
    Private Sub ClickPrint(sender As Object, e As EventArgs)
        Print(1)
    End Sub
    Private Sub ClickGrid(sender As Object, e As EventArgs)
        Print(2)
    End Sub
    Private Sub ClickPivot(sender As Object, e As EventArgs)
        Print(3)
    End Sub
#End Region

End Class
