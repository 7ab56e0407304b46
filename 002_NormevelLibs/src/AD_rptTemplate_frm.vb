' Collects a period, a list selection and customer filter, runs the stored procedure
' SM_rptSOImplm, and shows the result as a grid, a pivot or a printed report. On load, the print
' bar's three buttons are wired to Print with codes 1, 2 and 3. Print fills ParaFR, then RunSP
' reads those fields to build the procedure call through the shared Js_Svr object, so ParaFR must
' be filled first. The pivot reads a table named from the same JS_OutputName that RunSP passes to
' the procedure.
Option Compare Text
Partial Public Class AD_rptTemplate
    Private Property PrintData As New DataTable
    Public Property ParaFR As New JS_ParaFR
    Private Sub Grid()
        dgcGrid.Dock = DockStyle.Fill
        Dim BandedLayout1 As New JS_BandedLayout

        With BandedLayout1
            .GridID = MenuAllow.MenuID
            .BandedGrid = dgbGrid
            .Layout()
        End With
        With dgbGrid
            ' Columns are auto-populated only when the saved layout added none, so a stored layout
            ' keeps its own column set.
            .OptionsBehavior.AutoPopulateColumns = CBool(IIf(dgbGrid.Columns.Count <= 0, True, False))
            .OptionsBehavior.ReadOnly = True
        End With
        Dim BandInfo As New JS_HeaderBand
        With BandInfo
            .Caption = "Thông tin thêm"
            .VisibleIndex = 5
        End With
        dgbGrid.BandFixed.Caption = ""
        dgbGrid.BandScroll.Caption = ""
        dgbGrid.Bands.Add(BandInfo)
        dgbGrid.BestFitColumns()
    End Sub
    Private Sub Print(_iReturn As Byte)
        ' Stops before any query when the selection cannot be saved.
        If Not (JS_PrintListed1.DataSave("")) Then Exit Sub

        With Me.ParaFR
            .MenuID = MenuAllow.MenuID
            .ReportID = MenuAllow.MenuID
            .Date1 = Me.JS_PeriodDate1.Date1
            .Date2 = Me.JS_PeriodDate1.Date2
            ' EntryID and IsBranch are not set here, so RunSP sends whatever values ParaFR already
            ' holds for them.
            .BranchID = ""
            .ObjectID = Me.JS_PrintListed1.Text
            .ItemID = Me.JS_PrintListed1.Text
            .CanPrt = MenuAllow.IsPrt
            .iFilter = 0
            .iReport = 0
            .iReturn = _iReturn
            .OptionText = Me.JS_PrintListed1.TextSelected
        End With

        ' Cleared so that a failed run does not leave the previous result behind.
        Me.PrintData = New DataTable
        If Not (RunSP()) Then Exit Sub

        ' Codes are 1 print, 2 grid, 3 pivot; any other value also falls to printing.
        Select Case _iReturn

            Case 2  'Xem lưới
                dgcGrid.DataSource = Me.PrintData
                dgbGrid.ExpandAllGroups()
                dgbGrid.BestFitColumns()
                tabGrid.SelectedTabPage = pageGrid
                ' With rows, the filter panel auto-hides to free space for the grid; an empty
                ' result keeps it open so the filter can be changed.
                If dgbGrid.RowCount > 0 Then Me.DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide Else Me.DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible

            Case 3 'Pivot
                Dim Pivot As New FR_clsPivot
                With Pivot
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Me.Text
                    .PivotFile = Replace(Me.Name, "_frm", "_rpt")
                    .Date1 = Me.ParaFR.Date1
                    .Date2 = Me.ParaFR.Date2
                    ' With JS_OutputName "A", this reads from [zA_SM_tmpSOImplmW].
                    .PivotStr = "SELECT * FROM [z" & JS_Common.JS_OutputName & "_SM_tmpSOImplmW]"
                End With
                JS_Menu.JS_PivotShow(Pivot)

            Case Else 'In
                JS_Menu.JS_ReportShow(Me.ParaFR)
        End Select
    End Sub
    Public Function RunSP() As Boolean
        Dim Result As Boolean = False
        Try
            With JS_Common.Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "SM_rptSOImplm"

                .SqlParaClear()
                .SqlParaAdd("@SessionID", Me.ParaFR.SessionID)
                .SqlParaAdd("@Date1", Me.ParaFR.Date1)
                .SqlParaAdd("@Date2", Me.ParaFR.Date2)
                .SqlParaAdd("@SOID", ParaFR.EntryID)
                .SqlParaAdd("@ObjectID", ParaFR.ObjectID)
                .SqlParaAdd("@ItemID", ParaFR.ItemID)
                .SqlParaAdd("@iSO", Me.ParaFR.iFilter)
                .SqlParaAdd("@iObject", Me.ParaFR.iReport)
                .SqlParaAdd("@IsBranch", Me.ParaFR.IsBranch)
                ' True only in grid mode, code 2.
                .SqlParaAdd("@IsReturn", Me.ParaFR.iReturn = 2)
                .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
                PrintData = .ReturnDataTable()
            End With
            ' Any exception is swallowed, leaving Result False, so Print exits without showing
            ' anything.
            If Not (Me.PrintData Is Nothing) Then Result = True
        Catch ex As Exception

        End Try
        Return Result
    End Function
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        With Me.JS_PrintListed1
            .Listed.SessionID = Me.ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLO"
            .Listed.FilterID = "CLO"
            ' Only entries matching IsCustomer=1 are excluded from the list.
            .Listed.Except = "(IsCustomer=1)"
        End With
        Me.JS_PeriodDate1.DataLoad()
        Me.Grid()

        AddHandler Me.JS_PrintBar1.ClickPrint, AddressOf Me.ClickPrint
        AddHandler Me.JS_PrintBar1.ClickGrid, AddressOf Me.ClickGrid
        AddHandler Me.JS_PrintBar1.ClickPivot, AddressOf Me.ClickPivot
    End Sub

    Private Sub ClickPrint(sender As Object, e As EventArgs)
        Me.Print(1)
    End Sub
    Private Sub ClickGrid(sender As Object, e As EventArgs)
        Me.Print(2)
    End Sub
    Private Sub ClickPivot(sender As Object, e As EventArgs)
        Me.Print(3)
    End Sub
End Class
