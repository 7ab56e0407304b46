' Lets the user pick a period, branches, staff, categories and items, runs the WM_rptAccessories
' stored procedure, and shows the result as a banded grid, a pivot or a printed report. Me_Load
' sets up the four pickers and the period, builds the grid bands and wires the three print-bar
' buttons. Each button calls Print with a mode number. Print copies the filters into ParaFR and
' calls RunSP, which fills the shared PrintData table. Print then branches on the mode. With
' Option Compare Text, the Select Case on grid column names ignores letter case.
Option Compare Text

Imports System.ComponentModel

Imports Normevel.Svr
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid


Public Class WM_rptAccessories
    Inherits JS_Form
    ''' <summary>
    ''' Filled by RunSP and read by Print. Print replaces it with a fresh empty table before every
    ''' run.
    ''' </summary>
    Private Property PrintData As DataTable = New DataTable
    Property ParaFR As New JS_ParaFR
#Region " Private Function "
    ''' <summary>
    ''' Grid columns are looked up by field name, so every band below depends on the loaded layout
    ''' or the bound data supplying those exact fields.
    ''' </summary>
    Private Sub Grid()

        dgcGrid.Dock = DockStyle.Fill
        With New JS_BandedLayout
            .GridID = MenuAllow.MenuID
            .BandedGrid = dgbGrid
            .Layout()
        End With
        With dgbGrid
            ' Columns are auto-created from bound data only when the saved layout left none.
            ' Otherwise the layout's own columns are kept.
            .OptionsBehavior.AutoPopulateColumns = IIf(dgbGrid.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True
        End With
        ' nhóm sửa chữa
        Dim BandParent1 As New JS_HeaderBand
        With BandParent1
            .Caption = "Mặt hàng sửa chữa"
            .VisibleIndex = 2
            .Columns.Add(dgbGrid.Columns("WItemID"))
            .Columns.Add(dgbGrid.Columns("WModel"))
            .Columns.Add(dgbGrid.Columns("WItemName"))
            .Columns.Add(dgbGrid.Columns("WSerial"))
        End With
        ''sửa chữa
        Dim BandParent2 As New JS_HeaderBand
        With (BandParent2)
            .Caption = "Thông tin sửa chữa"
            .VisibleIndex = 3
            .Columns.Add(dgbGrid.Columns("ErrorName"))
            .Columns.Add(dgbGrid.Columns("RepairName"))
            .Columns.Add(dgbGrid.Columns("RepairedDate"))
            .Columns.Add(dgbGrid.Columns("RepairedNote"))
        End With
        ' kiểm tra
        Dim BandParent3 As New JS_HeaderBand
        With (BandParent3)
            .Caption = "Thông tin kiểm tra"
            .VisibleIndex = 4
            .Columns.Add(dgbGrid.Columns("TestName"))
            .Columns.Add(dgbGrid.Columns("TesterID"))
            .Columns.Add(dgbGrid.Columns("TestedDate"))
            .Columns.Add(dgbGrid.Columns("TestedNote"))
        End With
        'tt them
        Dim BandParent4 As New JS_HeaderBand
        With (BandParent4)
            .Caption = "Thông tin thêm"
            .VisibleIndex = 5
            .Columns.Add(dgbGrid.Columns("WStatusName"))
            .Columns.Add(dgbGrid.Columns("KindName"))
            .Columns.Add(dgbGrid.Columns("ObjectName"))
            .Columns.Add(dgbGrid.Columns("Contact"))
            .Columns.Add(dgbGrid.Columns("Mobile"))
        End With

        dgbGrid.BandFixed.Caption = "Người sửa"
        dgbGrid.BandScroll.Caption = "Linh kiện sử dụng"

        ' The four custom bands are added after the fixed and scroll bands. Their VisibleIndex
        ' values 2 to 5 keep them in the order they are built.
        dgbGrid.Bands.Add(BandParent1)
        dgbGrid.Bands.Add(BandParent2)
        dgbGrid.Bands.Add(BandParent3)
        dgbGrid.Bands.Add(BandParent4)

        dgbGrid.BestFitColumns()
    End Sub

    ''' <summary>
    ''' Mode 2 fills the grid, mode 3 opens a pivot, and every other value, including 1 from
    ''' ClickPrint, goes to the report viewer.
    ''' </summary>
    Private Sub Print(ByVal _iReturn As Byte)
        'iReturn=2 xem lưới
        'iReturn=3 xem Pivot

        If JS_BranchListed.DataSave("") = False Then Exit Sub
        ' Together with the branch check above, each picker must save its selection first. The
        ' first one that fails stops the run before any parameter is set.
        If JS_UserListed.DataSave("") = False Then Exit Sub
        If JS_CateListed.DataSave("") = False Then Exit Sub
        If JS_ItemListed.DataSave("") = False Then Exit Sub

        With ParaFR
            .ModuleID = "WM"
            .MenuID = MenuAllow.MenuID
            .ReportID = MenuAllow.MenuID
            .Date1 = JS_PeriodDate1.Date1
            .Date2 = JS_PeriodDate1.Date2
            .BranchID = JS_BranchListed.Text
            .StaffID = JS_UserListed.Text
            .CateID = JS_CateListed.Text
            .ItemID = JS_ItemListed.Text

            .CanPrt = MenuAllow.IsPrt
            .iFilter = optKind.Value
            .iReturn = _iReturn
            .iReport = 0
            ' The four selection texts are joined with no separator, so any spacing must come from
            ' TextSelected itself.
            .OptionText = JS_BranchListed.TextSelected + JS_UserListed.TextSelected + JS_CateListed.TextSelected + JS_ItemListed.TextSelected
        End With
        PrintData = New DataTable
        ' RunSP already shows the error message, so a False result just ends the run quietly.
        If RunSP() = False Then Exit Sub

        Select Case _iReturn
            Case 2 ' Report
                dgcGrid.DataSource = PrintData
                dgbGrid.ExpandAllGroups()
                dgbGrid.BestFitColumns()
                tabGrid.SelectedTabPage = pageGrid
                ' The filter panel auto-hides only when rows came back. With an empty result it
                ' stays open.
                If dgbGrid.RowCount > 0 Then
                    DockPanel1.Visibility = DockVisibility.AutoHide
                Else
                    DockPanel1.Visibility = DockVisibility.Visible
                End If
            Case 3 'Pivot
                Dim _Pivot As New FR_clsPivot
                With _Pivot
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Text
                    ' The pivot file name comes from the form name with "_frm" swapped for "_rpt".
                    ' For example, "WM_frmAccessories" becomes "WM_rptAccessories", and a name
                    ' without "_frm" is used unchanged.
                    .PivotFile = Replace(Name, "_frm", "_rpt") ' Trường hợp nhiều báo cáo
                    .Date1 = ParaFR.Date1
                    .Date2 = ParaFR.Date2
                    ' The table name includes JS_OutputName, the same value RunSP passes as
                    ' @OutputName. For example, an output name "A" gives "[zA_WM_tmpAccessories]".
                    .PivotStr = "SELECT * FROM [z" & JS_OutputName & "_WM_tmpAccessories]"
                End With
                JS_Menu.JS_PivotShow(_Pivot)
            Case Else ' fastReport
                JS_Menu.JS_ReportShow(ParaFR)
        End Select
    End Sub

    ''' <summary>
    ''' Any exception is shown to the user and reported as False. True means a table came back, which
    ''' may have no rows.
    ''' </summary>
    Public Function RunSP() As Boolean
        Dim _B As Boolean = False
        Try
            With Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "WM_rptAccessories"
                .SqlParaClear()
                .SqlParaAdd("@SessionID", ParaFR.SessionID)
                .SqlParaAdd("@Date1", ParaFR.Date1)
                .SqlParaAdd("@Date2", ParaFR.Date2)
                ' The staff picker's value is sent as @CreatorID. Branch and OptionText are not
                ' passed to the procedure.
                .SqlParaAdd("@CreatorID", ParaFR.StaffID)
                .SqlParaAdd("@CateID", ParaFR.CateID)
                .SqlParaAdd("@ItemID", ParaFR.ItemID)
                .SqlParaAdd("@iFilter", ParaFR.iFilter)
                ' Sends True only in grid mode (2). Report and pivot runs send False.
                .SqlParaAdd("@IsReturn", ParaFR.iReturn = 2)
                .SqlParaAdd("@OutputName", JS_OutputName)
                PrintData = .ReturnDataTable()
            End With
            ' True only when a table object came back. An empty table still counts as success.
            If PrintData Is Nothing = False Then _B = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return _B

    End Function
#End Region
#Region "Button Handles"
    ''' <summary>
    ''' The pickers must be configured before the period is loaded and the grid is built. Grid()
    ''' needs the layout to exist before its bands look up columns.
    ''' </summary>
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        With JS_BranchListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "ADB"
            .Listed.FilterID = "ADB"
            .Listed.Except = "(IsLocked=0)"
        End With
        With JS_UserListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "ADU"
            .Listed.FilterID = "ADU"
            .Listed.Except = "(IsLocked=0)"
        End With

        With JS_CateListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLC"
            .Listed.FilterID = "CLC"
            .Listed.Except = "((IsLocked=0) AND (KindID='2LK'))"
        End With
        With JS_ItemListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLI"
            .Listed.FilterID = "CLI"
            .Listed.Except = "((I.IsLocked=0) AND (C.KindID='2LK'))"
        End With
        JS_PeriodDate1.DataLoad()
        Grid()

        ' The print-bar events are attached here instead of with Handles, so they are wired once
        ' per Load.
        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot

    End Sub

    Private Sub RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgbGrid.RowCellClick
        ' Only double-clicks open anything. Negative row handles, such as group rows, are ignored.
        If e.Clicks <= 1 Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub

        Select Case e.Column.Name
            Case "EntryID"
                Dim _r As DataRow = dgbGrid.GetDataRow(e.RowHandle)
                ' An EntryID that is an empty string is skipped.
                If _r("EntryID").Equals("") Then Exit Sub
                JS_ShowEntry("WR", _r("EntryID"), "")
            Case "Serial" ' Mở Serial bên IM19
                Dim _r As DataRow = dgbGrid.GetDataRow(e.RowHandle)
                If _r("Serial").Equals("") Then Exit Sub
                ' The serial view also receives the row's SeriID as its third argument.
                JS_ShowEntry("IM19", _r("Serial"), _r("SeriID"))
        End Select
    End Sub

    Private Sub ClickPrint(ByVal sender As Object, ByVal e As EventArgs)
        ' Mode 1 is not matched in Print's Select Case, so it falls through to the report viewer
        ' with ParaFR.
        Print(1)
    End Sub

    Private Sub ClickGrid(ByVal sender As Object, ByVal e As EventArgs)
        Print(2)
    End Sub

    Private Sub ClickPivot(ByVal sender As Object, ByVal e As EventArgs)
        Print(3)
    End Sub
#End Region

End Class
