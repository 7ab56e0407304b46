' Runs a service-fee report, with its filter lists, and shows the result as a printed report, a
' grid or a pivot. On load, six filter lists are bound to their list codes, the period control is
' loaded, the banded grid is laid out and the three print-bar buttons are wired to Print. Print
' checks every filter, fills ParaFR, has RunSP run the stored procedure into PrintData, and then
' branches on the requested mode. Double-clicking an EntryID or Serial cell opens that record.
Option Compare Text

Public Class WM_rptServFee
    Inherits JS_Form

    ''' <summary>
    ''' Holds the procedure's result; Print replaces it before each run, and only the grid mode
    ''' binds it to the view.
    ''' </summary>
    Private Property PrintData As DataTable = New DataTable

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Shared parameter set: Print fills it, RunSP reads it, and the report mode passes it whole to
    ''' JS_ReportShow; SessionID is read here but not set in this class.
    ''' </summary>
    Public Property ParaFR As New JS_ParaFR

    ''' <summary>
    ''' The saved layout is applied first, so bands can then pick up columns by field name; the
    ''' three custom bands follow the fixed and scroll bands in the order they are added.
    ''' </summary>
    Private Sub IniGrid()
        dgcGrid.Dock = DockStyle.Fill
        Dim Layout As New JS_BandedLayout
        With Layout
            .GridID = MenuAllow.MenuID
            .BandedGrid = dgbGrid
            .Layout()
        End With
        With dgbGrid
            .OptionsBehavior.AutoPopulateColumns = IIf(dgbGrid.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True
        End With

        Dim bands As JS_HeaderBand

        bands = New JS_HeaderBand
        With bands
            .Caption = "Phí dịch vụ sc/bh"
            .VisibleIndex = 2
            .Columns.Add(dgbGrid.Columns("ServFeeID"))
            .Columns.Add(dgbGrid.Columns("ServFeeName"))
            .Columns.Add(dgbGrid.Columns("ServAmt"))
        End With
        Dim bands1 As JS_HeaderBand

        bands1 = New JS_HeaderBand
        With bands1
            .Caption = "Tìnht trạng xử lý"
            .VisibleIndex = 3
            .Columns.Add(dgbGrid.Columns("RepairName"))
            .Columns.Add(dgbGrid.Columns("ReturnName"))
        End With
        Dim moth As JS_HeaderBand
        moth = New JS_HeaderBand
        With moth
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
        dgbGrid.Bands.Add(bands)
        dgbGrid.Bands.Add(bands1)
        dgbGrid.Bands.Add(moth)

        ' Widths are fitted here for the empty layout and fitted again after data is bound in
        ' Print.
        dgbGrid.BestFitColumns()
    End Sub

    ''' <summary>
    ''' _iReturn selects the output: 1 is the printed report, 2 the grid and 3 the pivot. The
    ''' filters are checked in the order shown, and the first DataSave that returns False ends the
    ''' run before any query.
    ''' </summary>
    Private Sub Print(ByVal _iReturn As Byte)
        If Not JS_BranchListed.DataSave("") Then
            Exit Sub
        End If
        If Not JS_ObjCateList.DataSave("") Then
            Exit Sub
        End If
        If Not JS_ObjectListed.DataSave("") Then
            Exit Sub
        End If
        If Not JS_CateListed.DataSave("") Then
            Exit Sub
        End If
        If Not JS_ItemListed.DataSave("") Then
            Exit Sub
        End If
        If Not JS_UserListed1.DataSave("") Then
            Exit Sub
        End If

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
            ' The selected-text summary joins the filters in a different order from the checks:
            ' user comes before category and item.
            .OptionText = JS_BranchListed.TextSelected + JS_ObjCateList.TextSelected + JS_ObjectListed.TextSelected + JS_UserListed1.TextSelected + JS_CateListed.TextSelected + JS_ItemListed.TextSelected
        End With
        ' A fresh table is set up before the query, so a failed run leaves an empty table rather
        ' than the previous result.
        PrintData = New DataTable
        If Not RunSP() Then Exit Sub
        Select Case _iReturn
            Case 2 'Grid
                dgcGrid.DataSource = PrintData
                dgbGrid.ExpandAllGroups()
                dgbGrid.BestFitColumns()
                tabGrid.SelectedTabPage = pageGrid
                ' When rows come back, the filter panel auto-hides; an empty result keeps it open
                ' so the filters can be changed.
                If dgbGrid.RowCount > 0 Then
                    DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                Else : DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
                End If

            Case 3
                Dim clsPivot As New FR_clsPivot
                With clsPivot
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Me.Text
                    ' The rename is case-insensitive, so "_FRM" in the form name would also become
                    ' "_rpt"; a name without "_frm" is used unchanged.
                    .PivotFile = Replace(Me.Name, "_frm", "_rpt", , , vbTextCompare)
                    .Date1 = ParaFR.Date1
                    .Date2 = ParaFR.Date2
                    ' The pivot reads a table whose name embeds the same JS_OutputName that RunSP
                    ' sends as @OutputName.
                    .PivotStr = "SELECT * FROM [z" + JS_Common.JS_OutputName + "_WM_tmpServFee]"
                End With
                Call JS_Menu.JS_PivotShow(clsPivot)
            Case Else
                Call JS_Menu.JS_ReportShow(ParaFR)
        End Select
    End Sub

    Public Function RunSP() As Boolean
        ' Any exception is caught, its message is shown, and the result stays False. A Nothing
        ' table also gives False. In either case Print stops without showing the report.
        RunSP = False
        Try
            ' Js_Svr is a shared command object, so parameters are cleared before this call's set
            ' is added.
            With JS_Common.Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "WM_rptServFee"
                .SqlParaClear()
                .SqlParaAdd("@SessionID", ParaFR.SessionID)
                .SqlParaAdd("@Date1", ParaFR.Date1)
                .SqlParaAdd("@Date2", ParaFR.Date2)
                .SqlParaAdd("@ObjCateID", ParaFR.ObjCateID)
                .SqlParaAdd("@ObjectID", ParaFR.ObjectID)
                ' The staff filter travels as the creator parameter, matching the CreatorID column
                ' shown in the grid.
                .SqlParaAdd("@CreatorID", ParaFR.StaffID)
                .SqlParaAdd("@CateID", ParaFR.CateID)
                .SqlParaAdd("@ItemID", ParaFR.ItemID)
                .SqlParaAdd("@iFilter", ParaFR.iFilter)
                ' Sent as a Boolean that is True only in grid mode (2); the report and pivot modes
                ' both send False. The branch filter is not passed to the procedure.
                .SqlParaAdd("@IsReturn", ParaFR.iReturn = 2)
                .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
                PrintData = .ReturnDataTable()
                If PrintData IsNot Nothing Then RunSP = True
            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Function

    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        With JS_BranchListed.Listed
            .SessionID = ParaFR.SessionID
            .MenuID = MenuAllow.MenuID
            .ListID = "ADB"
            .FilterID = "ADB"
            .Except = "(IsLocked=0)"
        End With
        With JS_ObjCateList.Listed
            .SessionID = ParaFR.SessionID
            .MenuID = MenuAllow.MenuID
            .ListID = "CLOG"
            .FilterID = "CLOG"
            .Except = "(IsLocked=0)"
        End With
        With JS_ObjectListed.Listed
            .SessionID = ParaFR.SessionID
            .MenuID = MenuAllow.MenuID
            .ListID = "CLO"
            .FilterID = "CLO"
            .Except = "((IsLocked=0) AND (IsCustomer=1))"
        End With
        With JS_CateListed.Listed
            .SessionID = ParaFR.SessionID
            .MenuID = MenuAllow.MenuID
            .ListID = "CLC"
            .FilterID = "CLC"
            .Except = "((IsLocked=0) AND (KindID='1HH'))"
        End With
        With JS_ItemListed.Listed
            .SessionID = ParaFR.SessionID
            .MenuID = MenuAllow.MenuID
            .ListID = "CLI"
            .FilterID = "CLI"
            .Except = "((I.IsLocked=0) AND (C.KindID='1HH'))"
        End With
        With JS_UserListed1.Listed
            .SessionID = ParaFR.SessionID
            .MenuID = MenuAllow.MenuID
            .ListID = "ADU"
            .FilterID = "ADU"
            .Except = "(IsLocked=0)"
        End With

        ' The period is loaded and the grid laid out before the buttons are wired, so no print can
        ' run against an unbuilt grid.
        JS_PeriodDate1.DataLoad()
        Call IniGrid()
        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot

    End Sub

    ''' <summary>
    ''' Acts only on double-clicks over data rows; a negative handle marks a group or other non-data
    ''' row.
    ''' </summary>
    Private Sub RowCellClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgbGrid.RowCellClick
        If e.Clicks <= 1 Then
            Exit Sub
        End If
        If e.RowHandle < 0 Then Exit Sub
        Select Case e.Column.Name
            Case "EntryID"
                With dgbGrid
                    Dim dr As DataRow = .GetDataRow(e.RowHandle)
                    If dr("EntryID").Equals("") Then Exit Sub
                    ' The entry id opens under the "WT" code with an empty third argument.
                    JS_Subs.JS_ShowEntry("WT", CStr(dr("EntryID")), "")
                End With
            Case "Serial"
                With dgbGrid
                    Dim dr As DataRow = .GetDataRow(e.RowHandle)
                    If dr("Serial").Equals("") Then Exit Sub
                    ' Serials open under "IM19", and the row's SeriID is passed as the third
                    ' argument.
                    JS_Subs.JS_ShowEntry("IM19", CStr(dr("Serial")), CStr(dr("SeriID")))
                End With
        End Select
    End Sub

    ''' <summary>
    ''' The three button handlers differ only in the mode they pass to Print.
    ''' </summary>
    Private Sub ClickPrint(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Print(1)
    End Sub
    Private Sub ClickGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Print(2)
    End Sub
    Private Sub ClickPivot(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Print(3)
    End Sub
End Class
