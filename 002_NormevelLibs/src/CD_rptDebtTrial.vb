' A report form that lets the user pick branches, customer objects and a date period, runs a
' stored procedure with those filters, and shows the result in one of three ways. Me_Load sets up
' the two pick lists, loads the period, builds the banded grid and wires the print bar's three
' buttons to Print with codes 1, 2 and 3. Print checks the selections, fills ParaFR, then calls
' RunSP, which reads ParaFR and fills PrintData. ParaFR must therefore be filled before RunSP
' runs.
Option Compare Text

Public Class CD_rptDebtTrial
    Private Property PrintData As DataTable = New DataTable
    Property ParaFR As JS_ParaFR = New JS_ParaFR

    Private Sub Grid()
        dgcGrid.Dock = DockStyle.Fill
        Dim js As JS_BandedLayout = New JS_BandedLayout
        With js
            .GridID = MenuAllow.MenuID
            .BandedGrid = dgbGrid
            .Layout()
        End With

        With dgbGrid
            ' Columns are generated from the data only when the layout loaded above defined none,
            ' so saved columns are kept.
            .OptionsBehavior.AutoPopulateColumns = IIf(dgbGrid.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True
        End With

        Dim js1 As JS_HeaderBand = New JS_HeaderBand
        With js1
            .Caption = "Phát sinh"
            .VisibleIndex = 2
            ' These column names must exist in the grid for the bands to pick them up.
            .Columns.Add(dgbGrid.Columns("DebtB"))
            .Columns.Add(dgbGrid.Columns("DebtC"))
        End With

        Dim js2 As JS_HeaderBand = New JS_HeaderBand
        With js2
            .Caption = "Số dư"
            .VisibleIndex = 3
            .Columns.Add(dgbGrid.Columns("DebtD"))
        End With

        ':Đặt lại caption của cột cố định
        dgbGrid.BandFixed.Caption = "Đối tượng"
        ':Đặt lại caption của cột có nhu cầu cuốn
        dgbGrid.BandScroll.Caption = "Số dư"
        ':Add cột header cố định vào lưới
        dgbGrid.Bands.Add(js1)
        dgbGrid.Bands.Add(js2)
        ':Tự động nén cột
        dgbGrid.BestFitColumns()
    End Sub

    Private Sub Print(ByVal _iReturn As Byte)
        ' Stops before any parameter is set if either list rejects its selection, checking
        ' branches first.
        If JS_BranchListed.DataSave("") = False Then Exit Sub
        If JS_ObjectList.DataSave("") = False Then Exit Sub
        With ParaFR
            .ModuleID = "CD"
            .MenuID = MenuAllow.MenuID
            .ReportID = MenuAllow.MenuID
            .Date1 = JS_PeriodDate1.Date1
            .Date2 = JS_PeriodDate1.Date2
            .BranchID = JS_BranchListed.Text
            .ObjectID = JS_ObjectList.Text
            .CanPrt = MenuAllow.IsPrt
            .iReturn = _iReturn
            .iFilter = 0
            .iReport = 0
            .OptionText = JS_BranchListed.TextSelected + JS_ObjectList.TextSelected
        End With

        ' Cleared first, so a failed run does not leave the previous result in PrintData.
        PrintData = New DataTable
        If RunSP() = False Then Exit Sub
        Select Case _iReturn
            Case 2       'Xem lưới
                dgcGrid.DataSource = PrintData
                dgbGrid.ExpandAllGroups()
                dgbGrid.BestFitColumns()
                tabGrid.SelectedTabPage = pageGrid
                ' With rows, the filter panel auto-hides to give the grid room; with zero rows it
                ' stays open so the filters can be changed.
                If dgbGrid.RowCount > 0 Then DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide Else DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
            Case 3       'Xem Excel
                Dim js As New FR_clsPivot
                With js
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Me.Text
                    ' The pivot file name is the form name with "_frm" replaced by "_rpt".
                    .PivotFile = Replace(Me.Name, "_frm", "_rpt")
                    .Date1 = ParaFR.Date1
                    .Date2 = ParaFR.Date2
                    ' The table name uses the same JS_OutputName that RunSP passed as @OutputName.
                    ' For example, an output name of A gives [zA_CD_tmpDebtTrial2].
                    .PivotStr = "SELECT * FROM [z" & JS_OutputName & "_CD_tmpDebtTrial2]"
                End With
                JS_PivotShow(js)
            Case Else
                ' Code 1 from ClickPrint ends here and hands ParaFR to the report viewer.
                JS_ReportShow(ParaFR)
        End Select
    End Sub

    ''' <summary>
    ''' Any exception is shown to the user and returns False, so Print stops.
    ''' </summary>
    Public Function RunSP() As Boolean
        RunSP = False
        Try
            With JS_Common.Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "CD_rptDebtTrial"
                .SqlParaClear()
                .SqlParaAdd("@SessionID", ParaFR.SessionID)
                .SqlParaAdd("@Date1", ParaFR.Date1)
                .SqlParaAdd("@Date2", ParaFR.Date2)
                .SqlParaAdd("@ObjectID", ParaFR.ObjectID)
                ' Passes True only for grid view (code 2) and False for report and pivot.
                .SqlParaAdd("@IsReturn", ParaFR.iReturn = 2)
                .SqlParaAdd("@OutputName", JS_OutputName)
                PrintData = .ReturnDataTable
            End With
            ' Success requires a returned table; a Nothing result gives False without any message.
            If PrintData Is Nothing = False Then RunSP = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With JS_BranchListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "ADB"
            .Listed.FilterID = "ADB"
            ' The branch list offers only unlocked branches.
            .Listed.Except = "(IsLocked=0)"
        End With

        With JS_ObjectList
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLO"
            .Listed.FilterID = "CLO"
            ' The object list offers only unlocked objects flagged as customers.
            .Listed.Except = "((IsLocked=0) AND (IsCustomer=1))"
        End With

        JS_PeriodDate1.DataLoad()
        Grid()
        ' The buttons are wired after Grid, so a click always finds the grid already built.
        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot
    End Sub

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
