' Turns warranty and repair filter choices into a report shown as a banded grid, a pivot view or a
' printed report. Me_Load configures the five list controls and the period picker, builds the grid
' bands and wires the print bar. Each button calls Print with a mode code, and Print runs in a
' fixed order: it validates every list, fills the shared ParaFR, runs the stored procedure through
' RunSP, then dispatches on the mode. ParaFR and PrintData are the state the methods share.
Option Compare Text
Imports DevExpress.XtraGrid.Views.Grid
Public Class WM_rptWarranty : Inherits JS_Form
    ''' <summary>
    ''' Holds the stored procedure's result, replaced on every Print call; it is bound to the grid
    ''' only in grid mode.
    ''' </summary>
    Private Property PrintData As New DataTable
#Region " Properties "
    ''' <summary>
    ''' Shared parameter object: Me_Load and RunSP read its SessionID, Print fills its filter
    ''' fields, and the whole object is passed to JS_ReportShow.
    ''' </summary>
    Public Property ParaFR As New JS_ParaFR
#End Region
    ''' <summary>
    ''' Applies the saved layout for this menu, then groups named columns into five extra bands with
    ''' visible indexes 2 to 6, after the fixed and scrolling bands.
    ''' </summary>
    Private Sub Grid()
        dgcGrid.Dock = DockStyle.Fill
        With New JS_BandedLayout
            .GridID = MenuAllow.MenuID
            .BandedGrid = dgbGrid
            .Layout()
        End With
        With dgbGrid
            ' Columns are auto-populated from the data only when the layout produced none, so a
            ' saved layout's columns are kept when data is bound.
            .OptionsBehavior.AutoPopulateColumns = IIf(.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True
        End With
        'FixedBand (Tình trạng sửa chữa)
        Dim _bandRepair As New JS_HeaderBand
        With _bandRepair
            .Caption = "Tình trạng sửa"
            .VisibleIndex = 2
            .Columns.Add(dgbGrid.Columns("RepairName"))
            .Columns.Add(dgbGrid.Columns("RepairedDate"))
            .Columns.Add(dgbGrid.Columns("RepairerID"))
            .Columns.Add(dgbGrid.Columns("RepairedNote"))
            .Columns.Add(dgbGrid.Columns("ErrorName"))
            .Columns.Add(dgbGrid.Columns("ReasonName"))
        End With
        'FixedBand (Tình trạng kiểm tra)
        Dim _bandTest As New JS_HeaderBand
        With _bandTest
            .Caption = "Tình trạng kiểm tra"
            .VisibleIndex = 3
            .Columns.Add(dgbGrid.Columns("TestName"))
            .Columns.Add(dgbGrid.Columns("TesterID"))
            .Columns.Add(dgbGrid.Columns("TestedDate"))
            .Columns.Add(dgbGrid.Columns("TestedNote"))
        End With
        'FixedBand (Nhận hàng)
        Dim _bandWR As New JS_HeaderBand
        With _bandWR
            .Caption = "Thông tin nhận hàng"
            .VisibleIndex = 4
            .Columns.Add(dgbGrid.Columns("WRID"))
            .Columns.Add(dgbGrid.Columns("WRDate"))
            .Columns.Add(dgbGrid.Columns("CreatorWR"))
            .Columns.Add(dgbGrid.Columns("RemarkWR"))
        End With
        'FixedBand (Thông tin trả hàng)
        Dim _bandWT As New JS_HeaderBand
        With _bandWT
            .Caption = "Thông tin trả hàng"
            .VisibleIndex = 5
            .Columns.Add(dgbGrid.Columns("WStatusName"))
            .Columns.Add(dgbGrid.Columns("WTID"))
            .Columns.Add(dgbGrid.Columns("WTDate"))
            .Columns.Add(dgbGrid.Columns("CreatorWT"))
        End With
        'FixedBand (Thông tin thêm)
        Dim _bandThem As New JS_HeaderBand
        With _bandThem
            .Caption = "Thông tin thêm"
            .VisibleIndex = 6
            .Columns.Add(dgbGrid.Columns("ItemGrpName"))
            .Columns.Add(dgbGrid.Columns("ItemCateName"))
            .Columns.Add(dgbGrid.Columns("KindName"))
            .Columns.Add(dgbGrid.Columns("ObjectID"))
            .Columns.Add(dgbGrid.Columns("ObjectName"))
            .Columns.Add(dgbGrid.Columns("Contact"))
            .Columns.Add(dgbGrid.Columns("Mobile"))
            .Columns.Add(dgbGrid.Columns("Addr"))
        End With
        'Header
        dgbGrid.BandFixed.Caption = "Mặt hàng"
        dgbGrid.BandScroll.Caption = "Thông tin Serial"
        dgbGrid.Bands.Add(_bandRepair)
        dgbGrid.Bands.Add(_bandTest)
        dgbGrid.Bands.Add(_bandWR)
        dgbGrid.Bands.Add(_bandWT)
        dgbGrid.Bands.Add(_bandThem)
        dgbGrid.BestFitColumns()
    End Sub
    ''' <summary>
    ''' _iReturn is 1 for print, 2 for grid and 3 for pivot, as passed by the click handlers. Every
    ''' list must pass DataSave before parameters are gathered; the first failure ends the call with
    ''' nothing run.
    ''' </summary>
    Private Sub Print(ByVal _iReturn As Byte)
        If Not JS_BranchListed.DataSave("") Then Exit Sub
        If Not JS_ObjCateList.DataSave("") Then Exit Sub
        If Not JS_ObjectListed.DataSave("") Then Exit Sub
        If Not JS_CateListed.DataSave("") Then Exit Sub
        If Not JS_ItemListed.DataSave("") Then Exit Sub
        With ParaFR
            .ModuleID = "WM"
            .MenuID = MenuAllow.MenuID : .ReportID = MenuAllow.MenuID
            .Date1 = JS_PeriodDate1.Date1
            .Date2 = JS_PeriodDate1.Date2
            .BranchID = JS_BranchListed.Text
            .ObjCateID = JS_ObjCateList.Text
            .ObjectID = JS_ObjectListed.Text
            .CateID = JS_CateListed.Text
            .ItemID = JS_ItemListed.Text
            .CanPrt = MenuAllow.IsPrt
            ' iFilter takes the kind option and iReport takes the repair option; their meanings
            ' are given in the trailing comments.
            .iFilter = optKind.Value   '0:Tất cả, 1:Bảo hành, 2:Sửa chữa
            .iReturn = _iReturn
            .iReport = optRepair.Value   '1:Lấy tất cả, 2:Đầu, 3:Lấy cuối
            ' Descriptive filter text for the report, joining the selected texts of the five lists
            ' in a fixed order.
            .OptionText = JS_BranchListed.TextSelected & JS_ObjCateList.TextSelected & JS_ObjectListed.TextSelected & JS_CateListed.TextSelected & JS_ItemListed.TextSelected
        End With
        ' A fresh empty table is assigned first, so if the procedure throws, the data from an
        ' earlier run is not reused.
        PrintData = New DataTable
        If Not RunSP() Then Exit Sub
        Select Case _iReturn
            Case 2      'Grid
                dgcGrid.DataSource = PrintData
                dgbGrid.ExpandAllGroups()
                dgbGrid.BestFitColumns()
                tabGrid.SelectedTabPage = pageGrid
                ' With rows, the filter panel auto-hides to give the grid room; with no rows it
                ' stays open so the filters can be changed.
                If dgbGrid.RowCount > 0 Then
                    DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                Else
                    DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
                End If
            Case 3      'Pivot
                Dim PivotClass As New FR_clsPivot
                With PivotClass
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Me.Text
                    ' The pivot file name comes from the form name, for example a form named
                    ' Abc_frm gives Abc_rpt.
                    .PivotFile = Replace(Me.Name, "_frm", "_rpt")
                    .Date1 = ParaFR.Date1 : .Date2 = ParaFR.Date2
                    ' The table name is built from the same JS_OutputName that RunSP passes as
                    ' @OutputName.
                    .PivotStr = "SELECT * FROM [z" & JS_OutputName & "_WM_tmpWarranty]"
                End With
                JS_PivotShow(PivotClass)
            Case Else       'Print
                JS_ReportShow(ParaFR)
        End Select
    End Sub
    ''' <summary>
    ''' Returns True only when ReturnDataTable yields a table. Any exception is caught and gives
    ''' False, so Print stops without any message.
    ''' </summary>
    Function RunSP() As Boolean
        Dim _Return As Boolean = False
        Try
            With JS_Svr
                .SqlCmdType = CommandType.StoredProcedure : .SqlText = "WM_rptWarranty"
                ' Clears parameters left on the shared JS_Svr object by an earlier command before
                ' this call's parameters are added.
                .SqlParaClear()
                .SqlParaAdd("@SessionID", ParaFR.SessionID)
                .SqlParaAdd("@Date1", ParaFR.Date1)
                .SqlParaAdd("@Date2", ParaFR.Date2)
                .SqlParaAdd("@ObjCateID", ParaFR.ObjCateID)
                .SqlParaAdd("@ObjectID", ParaFR.ObjectID)
                .SqlParaAdd("@CateID", ParaFR.CateID)
                .SqlParaAdd("@ItemID", ParaFR.ItemID)
                .SqlParaAdd("@iFilter", ParaFR.iFilter)
                ' The repair option held in iReport goes to the @iRepairer parameter.
                .SqlParaAdd("@iRepairer", ParaFR.iReport)
                ' @IsReturn is True only in grid mode (2); print and pivot both send False.
                .SqlParaAdd("@IsReturn", IIf(ParaFR.iReturn = 2, True, False))
                .SqlParaAdd("@OutputName", JS_OutputName)
                PrintData = .ReturnDataTable
            End With
            If Not PrintData Is Nothing Then _Return = True
        Catch ex As Exception
        End Try
        Return _Return
    End Function
    ''' <summary>
    ''' Each list gets the session, menu, a list and filter ID, and an Except condition that limits
    ''' the choices, such as unlocked customers only. The period picker, the grid and the print bar
    ''' handlers are set up after the lists.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        With JS_BranchListed
            .Listed.SessionID = ParaFR.SessionID : .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "ADB" : .Listed.FilterID = "ADB"
            .Listed.Except = "(IsLocked=0)"
        End With
        With JS_ObjCateList
            .Listed.SessionID = ParaFR.SessionID : .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLOG" : .Listed.FilterID = "CLOG"
            .Listed.Except = "(IsLocked=0)"
        End With
        With JS_ObjectListed
            .Listed.SessionID = ParaFR.SessionID : .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLO" : .Listed.FilterID = "CLO"
            .Listed.Except = "((IsLocked=0) AND (IsCustomer=1))"
        End With
        With JS_CateListed
            .Listed.SessionID = ParaFR.SessionID : .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLC" : .Listed.FilterID = "CLC"
            .Listed.Except = "((IsLocked=0) AND (KindID='1HH'))"
        End With
        With JS_ItemListed
            .Listed.SessionID = ParaFR.SessionID : .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLI" : .Listed.FilterID = "CLI"
            .Listed.Except = "((I.IsLocked=0) AND (C.KindID='1HH'))"
        End With
        JS_PeriodDate1.DataLoad()   'Cach truy xuat: .Date1,.Date2
        Grid()
        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot
    End Sub
    Private Sub RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgbGrid.RowCellClick
        ' Only a double click on a data row opens anything; rows with negative handles are
        ' skipped.
        If e.Clicks <= 1 Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub
        Select Case e.Column.Name
            Case "EntryID"
                Dim _row As DataRow = dgbGrid.GetDataRow(e.RowHandle)
                ' An EntryID equal to the empty string opens nothing; any other value is shown as
                ' a WR entry.
                If _row("EntryID").Equals("") Then Exit Sub
                JS_Subs.JS_ShowEntry("WR", _row("EntryID"), "")
            Case "Serial"
                Dim _row As DataRow = dgbGrid.GetDataRow(e.RowHandle)
                If _row("Serial").Equals("") Then Exit Sub
                ' A serial opens as IM19, with the row's SeriID passed as the third argument.
                JS_Subs.JS_ShowEntry("IM19", _row("Serial"), _row("SeriID"))
        End Select
    End Sub
    ''' <summary>
    ''' Each print bar button maps to one Print mode: print is 1, grid is 2 and pivot is 3.
    ''' </summary>
    Private Sub ClickPrint(ByVal sender As Object, ByVal e As EventArgs)
        Print(1) 'In
    End Sub
    Private Sub ClickGrid(ByVal sender As Object, ByVal e As EventArgs)
        Print(2) 'Xem lưới
    End Sub
    Private Sub ClickPivot(ByVal sender As Object, ByVal e As EventArgs)
        Print(3) 'Pivot
    End Sub
End Class
