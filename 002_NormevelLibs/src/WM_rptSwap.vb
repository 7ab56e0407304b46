' A filter-driven report form for swap entries. Load configures the filter pickers and grid bands,
' then wires the three print-bar buttons to Print with modes 1, 2 and 3. Print checks every picker
' and copies the filters into ParaFR. It then runs the stored procedure through RunSP into
' PrintData. Finally it binds the grid (2), opens a pivot (3) or passes ParaFR to the report
' viewer (any other mode). Option Compare Text makes string comparisons with operators in this
' file case-insensitive.
Option Compare Text

Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid

Public Class WM_rptSwap
#Region "khai bao"
    ''' <summary>
    ''' Result of the last query; Print resets it and RunSP replaces it.
    ''' </summary>
    Private Property PrintData As New DataTable
    ''' <summary>
    ''' Filter set shared by Print, RunSP and the report viewer; its SessionID is read here in Load
    ''' and RunSP but never assigned in this class.
    ''' </summary>
    Public Property ParaFR As New JS_ParaFR
#End Region

#Region "hien thi menu"
    ''' <summary>
    ''' Loads the saved banded layout for this menu, then adds two named bands and captions the
    ''' built-in fixed and scroll bands.
    ''' </summary>
    Private Sub Grid()
        dgcGrid.Dock = DockStyle.Fill
        Dim oJS_JSBandedLayout As New JS_BandedLayout

        With oJS_JSBandedLayout
            .GridID = MenuAllow.MenuID
            .BandedGrid = dgbGrid
            .Layout()
        End With

        With dgbGrid
            ' Columns are auto-created from the data source only when the stored layout supplied
            ' none.
            .OptionsBehavior.AutoPopulateColumns = IIf(.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True
        End With

        Dim oJS_HeaderBand1 As New JS_HeaderBand
        With oJS_HeaderBand1
            .Caption = "Mặt hàng trả"
            ' VisibleIndex 2 and 3 order these custom bands relative to the other bands in the
            ' view.
            .VisibleIndex = 2
            .Columns.Add(dgbGrid.Columns("WT_ItemID"))
            .Columns.Add(dgbGrid.Columns("WT_ItemName"))
            .Columns.Add(dgbGrid.Columns("WT_Serial"))
            .Columns.Add(dgbGrid.Columns("ItemQty"))
        End With

        Dim oJS_HeaderBand2 As New JS_HeaderBand
        With oJS_HeaderBand2
            .Caption = "Thông tin thêm"
            .VisibleIndex = 3
            .Columns.Add(dgbGrid.Columns("WTstatusName"))
            .Columns.Add(dgbGrid.Columns("Remark"))
            .Columns.Add(dgbGrid.Columns("Memo1"))
            .Columns.Add(dgbGrid.Columns("KindName"))
            .Columns.Add(dgbGrid.Columns("ObjectName"))
        End With

        dgbGrid.BandFixed.Caption = "Phiếu trả"
        dgbGrid.BandScroll.Caption = "Mặt hàng nhận"
        dgbGrid.Bands.Add(oJS_HeaderBand1)
        dgbGrid.Bands.Add(oJS_HeaderBand2)
        dgbGrid.BestFitColumns()
    End Sub
#End Region

#Region "kieu in"
    Private Sub Print(ByVal _iReturn As Byte)

        ' Each picker must save successfully; the first False stops Print before ParaFR is
        ' touched.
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
            ' Concatenated in branch, object category, object, user, category, item order, which
            ' differs from the field assignments above.
            .OptionText = JS_BranchListed.TextSelected & JS_ObjCateList.TextSelected &
                JS_ObjectListed.TextSelected & JS_UserListed1.TextSelected &
                          JS_CateListed.TextSelected & JS_ItemListed.TextSelected
        End With
        ' Reset before querying, so if RunSP throws, PrintData stays this empty table.
        PrintData = New DataTable
        If RunSP() = False Then Exit Sub
        Select Case _iReturn
            Case 2
                ' Grid mode binds the result directly; the other modes leave the grid unchanged.
                dgcGrid.DataSource = PrintData
                dgbGrid.ExpandAllGroups()
                dgbGrid.BestFitColumns()
                tabGrid.SelectedTabPage = pageGrid
                ' With rows, the filter panel auto-hides to free space; an empty result keeps it
                ' visible so filters can be changed.
                If dgbGrid.RowCount > 0 Then
                    DockPanel1.Visibility = DockVisibility.AutoHide
                Else
                    DockPanel1.Visibility = DockVisibility.Visible
                End If
                Exit Select
            Case 3
                Dim oPivot As New FR_clsPivot
                With oPivot
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Me.Text
                    ' Case-insensitive swap of "_frm" for "_rpt", e.g. "XX_frmYY" becomes
                    ' "XX_rptYY"; a name without "_frm" is unchanged.
                    .PivotFile = Replace(Me.Name, "_frm", "_rpt", , , CompareMethod.Text)
                    .Date1 = ParaFR.Date1
                    .Date2 = ParaFR.Date2
                    ' Uses the same JS_OutputName that RunSP sends as @OutputName, e.g. output
                    ' name "A" gives [zA_WM_tmpSwap].
                    .PivotStr = "SELECT * FROM [z" & JS_Common.JS_OutputName & "_WM_tmpSwap]"
                End With
                JS_Menu.JS_PivotShow(oPivot)
            Case Else
                JS_Menu.JS_ReportShow(ParaFR)
        End Select
    End Sub
#End Region

#Region "lay du lieu"
    ''' <summary>
    ''' Sends ParaFR's filters to the WM_rptSwap procedure and stores the returned table in
    ''' PrintData; ParaFR must already be filled by Print.
    ''' </summary>
    Public Function RunSP() As Boolean
        RunSP = False
        Try
            With JS_Common.Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "WM_rptSwap"
                .SqlParaClear()
                .SqlParaAdd("@SessionID", ParaFR.SessionID)
                .SqlParaAdd("@Date1", ParaFR.Date1)
                .SqlParaAdd("@Date2", ParaFR.Date2)
                .SqlParaAdd("@ObjCateID", ParaFR.ObjCateID)
                .SqlParaAdd("@ObjectID", ParaFR.ObjectID)
                .SqlParaAdd("@CreatorID", ParaFR.StaffID)
                .SqlParaAdd("@CateID", ParaFR.CateID)
                .SqlParaAdd("@ItemID", ParaFR.ItemID)
                .SqlParaAdd("@iFilter", ParaFR.iFilter)
                ' True only for grid mode 2; the print and pivot modes send False.
                .SqlParaAdd("@IsReturn", (ParaFR.iReturn = 2))
                .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
                PrintData = .ReturnDataTable()
            End With
            ' A Nothing result counts as failure. Exceptions are reported to the user and also
            ' leave False, so Print stops.
            If PrintData IsNot Nothing Then RunSP = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

#Region "JS_Form"
    ''' <summary>
    ''' Each picker's Except string restricts its list; the pickers take ParaFR.SessionID, so that
    ''' value must be set before the form loads.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        With JS_BranchListed.Listed
            .SessionID = ParaFR.SessionID
            .MenuID = MenuAllow.MenuID()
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
            ' Only unlocked objects flagged as customers are offered.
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

        ' The period and grid are prepared before the print-bar handlers exist, so no button can
        ' run Print earlier.
        JS_PeriodDate1.DataLoad()
        Grid()

        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot
    End Sub
#End Region
#Region "click New"

    ''' <summary>
    ''' Acts on double-clicks (Clicks above 1) over data rows only; negative row handles, such as
    ''' group rows, are ignored.
    ''' </summary>
    Private Sub RowCellClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgbGrid.RowCellClick
        If e.Clicks <= 1 Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub
        Dim ss As String = e.Column.Name
        Select Case ss
            Case "EntryID"
                Dim DataRow As DataRow = dgbGrid.GetDataRow(e.RowHandle)
                ' An empty EntryID means there is no entry to open.
                If DataRow("EntryID").Equals("") Then Exit Sub
                JS_Subs.JS_ShowEntry("WT", CStr(DataRow("EntryID")), "")
            ' Either serial column opens entry type "IM19", keyed by the clicked cell's value.
            Case "WR_Serial", "WT_Serial"
                Dim DataRow As DataRow = dgbGrid.GetDataRow(e.RowHandle)
                If DataRow(e.Column.Name).Equals("") Then Exit Sub
                JS_Subs.JS_ShowEntry("IM19", CStr(DataRow(e.Column.Name)), "")
        End Select
    End Sub
#End Region

#Region "bam nut In , lơ lưới, pivot"

    ''' <summary>
    ''' The mode numbers map to Print's Select Case: 1 report, 2 grid, 3 pivot.
    ''' </summary>
    Private Sub ClickPrint(ByVal sender As Object, ByVal e As System.EventArgs)
        Print(1)
    End Sub

    Private Sub ClickGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        Print(2)
    End Sub

    Private Sub ClickPivot(ByVal sender As Object, ByVal e As System.EventArgs)
        Print(3)
    End Sub
#End Region

End Class
