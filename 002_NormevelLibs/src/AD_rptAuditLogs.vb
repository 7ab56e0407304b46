' Builds an audit-log report form that can show its results in a grid, a pivot or a printed
' report. On load it sets up a banded grid and a default filter of RunDate on or after the current
' date, then runs the find bar. Each find or print-bar click calls Print with a mode: 2 fills the
' grid, 3 opens a pivot, and any other value (1 from the print button) reads a date range and
' shows the report. Print fills ParaFR and then calls RunSP, which runs the stored procedure with
' the find bar's Where and JS_OutputName. A mode is handled only when that call succeeds, and the
' pivot and the date query both read the table named from JS_OutputName.
Option Compare Text
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports SV
Public Class AD_rptAuditLogs
    Private Property PrintData As New DataTable

    Public Property ParaFR As New JS_ParaFR

    Private Sub Grid()
        dgcList.Dock = DockStyle.Fill
        Dim nData As New JS_BandedLayout
        With nData
            .GridID = MenuAllow.MenuID
            .BandedGrid = dgvList
            .Layout()
        End With
        With dgvList
            ' Columns are auto-populated only when the grid still has no columns after Layout(),
            ' so a layout that already defines columns keeps its set.
            .OptionsBehavior.AutoPopulateColumns = IIf(dgvList.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True
        End With
        Dim oBand1 As New JS_HeaderBand
        With oBand1
            .Caption = "Dữ liệu"
            ' VisibleIndex 2 and 3 place oBand1 before oBand2 among the bands shown.
            .VisibleIndex = 2
            .Columns.Add(dgvList.Columns("ActionID"))
            .Columns.Add(dgvList.Columns("EntryID"))
            .Columns.Add(dgvList.Columns("EntryValue"))
        End With
        Dim oBand2 As New JS_HeaderBand
        With oBand2
            .Caption = "Thời điểm"
            .VisibleIndex = 3
            .Columns.Add(dgvList.Columns("WorkStation"))
            .Columns.Add(dgvList.Columns("AddressIP"))
            .Columns.Add(dgvList.Columns("CreatedDate"))
        End With
        dgvList.BandFixed.Caption = "Người thực hiện"
        dgvList.BandScroll.Caption = "Chức năng"
        dgvList.Bands.Add(oBand1)
        dgvList.Bands.Add(oBand2)
        dgvList.BestFitColumns()
    End Sub
    Private Sub Print(_iReturn As Byte)
        With ParaFR
            .ModuleID = "IM"
            .MenuID = MenuAllow.MenuID
            .ReportID = MenuAllow.MenuID
            .CanPrt = MenuAllow.IsPrt
            .iReturn = _iReturn
            .iFilter = 0
            .iReport = 0
        End With
        ' PrintData is replaced before the run, so a failed run leaves an empty table rather than
        ' the previous result.
        PrintData = New DataTable
        If RunSP() = False Then Exit Sub
        Select Case _iReturn
            Case 2
                dgcList.DataSource = PrintData
                dgvList.ExpandAllGroups()
                dgvList.BestFitColumns()
                ' If rows came back, the dock panel auto-hides; with no rows it stays visible.
                If dgvList.RowCount > 0 Then
                    DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                Else
                    DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
                End If
            Case 3
                Dim rptParaPivot As New FR_clsPivot
                With rptParaPivot
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Text
                    ' The pivot file name comes from the form name, e.g. "AD_frmLogs" becomes
                    ' "AD_rptLogs".
                    .PivotFile = Replace(Me.Name, "_frm", "_rpt")
                    .Date1 = ParaFR.Date1
                    .Date2 = ParaFR.Date2
                    .PivotStr = "SELECT * FROM [z" & JS_Common.JS_OutputName & "_AD_tmpAuditLogs]"
                End With
                JS_PivotShow(rptParaPivot)
            Case Else
                ' GetDate must run before JS_ReportShow so ParaFR carries the date range of the
                ' data just produced.
                GetDate()
                JS_ReportShow(ParaFR)
        End Select
    End Sub
    Private Sub GetDate()
        Dim sqlTable As New DataTable
        Try
            With JS_Common.Js_Svr
                .SqlCmdType = CommandType.Text
                .SqlText = "SELECT MIN(RunDate) AS Date1, MAX(RunDate) AS Date2 FROM [z" & JS_Common.JS_OutputName & "_AD_tmpAuditLogs] "
                .SqlParaClear()
                sqlTable = .ReturnDataTable
            End With
            ' A MIN/MAX query without GROUP BY returns one row even on an empty table, so Rows(0)
            ' exists. A null date falls back to the current date, and any exception is swallowed,
            ' leaving the earlier ParaFR dates.
            ParaFR.Date1 = JS_IsNull(sqlTable.Rows(0).Item("Date1"), JS_CurrentDate)
            ParaFR.Date2 = JS_IsNull(sqlTable.Rows(0).Item("Date2"), JS_CurrentDate)
        Catch ex As Exception
        End Try
    End Sub
    Private Function RunSP() As Boolean
        Dim blnReturn As Boolean = False
        Try
            With Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "AD_rptAuditLogs"
                .SqlParaClear()
                .SqlParaAdd("@Where", JS_FindBar1.Where)
                ' @IsReturn is True only in grid mode.
                .SqlParaAdd("@IsReturn", ParaFR.iReturn = 2)
                .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
                PrintData = .ReturnDataTable
            End With
            ' Returns True only when a table came back. Any exception is reported and gives
            ' False, so Print stops without showing a result.
            If PrintData IsNot Nothing Then blnReturn = True
        Catch ex As Exception
            ' In grid mode a failed run also clears the grid, so no earlier rows stay on screen.
            If ParaFR.iReturn = 2 Then dgcList.DataSource = Nothing
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return blnReturn
    End Function
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        Grid()
        Dim fCreate As New JS_Find
        With fCreate
            .DataField = "RunDate"
            .DataFunc = ">="
            .DataValue = JS_CurrentDate
        End With
        With JS_FindBar1
            .IsLockNoneFind = False
            ' The default RunDate filter is added before FindLoad and Find run.
            .FindDefaultAdd(fCreate)
            .FindLoad(MenuAllow.MenuID)
            .Find()
        End With
        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot
    End Sub
    Private Sub JS_FindBar1_FindClick(Sender As Object, e As EventArgs) Handles JS_FindBar1.FindClick
        ' The find button goes straight to grid mode. The print-bar handlers below call Find
        ' first, then Print.
        Print(2)
    End Sub
    Private Sub ClickPrint(sender As Object, e As EventArgs)
        JS_FindBar1.Find()
        Print(1)
    End Sub
    Private Sub ClickGrid(sender As Object, e As EventArgs)
        JS_FindBar1.Find()
        Print(2)
    End Sub
    Private Sub ClickPivot(sender As Object, e As EventArgs)
        JS_FindBar1.Find()
        Print(3)
    End Sub
End Class
