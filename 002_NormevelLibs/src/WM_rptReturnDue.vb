' Collects filter choices from list controls, a period and a kind option, copies them into ParaFR,
' and runs the WM_rptReturnDue stored procedure into PrintData. The print bar's three buttons all
' go through Print, with a mode that decides how the result is shown: a report, the banded grid,
' or a pivot over an output table. Me_Load configures every list and the grid before it wires the
' buttons, so no request can run against unconfigured controls. Double-clicking an entry or serial
' cell in the grid opens the matching document.
Option Compare Text
Imports DevExpress.XtraBars.Docking

Public Class WM_rptReturnDue

#Region " Bien "
    ''' <summary>
    ''' Holds the last procedure result; Print replaces it with a new table before every run.
    ''' </summary>
    Private Property PrintData As New DataTable
    ''' <summary>
    ''' Shared filter parameters: Print fills them, RunSP reads them, and report mode passes the
    ''' whole object on.
    ''' </summary>
    Public Property ParaFR As New JS_ParaFR
#End Region
#Region " Thu tuc rieng cho Form "

    ''' <summary>
    ''' Applies the saved banded layout for this menu, then groups known columns into two extra
    ''' bands beside the fixed and scroll bands.
    ''' </summary>
    Private Sub Grid()
        dgcGrid.Dock = DockStyle.Fill

        With New JS_BandedLayout
            .GridID = MenuAllow.MenuID
            .BandedGrid = dgbGrid
            .Layout()
        End With
        With dgbGrid
            ' Columns are auto-populated only when the saved layout supplied none, so a stored
            ' layout is not overwritten by the data source's columns.
            .OptionsBehavior.AutoPopulateColumns = IIf(dgbGrid.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True
        End With

        Dim b As New JS_HeaderBand
        With b
            .Caption = "Tình trạng xử lý"
            .VisibleIndex = 2
            ' These lookups by name expect the columns to exist already, from the layout or an
            ' earlier binding.
            .Columns.Add(dgbGrid.Columns("StoreID"))
            .Columns.Add(dgbGrid.Columns("OwnerID"))
            .Columns.Add(dgbGrid.Columns("RepairName"))
            .Columns.Add(dgbGrid.Columns("TestName"))
        End With

        Dim b1 As New JS_HeaderBand
        With b1
            .Caption = "Thông tin thêm"
            .VisibleIndex = 3
            .Columns.Add(dgbGrid.Columns("Remark"))
            .Columns.Add(dgbGrid.Columns("Memo1"))
            .Columns.Add(dgbGrid.Columns("ObjectName"))
            .Columns.Add(dgbGrid.Columns("Contact"))
            .Columns.Add(dgbGrid.Columns("Mobile"))
            .Columns.Add(dgbGrid.Columns("KindName"))
        End With
        dgbGrid.BandFixed.Caption = "Phiếu nhận"
        dgbGrid.BandScroll.Caption = "Mặt hàng"
        dgbGrid.Bands.Add(b)
        dgbGrid.Bands.Add(b1)

        dgbGrid.BestFitColumns()
    End Sub

    ''' <summary>
    ''' _iReturn selects the output: 1 report, 2 grid, 3 pivot; any other value also falls to the
    ''' report branch.
    ''' </summary>
    Private Sub Print(ByVal _iReturn As Byte)
        ' Each list must commit its selection first; the first failure stops before ParaFR is
        ' changed.
        If Not JS_BranchListed.DataSave("") Then Exit Sub
        If Not JS_ObjCateList.DataSave("") Then Exit Sub
        If Not JS_ObjectListed.DataSave("") Then Exit Sub
        If Not JS_CateListed.DataSave("") Then Exit Sub
        If Not JS_ItemListed.DataSave("") Then Exit Sub
        If Not JS_UserListed1.DataSave("") Then Exit Sub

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

            ' The summary text joins the selections in this order: branch, object category,
            ' object, staff, category, item. This is not the order of the assignments above.
            .OptionText = JS_BranchListed.TextSelected +
                          JS_ObjCateList.TextSelected +
                          JS_ObjectListed.TextSelected +
                          JS_UserListed1.TextSelected +
                          JS_CateListed.TextSelected +
                          JS_ItemListed.TextSelected
        End With

        ' Clearing first means a failed run never leaves an earlier result in PrintData; on
        ' failure the grid is not rebound.
        PrintData = New DataTable
        If Not RunSP() Then Exit Sub

        Select Case _iReturn
            Case 2 '--- Xem luoi
                dgcGrid.DataSource = PrintData
                dgbGrid.ExpandAllGroups()
                dgbGrid.BestFitColumns()
                tabGrid.SelectedTabPage = pageGrid
                ' The dock panel auto-hides when rows came back and stays visible when the grid is
                ' empty.
                DockPanel1.Visibility = If(dgbGrid.RowCount > 0, DockVisibility.AutoHide, DockVisibility.Visible)
            Case 3 '--- Pivot
                Dim objPivot As New FR_clsPivot
                With objPivot
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Text
                    ' The file name comes from the form name, for example "WM_frmX" becomes
                    ' "WM_rptX"; a name without "_frm" is used unchanged.
                    .PivotFile = Replace(Name, "_frm", "_rpt")
                    .Date1 = ParaFR.Date1
                    .Date2 = ParaFR.Date2
                    ' The table name uses the same output name that RunSP passes to the procedure
                    ' as @OutputName.
                    .PivotStr = "SELECT * FROM [z" & JS_Common.JS_OutputName & "_WM_tmpReturnDue]"
                End With
                JS_Menu.JS_PivotShow(objPivot)
            Case Else 'Xem in
                JS_Menu.JS_ReportShow(ParaFR)
        End Select
    End Sub

    ''' <summary>
    ''' Runs the procedure into PrintData. Any exception is shown to the user and reported as False,
    ''' so the caller exits.
    ''' </summary>
    Public Function RunSP() As Boolean
        Dim bRunSP As Boolean = False
        Try
            With JS_Common.Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "WM_rptReturnDue"
                .SqlParaClear()
                ' Of the period, only Date2 is sent; Date1 goes into ParaFR for the pivot and the
                ' report only.
                .SqlParaAdd("@SessionID", ParaFR.SessionID)
                .SqlParaAdd("@Date2", ParaFR.Date2)
                .SqlParaAdd("@ObjCateID", ParaFR.ObjCateID)
                .SqlParaAdd("@ObjectID", ParaFR.ObjectID)
                .SqlParaAdd("@CreatorID", ParaFR.StaffID)
                .SqlParaAdd("@CateID", ParaFR.CateID)
                .SqlParaAdd("@ItemID", ParaFR.ItemID)
                .SqlParaAdd("@iFilter", ParaFR.iFilter)
                ' True only in grid mode (2); report and pivot runs send False.
                .SqlParaAdd("@IsReturn", ParaFR.iReturn = 2)
                .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
                PrintData = .ReturnDataTable()
            End With
            ' Any returned table counts as success, even one with no rows.
            If PrintData IsNot Nothing Then bRunSP = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Text)
        End Try
        Return bRunSP
    End Function

#End Region

#Region " Event's form "

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every list shares the session and menu, with matching list and filter IDs. Its Except
        ' expression keeps only unlocked rows, narrowed further to customers for objects and to
        ' kind '1HH' for categories and items.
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
            .Listed.Except = "((I.IsLocked=0) AND (C.KindID='1HH'))"
        End With

        JS_PeriodDate1.DataLoad()
        ' Set after DataLoad, so the period always ends on the current date when the form opens.
        JS_PeriodDate1.Date2 = JS_Common.JS_CurrentDate

        Grid()

        ' Handlers are attached only after Grid has run, so a button click never reaches an
        ' unbuilt grid.
        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot

    End Sub

    Private Sub RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgbGrid.RowCellClick
        With e
            ' Only double clicks on data rows act; negative handles, such as group rows, are
            ' ignored.
            If .Clicks <= 1 Then Exit Sub
            If .RowHandle < 0 Then Exit Sub

            Select Case .Column.Name
                Case "EntryID"
                    With dgbGrid.GetDataRow(.RowHandle)
                        If .Item("EntryID").Equals("") Then Exit Sub
                        JS_Subs.JS_ShowEntry(
                            "WR",
                            .Item("EntryID"),
                            "")
                    End With
                Case "Serial"
                    With dgbGrid.GetDataRow(.RowHandle)
                        If .Item("Serial").Equals("") Then Exit Sub
                        ' A serial opens with its SeriID as the third argument, while an entry
                        ' opens with an empty string.
                        JS_Subs.JS_ShowEntry(
                            "IM19",
                            .Item("Serial"),
                            .Item("SeriID"))
                    End With
            End Select
        End With
    End Sub

    ''' <summary>
    ''' The three print bar handlers differ only in the mode they pass: 1 report, 2 grid, 3 pivot.
    ''' </summary>
    Private Sub ClickPrint(ByVal sender As Object, ByVal e As EventArgs)
        Call Print(1)
    End Sub

    Private Sub ClickGrid(ByVal sender As Object, ByVal e As EventArgs)
        Call Print(2)
    End Sub

    Private Sub ClickPivot(ByVal sender As Object, ByVal e As EventArgs)
        Call Print(3)
    End Sub

#End Region

End Class
