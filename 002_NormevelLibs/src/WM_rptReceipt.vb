' Builds a receipt report form. On load it sets up six filter pickers and a banded grid, and each
' print-bar button calls Print with a mode: 1 for the report, 2 for the grid, 3 for the pivot.
' Print checks every picker and copies their selections and the date period into ParaFR. RunSP
' then runs the WM_rptReceipt stored procedure with those values and keeps the returned table in
' PrintData. Mode 2 binds that table to the grid, mode 3 opens a pivot, and any other mode hands
' ParaFR to the report viewer.
Option Compare Text

Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.BandedGrid


Public Class WM_rptReceipt
    ''' <summary>
    ''' Replaced on every Print run and again by RunSP; it becomes the grid's data source only after
    ''' a mode 2 run.
    ''' </summary>
    Private Property PrintData As New DataTable
    ''' <summary>
    ''' SessionID is read here in Me_Load and RunSP but never set in this class. The filter fields
    ''' are filled by Print, and the same object is handed to the report viewer.
    ''' </summary>
    Public Property ParaFR As New JS_ParaFR

    ''' <summary>
    ''' Restores the saved layout for this menu onto the banded view, then groups named columns into
    ''' four extra bands and captions the fixed and scroll bands.
    ''' </summary>
    Private Sub Grid()
        dgcGrid.Dock = DockStyle.Fill

        Dim Layout As New JS_BandedLayout
        With Layout
            .GridID = MenuAllow.MenuID
            .BandedGrid = dgbGrid
            .Layout()
        End With

        With dgbGrid
            ' Columns are auto-populated only when the restored layout defined none, so a saved
            ' column set is kept when data is bound.
            .OptionsBehavior.AutoPopulateColumns = IIf(dgbGrid.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True
        End With

        ' VisibleIndex values 2 through 5 set the left-to-right order of the four bands added
        ' below.
        Dim HeaderAddress1 As New JS_HeaderBand
        With HeaderAddress1
            .Caption = "Số Serial"
            .VisibleIndex = 2
            .Columns.Add(dgbGrid.Columns("Serial"))
            .Columns.Add(dgbGrid.Columns("SoldDate"))
            .Columns.Add(dgbGrid.Columns("TagsDate"))
            .Columns.Add(dgbGrid.Columns("ExpDate"))
        End With

        Dim HeaderAddress2 As New JS_HeaderBand
        With HeaderAddress2
            .Caption = "Số lượng - Giá trị"
            .VisibleIndex = 3
            .Columns.Add(dgbGrid.Columns("ItemQty"))
            .Columns.Add(dgbGrid.Columns("ServiceAmt"))
            .Columns.Add(dgbGrid.Columns("RebateAmt"))
        End With

        Dim HeaderReceiver As New JS_HeaderBand
        With HeaderReceiver
            .Caption = "Thông tin xử lý"
            .VisibleIndex = 4
            .Columns.Add(dgbGrid.Columns("RepairName"))
            .Columns.Add(dgbGrid.Columns("TestName"))
            .Columns.Add(dgbGrid.Columns("ReturnName"))
            .Columns.Add(dgbGrid.Columns("IsInDay"))
            .Columns.Add(dgbGrid.Columns("StoreID"))
            .Columns.Add(dgbGrid.Columns("OwnerID"))
        End With

        Dim HeaderOther As New JS_HeaderBand
        With HeaderOther
            .Caption = "Thông tin thêm"
            .VisibleIndex = 5
            .Columns.Add(dgbGrid.Columns("Remark"))
            .Columns.Add(dgbGrid.Columns("Memo1"))
            .Columns.Add(dgbGrid.Columns("ObjectName"))
            .Columns.Add(dgbGrid.Columns("Contact"))
            .Columns.Add(dgbGrid.Columns("Mobile"))
            .Columns.Add(dgbGrid.Columns("Addr"))
            .Columns.Add(dgbGrid.Columns("SoldCustName"))
            .Columns.Add(dgbGrid.Columns("KindName"))
        End With

        dgbGrid.BandFixed.Caption = "Phiếu nhận"
        dgbGrid.BandScroll.Caption = "Mặt hàng"

        dgbGrid.Bands.Add(HeaderAddress1)
        dgbGrid.Bands.Add(HeaderAddress2)
        dgbGrid.Bands.Add(HeaderReceiver)
        dgbGrid.Bands.Add(HeaderOther)

        dgbGrid.BestFitColumns()
    End Sub

    Private Sub Print(_iReturn As Byte)
        ' Each picker's DataSave must succeed before its value is read. The first failure ends the
        ' print before ParaFR, RunSP or any view is touched.
        If JS_BranchListed.DataSave("") = False Then Return
        If JS_ObjCateList.DataSave("") = False Then Return
        If JS_ObjectListed.DataSave("") = False Then Return
        If JS_CateListed.DataSave("") = False Then Return
        If JS_ItemListed.DataSave("") = False Then Return
        If JS_UserListed1.DataSave("") = False Then Return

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
            ' iFilter comes from the optKind option group, and iReport is always 0 from this form.
            .iFilter = optKind.Value
            .iReturn = _iReturn
            .iReport = 0
            ' Joins every picker's selected text into one string. The user picker's text comes
            ' before the category and item texts, unlike the field order above.
            .OptionText = JS_BranchListed.TextSelected + JS_ObjCateList.TextSelected +
                          JS_ObjectListed.TextSelected + JS_UserListed1.TextSelected +
                          JS_CateListed.TextSelected + JS_ItemListed.TextSelected
        End With

        ' Reset before each run. If RunSP returns False, the method exits before any view changes.
        PrintData = New DataTable
        If RunSP() = False Then Return

        Select Case (_iReturn)
            Case 2 'Grid
                dgcGrid.DataSource = PrintData
                dgbGrid.ExpandAllGroups()
                dgbGrid.BestFitColumns()

                tabGrid.SelectedTabPage = pageGrid
                ' An empty result leaves the dock panel visible; when rows come back it is
                ' auto-hidden so the grid gets the space.
                If dgbGrid.RowCount > 0 Then
                    DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                Else
                    DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
                End If
            Case 3 'Pivot
                Dim FR As New FR_clsPivot
                With FR
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Me.Text
                    ' For example, a form named "WM_frmReceipt" gives "WM_rptReceipt". A name
                    ' without "_frm" passes through unchanged.
                    .PivotFile = Replace(Me.Name, "_frm", "_rpt")
                    .Date1 = ParaFR.Date1
                    .Date2 = ParaFR.Date2
                    ' The table name is built from the same JS_OutputName value that the procedure
                    ' receives as @OutputName.
                    .PivotStr = "SELECT * FROM [z" + JS_Common.JS_OutputName + "_WM_tmpReceipt]"
                End With

                JS_Menu.JS_PivotShow(FR)
            Case Else 'Report
                JS_Menu.JS_ReportShow(ParaFR)
        End Select
    End Sub

    ''' <summary>
    ''' Sends ParaFR's filter values as procedure parameters. It returns True only when the call
    ''' produces a non-Nothing table; any exception is shown in a critical message box and yields
    ''' False.
    ''' </summary>
    Public Function RunSP() As Boolean
        Dim bRunSP As Boolean = False
        Try
            With JS_Common.Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "WM_rptReceipt"
                .SqlParaClear()
                .SqlParaAdd("@SessionID", ParaFR.SessionID)
                .SqlParaAdd("@Date1", ParaFR.Date1)
                .SqlParaAdd("@Date2", ParaFR.Date2)
                .SqlParaAdd("@ObjCateID", ParaFR.ObjCateID)
                .SqlParaAdd("@ObjectID", ParaFR.ObjectID)
                .SqlParaAdd("@CateID", ParaFR.CateID)
                .SqlParaAdd("@ItemID", ParaFR.ItemID)
                .SqlParaAdd("@CreatorID", ParaFR.StaffID)
                .SqlParaAdd("@iFilter", ParaFR.iFilter)
                ' A Boolean that is True only in grid mode, where iReturn is 2. Report and pivot
                ' modes both send False.
                .SqlParaAdd("@IsReturn", ParaFR.iReturn = 2)
                .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
                PrintData = .ReturnDataTable
            End With

            If Not PrintData Is Nothing Then bRunSP = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

        Return bRunSP
    End Function

    ''' <summary>
    ''' Each picker gets the session, menu, list and filter ids plus an Except expression that
    ''' narrows its choices. For example, objects are limited to unlocked customers, and categories
    ''' and items to unlocked entries of kind '1HH'.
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
            ' This expression qualifies its columns with I. and C., unlike the other pickers.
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
        ' The grid layout is built once at load, and the print-bar handlers are attached only
        ' after it.
        Grid()

        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot
    End Sub

    ''' <summary>
    ''' Acts only on double (or more) clicks on rows with a non-negative handle. What opens depends
    ''' on the clicked column's name.
    ''' </summary>
    Private Sub RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgbGrid.RowCellClick
        If e.Clicks <= 1 Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub

        Select Case (e.Column.Name)
            Case "EntryID"
                With dgbGrid.GetDataRow(e.RowHandle)
                    ' An empty EntryID cell opens nothing.
                    If .Item("EntryID").Equals("") Then Exit Sub
                    JS_Subs.JS_ShowEntry("WR", .Item("EntryID"), "")
                End With
            Case "Serial"
                With dgbGrid.GetDataRow(e.RowHandle)
                    If .Item("Serial").Equals("") Then Exit Sub
                    ' The Serial drill-down also passes SeriID as the third argument, which the
                    ' EntryID case leaves empty.
                    JS_Subs.JS_ShowEntry("IM19", .Item("Serial"), .Item("SeriID"))
                End With
        End Select
    End Sub

    Private Sub ClickPrint(sender As Object, e As EventArgs)
        ' Mode 1 matches neither 2 nor 3, so Print ends in the Case Else report branch.
        Call Print(1)
    End Sub

    Private Sub ClickGrid(sender As Object, e As EventArgs)
        Call Print(2)
    End Sub

    Private Sub ClickPivot(sender As Object, e As EventArgs)
        Call Print(3)
    End Sub
End Class
