' Builds a filtered returns report: on load it configures six lookup selectors and the period
' picker, lays out the banded result grid, and wires the three print-bar buttons. Each button
' calls Print with a mode number (1 report, 2 grid, 3 pivot). Print checks the six selectors,
' copies their values into ParaFR, and calls RunSP, which runs the WM_rptReturn stored procedure
' into PrintData. Print then binds that table to the grid, opens a pivot over a table named from
' JS_Common.JS_OutputName, or hands ParaFR to the report viewer.
Option Compare Text

Public Class WM_rptReturn
    ''' <summary>
    ''' Holds the latest stored-procedure result; Print resets it before each run and RunSP replaces
    ''' it, and only grid mode binds it.
    ''' </summary>
    Private Property PrintData As New DataTable

    ''' <summary>
    ''' Parameter set filled by Print and read by RunSP and the viewers. Its SessionID is not set in
    ''' this class; whatever value it carries at load goes to every selector and later to the
    ''' procedure.
    ''' </summary>
    Public Property ParaFR As New JS_ParaFR

    ''' <summary>
    ''' Restores the saved layout for this menu, then moves named columns into three extra bands, so
    ''' every named column must exist in dgbGrid when this runs.
    ''' </summary>
    Private Sub IniGrid()
        dgcGrid.Dock = DockStyle.Fill
        Dim xBand As New JS_BandedLayout
        With xBand
            .GridID = MenuAllow.MenuID
            .BandedGrid = dgbGrid
            .Layout()
        End With
        With dgbGrid
            ' Columns are auto-created from bound data only when the saved layout produced none,
            ' so a stored layout is not replaced on binding.
            .OptionsBehavior.AutoPopulateColumns = IIf(dgbGrid.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True
        End With
        ' Visible indices 2, 3 and 4 order the three added bands left to right.
        Dim xBand2 As New JS_HeaderBand
        With xBand2
            .Caption = "Số lượng - Giá trị"
            .VisibleIndex = 2
            .Columns.Add(dgbGrid.Columns("ItemQty"))
            .Columns.Add(dgbGrid.Columns("ServiceAmt"))
            .Columns.Add(dgbGrid.Columns("ReturnAmt"))
            .Columns.Add(dgbGrid.Columns("RebateAmt"))
        End With
        Dim xBand1 As New JS_HeaderBand
        With xBand1
            .Caption = "Tìnht trạng xử lý"
            .VisibleIndex = 3
            .Columns.Add(dgbGrid.Columns("RepairName"))
            .Columns.Add(dgbGrid.Columns("ReturnName"))
        End With
        Dim xBand3 As New JS_HeaderBand
        With xBand3
            .Caption = "Thông tin thêm"
            .VisibleIndex = 4
            .Columns.Add(dgbGrid.Columns("Remark"))
            .Columns.Add(dgbGrid.Columns("Memo1"))
            .Columns.Add(dgbGrid.Columns("ObjectID"))
            .Columns.Add(dgbGrid.Columns("ObjectName"))
            .Columns.Add(dgbGrid.Columns("Contact"))
            .Columns.Add(dgbGrid.Columns("Mobile"))
            .Columns.Add(dgbGrid.Columns("KindName"))
            .Columns.Add(dgbGrid.Columns("CreatorID"))
        End With
        dgbGrid.BandFixed.Caption = "Phiếu trả"
        dgbGrid.BandScroll.Caption = "Mặt hàng"
        dgbGrid.Bands.Add(xBand2)
        dgbGrid.Bands.Add(xBand1)
        dgbGrid.Bands.Add(xBand3)
        dgbGrid.BestFitColumns()
    End Sub

    ''' <summary>
    ''' _iReturn picks the output: 2 shows the grid, 3 opens a pivot, and 1 or any other value falls
    ''' to the report viewer.
    ''' </summary>
    Private Sub Print(_iReturn As Byte)
        ' The first selector whose DataSave fails stops Print before ParaFR is touched or the
        ' query runs.
        If JS_BranchListed.DataSave("") = False Then Exit Sub
        If JS_ObjCateList.DataSave("") = False Then Exit Sub
        If JS_ObjectListed.DataSave("") = False Then Exit Sub
        If JS_CateListed.DataSave("") = False Then Exit Sub
        If JS_ItemListed.DataSave("") = False Then Exit Sub
        If JS_UserListed1.DataSave("") = False Then Exit Sub
        With ParaFR
            .ModuleID = "WM"
            .MenuID = MenuAllow.MenuID
            .ReportID = MenuAllow.MenuID
            .Date1 = JS_PeriodDate1.Date1
            .Date2 = JS_PeriodDate1.Date2
            .BranchID = JS_BranchListed.Text
            .ObjCateID = JS_ObjCateList.Text
            .ObjectID = JS_ObjectListed.Text
            .CateID = JS_CateListed.Text
            .ItemID = JS_ItemListed.Text
            .StaffID = JS_UserListed1.Text
            .CanPrt = MenuAllow.IsPrt
            .iFilter = optKind.Value
            .iReturn = _iReturn
            .iReport = 0
            ' Joins the selected texts in the order branch, object category, object, user,
            ' category, item, which differs from the order of the fields above.
            .OptionText = JS_BranchListed.TextSelected & JS_ObjCateList.TextSelected & JS_ObjectListed.TextSelected & JS_UserListed1.TextSelected _
                          & JS_CateListed.TextSelected & JS_ItemListed.TextSelected
        End With
        ' Starting from an empty table means a run that throws before assignment leaves no rows
        ' from an earlier run.
        PrintData = New DataTable
        If RunSP() = False Then Exit Sub

        ' Only grid mode uses PrintData directly; the pivot reads through its own query and the
        ' report gets ParaFR.
        Select Case _iReturn
            Case 2
                dgcGrid.DataSource = PrintData
                dgbGrid.ExpandAllGroups()
                dgbGrid.BestFitColumns()
                tabGrid.SelectedTabPage = pageGrid
                ' With rows, the docked panel auto-hides to give the grid room; with none it stays
                ' open.
                If dgbGrid.RowCount > 0 Then
                    DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                Else
                    DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
                End If
            Case 3
                Dim xPivot As New FR_clsPivot
                With xPivot
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Me.Text
                    ' The pivot file name swaps "_frm" for "_rpt" in the window name, so
                    ' "ABC_frmReturn" becomes "ABC_rptReturn"; a name without "_frm" is used
                    ' unchanged.
                    .PivotFile = Replace(Me.Name, "_frm", "_rpt")
                    .Date1 = ParaFR.Date1
                    .Date2 = ParaFR.Date2
                    ' With an output name of "ABC" this reads [zABC_WM_tmpReturn]; the same
                    ' JS_OutputName is sent to the procedure as @OutputName.
                    .PivotStr = "SELECT * FROM [z" & JS_Common.JS_OutputName & "_WM_tmpReturn]"
                End With
                JS_PivotShow(xPivot)
            Case Else
                JS_ReportShow(ParaFR)
        End Select


    End Sub

    ''' <summary>
    ''' Uses the shared JS_Common.Js_Svr command object, so parameters are cleared first to drop any
    ''' left from an earlier command.
    ''' </summary>
    Public Function RunSP() As Boolean
        Dim bReturn As Boolean = False
        Try
            With JS_Common.Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "WM_rptReturn"
                .SqlParaClear()
                .SqlParaAdd("@SessionID", ParaFR.SessionID)
                .SqlParaAdd("@Date1", ParaFR.Date1)
                .SqlParaAdd("@Date2", ParaFR.Date2)
                .SqlParaAdd("@ObjCateID", ParaFR.ObjCateID)
                .SqlParaAdd("@ObjectID", ParaFR.ObjectID)
                ' The selected staff member is sent as @CreatorID.
                .SqlParaAdd("@CreatorID", ParaFR.StaffID)
                .SqlParaAdd("@CateID", ParaFR.CateID)
                .SqlParaAdd("@ItemID", ParaFR.ItemID)
                .SqlParaAdd("@iFilter", ParaFR.iFilter)
                ' Sends True only in grid mode (2); report and pivot modes send False.
                .SqlParaAdd("@IsReturn", ParaFR.iReturn = 2)
                .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
                PrintData = .ReturnDataTable()
            End With
            ' An empty table still counts as success, so a run with zero rows goes on to show an
            ' empty report, grid or pivot. Any exception is shown to the user and returns false,
            ' so Print stops.
            If PrintData Is Nothing = False Then bReturn = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
        Return bReturn
    End Function

    ''' <summary>
    ''' Gives each selector the session, menu, a list code, a filter code and an Except condition
    ''' before the grid is laid out and the buttons are wired.
    ''' </summary>
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With JS_BranchListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "ADB"
            .Listed.FilterID = "ADB"
            .Listed.Except = "(IsLocked=0)"
        End With
        With JS_ObjCateList
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLOG"
            .Listed.FilterID = "CLOG"
            .Listed.Except = "(IsLocked=0)"
        End With
        With JS_ObjectListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLO"
            .Listed.FilterID = "CLO"
            ' Objects are limited to unlocked customers.
            .Listed.Except = "((IsLocked=0) AND (IsCustomer=1))"
        End With
        With JS_CateListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLC"
            .Listed.FilterID = "CLC"
            .Listed.Except = "((IsLocked=0) AND (KindID='1HH'))"
        End With
        With JS_ItemListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLI"
            .Listed.FilterID = "CLI"
            ' Items use I. and C. aliases, applying the same '1HH' kind restriction as the
            ' category list through the item's category.
            .Listed.Except = "((I.IsLocked=0) AND (C.KindID='1HH'))"
        End With
        With JS_UserListed1
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "ADU"
            .Listed.FilterID = "ADU"
            .Listed.Except = "(IsLocked=0)"
        End With
        JS_PeriodDate1.DataLoad()
        IniGrid()
        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot
    End Sub

    ''' <summary>
    ''' Acts only on double (or more) clicks; negative row handles are grid group or special rows,
    ''' not data rows.
    ''' </summary>
    Private Sub RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgbGrid.RowCellClick
        If e.Clicks <= 1 Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub
        Select Case e.Column.Name
            Case "EntryID"
                Dim xRows As DataRow = dgbGrid.GetDataRow(e.RowHandle)
                ' An empty EntryID opens nothing; otherwise the entry opens under "WT".
                If xRows("EntryID").Equals("") Then Exit Sub
                JS_ShowEntry("WT", CStr(xRows("EntryID")), "")
            Case "Serial"
                Dim xRows As DataRow = dgbGrid.GetDataRow(e.RowHandle)
                If xRows("Serial").Equals("") Then Exit Sub
                ' A serial opens under "IM19", with the row's SeriID passed as the third argument.
                JS_ShowEntry("IM19", CStr(xRows("Serial")), CStr(xRows("SeriID")))
        End Select
    End Sub

    ''' <summary>
    ''' Print button: report mode 1.
    ''' </summary>
    Private Sub ClickPrint(sender As Object, e As EventArgs)
        Print(1)
    End Sub

    Private Sub ClickGrid(sender As Object, e As EventArgs)
        Print(2)
    End Sub

    ''' <summary>
    ''' Pivot button: mode 3.
    ''' </summary>
    Private Sub ClickPivot(sender As Object, e As EventArgs)
        Print(3)
    End Sub

End Class
