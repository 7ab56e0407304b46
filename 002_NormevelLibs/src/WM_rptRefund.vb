' Builds a refund report from filter lists, a date period and a kind option, and shows it as a
' printed report, a banded grid or a pivot view. Load configures every filter list, lays out the
' grid and attaches the print bar's three buttons, which each call Print with a mode number. Print
' checks the lists, copies their values into the shared ParaFR object and calls RunSP, which fills
' PrintData from the WM_rptRefund stored procedure. The mode then decides where the data goes.
' Double-clicking an entry or serial cell opens the matching document.
Option Compare Text

Imports Normevel.Libs.FR_clsPivot
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraBars.Docking
Imports Normevel.Svr

Public Class WM_rptRefund
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Declare"
    Private Property PrintData As New DataTable
    Public Property ParaFR As New JS_ParaFR
#End Region
#Region "Sub"
    ''' <summary>
    ''' Restores the saved banded layout for this menu, then moves named columns into two extra
    ''' bands and sizes the columns to fit.
    ''' </summary>
    Private Sub Grid()
        dgcGrid.Dock = DockStyle.Fill
        Dim js_layout As New JS_BandedLayout() With {
            .GridID = MenuAllow.MenuID,
            .BandedGrid = dgbGrid
            }
        js_layout.Layout()
        js_layout = Nothing
        With dgbGrid
            ' Columns are created from the data source only when the layout produced none, so a
            ' saved layout's columns are kept.
            .OptionsBehavior.AutoPopulateColumns = IIf(dgbGrid.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True
        End With

        Dim hb_WT As New JS_HeaderBand With {.Caption = "Mặt hàng trả", .VisibleIndex = 2}
        With hb_WT
            .Columns.Add(dgbGrid.Columns("WT_ItemID"))
            .Columns.Add(dgbGrid.Columns("WT_ItemName"))
            .Columns.Add(dgbGrid.Columns("WT_Serial"))
            .Columns.Add(dgbGrid.Columns("ItemQty"))
        End With

        Dim hb_WT_ELSE As New JS_HeaderBand With {.Caption = "Thông tin thêm", .VisibleIndex = 3}
        With hb_WT_ELSE
            .Columns.Add(dgbGrid.Columns("WTstatusName"))
            .Columns.Add(dgbGrid.Columns("Remark"))
            .Columns.Add(dgbGrid.Columns("Memo1"))
            .Columns.Add(dgbGrid.Columns("KindName"))
            .Columns.Add(dgbGrid.Columns("ObjectName"))
        End With

        dgbGrid.BandFixed.Caption = "Phiếu trả"
        dgbGrid.BandScroll.Caption = "Mặt hàng nhận"

        dgbGrid.Bands.Add(hb_WT)
        dgbGrid.Bands.Add(hb_WT_ELSE)

        dgbGrid.BestFitColumns()

    End Sub

    ''' <summary>
    ''' _iReturn selects the output: 2 shows the grid, 3 opens the pivot, and 1 or any other value
    ''' goes to the report viewer.
    ''' </summary>
    Private Sub Print(ByVal _iReturn As Byte)
        ' If any list's DataSave returns False, Print stops before ParaFR is changed or the
        ' procedure runs.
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
            ' The summary text joins each list's selected text in a fixed order, with the item
            ' list's text appended last.
            .OptionText = JS_BranchListed.TextSelected & JS_ObjCateList.TextSelected & JS_ObjectListed.TextSelected & JS_UserListed1.TextSelected & JS_CateListed.TextSelected
            .OptionText += JS_ItemListed.TextSelected
        End With

        ' A fresh table is assigned first, so a run that throws leaves an empty table, not the
        ' previous result.
        PrintData = New DataTable
        If RunSP() = False Then
            Exit Sub
        End If

        Select Case _iReturn
            Case 2  '.Xem lưới
                dgcGrid.DataSource = PrintData
                dgbGrid.ExpandAllGroups()
                dgbGrid.BestFitColumns()
                tabGrid.SelectedTabPage = pageGrid
                ' The dock panel auto-hides when the grid has rows and stays visible when the
                ' result is empty.
                DockPanel1.Visibility = IIf(dgbGrid.RowCount > 0, DockVisibility.AutoHide, DockVisibility.Visible)
            Case 3  '.Xem Pivot
                Dim frm As New FR_clsPivot()
                With frm
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Me.Text
                    ' Only the first "_frm" in the form name is replaced, ignoring case. For
                    ' example, "X_frmY" becomes "X_rptY", and a name without "_frm" is unchanged.
                    .PivotFile = Replace(Me.Name, "_frm", "_rpt", 1, , CompareMethod.Text)
                    .Date1 = ParaFR.Date1
                    .Date2 = ParaFR.Date2
                    ' The table name is built from the same JS_OutputName that RunSP passes as
                    ' @OutputName.
                    .PivotStr = "SELECT * FROM [z" & JS_OutputName & "_WM_tmpRefund]"
                End With
                JS_PivotShow(frm)
            Case Else
                JS_ReportShow(ParaFR)
        End Select
    End Sub
#End Region
#Region "Function"
    ''' <summary>
    ''' Returns True only when ReturnDataTable gives a table. Any exception is shown in a message
    ''' box and makes the function return False.
    ''' </summary>
    Function RunSP() As Boolean
        Dim bReturn As Boolean = False
        Try
            With JS_Common.Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "WM_rptRefund"
                .SqlParaClear()
                .SqlParaAdd("@SessionID", ParaFR.SessionID)
                .SqlParaAdd("@Date1", ParaFR.Date1)
                .SqlParaAdd("@Date2", ParaFR.Date2)
                .SqlParaAdd("@ObjCateID", ParaFR.ObjCateID)
                .SqlParaAdd("@ObjectID", ParaFR.ObjectID)
                ' The staff list's value is sent as the creator filter.
                .SqlParaAdd("@CreatorID", ParaFR.StaffID)
                .SqlParaAdd("@CateID", ParaFR.CateID)
                .SqlParaAdd("@ItemID", ParaFR.ItemID)
                .SqlParaAdd("@iFilter", ParaFR.iFilter)
                ' The flag is True only in grid mode (2). Print and pivot modes send False.
                .SqlParaAdd("@IsReturn", ParaFR.iReturn = 2)
                .SqlParaAdd("@OutputName", JS_OutputName)
                PrintData = .ReturnDataTable
            End With
            If PrintData IsNot Nothing Then bReturn = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return bReturn
    End Function
#End Region
#Region "Event"
    ''' <summary>
    ''' Each list gets the session, the menu, a list id and an Except condition. Every list keeps
    ''' only unlocked rows, customers also need IsCustomer=1, and categories and items also need
    ''' KindID '1HH'.
    ''' </summary>
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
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
        Grid()
        ' The print bar handlers are attached only after the lists and grid are set up.
        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot
    End Sub

    Private Sub RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles dgbGrid.RowCellClick
        ' Only double clicks on data rows continue. Single clicks and negative row handles, such
        ' as group rows, are ignored.
        If CType(e, DevExpress.Utils.DXMouseEventArgs).Clicks <= 1 Then Return
        If e.RowHandle < 0 Then Exit Sub
        Select Case e.Column.Name
            Case "EntryID"
                Dim _data As DataRow = dgbGrid.GetDataRow(e.RowHandle)
                ' Blank entry cells open nothing.
                If _data("EntryID").Equals("") Then
                    Exit Sub
                End If
                JS_ShowEntry("WT", _data("EntryID"), "")
            ' Both serial columns open an "IM19" document, using the value of whichever serial
            ' column was clicked.
            Case "WR_Serial", "WT_Serial"
                Dim _data As DataRow = dgbGrid.GetDataRow(e.RowHandle)
                If _data(e.Column.Name).Equals("") Then
                    Exit Sub
                End If
                JS_ShowEntry("IM19", _data(e.Column.Name), "")
        End Select
    End Sub

    ''' <summary>
    ''' Mode 1 reaches the Case Else branch in Print and opens the report viewer.
    ''' </summary>
    Private Sub ClickPrint(sender As Object, e As System.EventArgs)
        Print(1)
    End Sub

    Private Sub ClickGrid(sender As Object, e As System.EventArgs)
        Print(2)
    End Sub

    Private Sub ClickPivot(sender As Object, e As System.EventArgs)
        Print(3)
    End Sub
#End Region
End Class
