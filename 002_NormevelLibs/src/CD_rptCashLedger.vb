' Runs a cash ledger report for the selected branches and date period and shows the result as a
' printed report, a grid or a pivot view. Load sets up the branch list filter, the period and the
' grid bands, then wires three print-bar buttons that call Print with mode 1, 2 or 3. Print checks
' the branch selection, fills ParaFR, and calls RunSP, which reads ParaFR and fills PrintData. The
' mode then decides where the data goes, so ParaFR must be filled before RunSP runs.
Option Compare Text
Imports DevExpress.XtraBars.Docking

Public Class CD_rptCashLedger
    Inherits JS_Form
#Region "Properties"
    Private Property PrintData As New DataTable
    Public Property ParaFR As JS_ParaFR = New JS_ParaFR
#End Region

    Private Sub Grid()
        dgcGrid.Dock = DockStyle.Fill

        Dim _Layout As New JS_BandedLayout
        With _Layout
            .GridID = MenuAllow.MenuID
            .BandedGrid = dgbGrid
            .Layout()
        End With
        With dgbGrid
            ' Columns are auto-created only when the saved layout left the grid with none;
            ' otherwise the loaded columns are kept.
            .OptionsBehavior.AutoPopulateColumns = IIf(dgbGrid.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True
        End With

        Dim _Header As New JS_HeaderBand
        With _Header
            .Caption = "Thông tin khác"
            .VisibleIndex = 2
            ' Columns are looked up by field name, so these names must match the grid's columns.
            .Columns.Add(dgbGrid.Columns("Remark"))
            .Columns.Add(dgbGrid.Columns("PRName"))
            .Columns.Add(dgbGrid.Columns("ObjectID"))
            .Columns.Add(dgbGrid.Columns("ObjectName"))
            .Columns.Add(dgbGrid.Columns("Contact"))
            .Columns.Add(dgbGrid.Columns("Mobile"))
        End With

        dgbGrid.BandFixed.Caption = "Chứng từ"
        dgbGrid.BandScroll.Caption = "Số tiền"
        dgbGrid.Bands.Add(_Header)
        dgbGrid.BestFitColumns()
    End Sub
    Private Sub Print(ByVal _iReturn As Byte)
        ' If the branch selection is not accepted, nothing is filled or run.
        If Not JS_BranchListed.DataSave("") Then Exit Sub

        With ParaFR
            .ModuleID = "CD"
            .MenuID = MenuAllow.MenuID
            .ReportID = MenuAllow.MenuID
            .Date1 = JS_PeriodDate1.Date1
            .Date2 = JS_PeriodDate1.Date2
            .BranchID = JS_BranchListed.Text
            .CanPrt = MenuAllow.IsPrt
            .iReturn = _iReturn
            .iFilter = 0
            .iReport = 0
            .OptionText = JS_BranchListed.TextSelected
        End With

        ' Resetting first means an exception inside RunSP leaves an empty table rather than the
        ' previous result.
        PrintData = New DataTable
        If Not RunSP() Then Exit Sub

        ' Mode 2 binds PrintData to the grid here; mode 3 queries its own table; every other mode,
        ' including 1, goes to the report viewer with ParaFR.
        Select Case _iReturn
            Case 2  'đổ lưới
                dgcGrid.DataSource = PrintData
                dgbGrid.ExpandAllGroups()
                dgbGrid.BestFitColumns()
                tabGrid.SelectedTabPage = pageGrid

                ' The dock panel is hidden automatically when rows came back and stays open when
                ' the result is empty.
                If dgbGrid.RowCount > 0 Then
                    DockPanel1.Visibility = DockVisibility.AutoHide
                Else
                    DockPanel1.Visibility = DockVisibility.Visible
                End If
            Case 3  'view Pivot
                Dim _h As New FR_clsPivot
                With _h
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Text
                    ' The form's name with "_frm" swapped for "_rpt" names the pivot file, so a
                    ' name of "CD_frmCashLedger" gives "CD_rptCashLedger".
                    .PivotFile = Replace(Name, "_frm", "_rpt")
                    .Date1 = ParaFR.Date1
                    .Date2 = ParaFR.Date2
                    ' This table name is built from the same JS_OutputName value that RunSP passes
                    ' as @OutputName.
                    .PivotStr = "SELECT * FROM [z" & JS_Common.JS_OutputName & "_CD_tmpCashLedger]"
                End With
                JS_Menu.JS_PivotShow(_h)
            Case Else
                JS_Menu.JS_ReportShow(ParaFR)
        End Select
    End Sub
    Public Function RunSP() As Boolean
        RunSP = False
        Try
            With JS_Common.Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "CD_rptCashLedger"
                .SqlParaClear()
                .SqlParaAdd("@SessionID", ParaFR.SessionID)
                .SqlParaAdd("@Date1", ParaFR.Date1)
                .SqlParaAdd("@Date2", ParaFR.Date2)
                ' This flag is True only in grid mode 2, and False for print mode 1 and pivot mode
                ' 3.
                .SqlParaAdd("@IsReturn", ParaFR.iReturn = 2)
                .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
                PrintData = .ReturnDataTable
            End With
            ' A Nothing result and any exception both give False, and Print then stops; only an
            ' exception shows a message.
            If Not PrintData Is Nothing Then RunSP = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#Region "Form"
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        With JS_BranchListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            ' The same list code is used for both the list and its filter, and only rows with
            ' IsLocked=0 are offered.
            .Listed.ListID = "ADB"
            .Listed.FilterID = "ADB"
            .Listed.Except = "(IsLocked=0)"
        End With
        JS_PeriodDate1.DataLoad()

        Grid()

        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot
    End Sub
#End Region
#Region "Click - Click"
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
