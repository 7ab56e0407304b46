' Runs a stored procedure to build a return/repair report from five list pickers and a date
' period, then shows the result as a banded grid, a printed report or a pivot. Me_Load configures
' the pickers, builds the grid bands and wires the three print-bar buttons, each of which calls
' Print with a mode number. Print validates the pickers, fills the shared ParaFR parameter object
' and calls RunSP, which fills PrintData. The mode then chooses the output: 1 for the report, 2
' for the grid and 3 for the pivot.
Option Compare Text

Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns

Public Class WM_rptGetBack
    ''' <summary>
    ''' Holds the latest stored procedure result. Print resets it before each run and binds it to
    ''' the grid only in mode 2.
    ''' </summary>
    Private Property PrintData As New DataTable
    ''' <summary>
    ''' Public so the session can be set before load, since both the picker setup and RunSP read
    ''' ParaFR.SessionID.
    ''' </summary>
    Public Property ParaFR As New JS_ParaFR

#Region "Form Load"
    Private Sub Grid()
        dgcGrid.Dock = DockStyle.Fill

        Dim GridLayout As New JS_BandedLayout
        With GridLayout
            .GridID = MenuAllow.MenuID
            .BandedGrid = dgbGrid
            .Layout()
        End With

        With dgbGrid
            ' Columns are auto-created from data only when the saved layout applied above produced
            ' none.
            .OptionsBehavior.AutoPopulateColumns = IIf(dgbGrid.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True
        End With

        '--- Thông tin sửa											
        Dim bandInfoRepair As New JS_HeaderBand
        With bandInfoRepair
            .Caption = "Tình trạng sửa"
            .VisibleIndex = 2
            ' Each named column must already exist on dgbGrid when the bands are built, so the
            ' layout or data must define it.
            .Columns.Add(dgbGrid.Columns("ErrorName"))
            .Columns.Add(dgbGrid.Columns("RepairText"))

            .Columns.Add(dgbGrid.Columns("RepairedDate"))
            .Columns.Add(dgbGrid.Columns("RepairerList"))
            .Columns.Add(dgbGrid.Columns("RepairedNote"))
        End With

        '--- Thông tin khác											
        Dim bandInfoOther As New JS_HeaderBand
        With bandInfoOther
            .Caption = "Thông tin khác"
            .VisibleIndex = 3
            .Columns.Add(dgbGrid.Columns("ObjectName"))
            .Columns.Add(dgbGrid.Columns("EntryID"))
            .Columns.Add(dgbGrid.Columns("TagsDate"))

            .Columns.Add(dgbGrid.Columns("ItemCateID"))
            .Columns.Add(dgbGrid.Columns("ItemName"))

            .Columns.Add(dgbGrid.Columns("ItemCateName"))

            .Columns.Add(dgbGrid.Columns("ItemGrpID"))

            .Columns.Add(dgbGrid.Columns("ItemGrpName"))
        End With

        dgbGrid.BandFixed.Caption = "Mặt hàng"
        dgbGrid.BandScroll.Caption = "Thông tin Serial"

        dgbGrid.Bands.Add(bandInfoRepair)
        dgbGrid.Bands.Add(bandInfoOther)

        dgbGrid.BestFitColumns()
    End Sub

    Private Sub Print(ByVal _iReturn As Byte)
        ' Each picker validates and saves its selection in turn, and the first one that fails
        ' stops the run before any parameters change.
        If Not JS_BranchListed.DataSave("") Then Return
        If Not JS_ObjCateList.DataSave("") Then Return
        If Not JS_ObjectListed.DataSave("") Then Return
        If Not JS_CateListed.DataSave("") Then Return
        If Not JS_ItemListed.DataSave("") Then Return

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
            .CanPrt = MenuAllow.IsPrt
            .iFilter = optKind.Value
            .iReport = optDate.Value
            ' Keeps the mode so RunSP can derive @IsReturn from it, and so the report viewer
            ' receives it too.
            .iReturn = _iReturn
            .OptionText = JS_BranchListed.TextSelected + JS_ObjCateList.TextSelected + JS_ObjectListed.TextSelected + JS_CateListed.TextSelected + JS_ItemListed.TextSelected
        End With

        ' A fresh table ensures a failed run never leaves the previous result bound.
        PrintData = New DataTable
        ' A failed procedure call ends Print silently with no output shown.
        If Not RunSP() Then Return

        Select Case _iReturn
            Case 2
                dgcGrid.DataSource = PrintData

                dgbGrid.ExpandAllGroups()
                dgbGrid.BestFitColumns()

                tabGrid.SelectedTabPage = pageGrid
                ' With rows present the dock panel auto-hides to give the grid room; an empty
                ' result keeps it visible.
                If dgbGrid.RowCount > 0 Then
                    DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                Else
                    DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
                End If
            Case 3
                Dim pivot As New FR_clsPivot
                With pivot
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Me.Text
                    ' The pivot file name comes from the form name, so a form named WM_frmX yields
                    ' WM_rptX.
                    .PivotFile = Replace(Me.Name, "_frm", "_rpt")
                    .Date1 = ParaFR.Date1
                    .Date2 = ParaFR.Date2
                    ' Reads a table whose name uses the same OutputName passed to the stored
                    ' procedure, so both must agree for the pivot to see this run's data.
                    .PivotStr = "SELECT * FROM [z" + JS_Common.JS_OutputName + "_WM_tmpGetBack]"
                End With
                JS_Menu.JS_PivotShow(pivot)
            ' Mode 1 from ClickPrint and any other value go to the report viewer with the filled
            ' ParaFR.
            Case Else
                JS_Menu.JS_ReportShow(ParaFR)
        End Select
    End Sub

    ''' <summary>
    ''' Returns True only when the call completes and yields a non-null table. Any exception is
    ''' swallowed and gives False, leaving PrintData as the empty table set by Print.
    ''' </summary>
    Public Function RunSP() As Boolean
        Dim Rtn As Boolean = False
        Try
            With JS_Common.Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "WM_rptGetBack"
                .SqlParaClear()
                .SqlParaAdd("@SessionID", ParaFR.SessionID)
                .SqlParaAdd("@Date1", ParaFR.Date1)
                .SqlParaAdd("@Date2", ParaFR.Date2)
                .SqlParaAdd("@ObjCateID", ParaFR.ObjCateID)
                .SqlParaAdd("@ObjectID", ParaFR.ObjectID)
                .SqlParaAdd("@CateID", ParaFR.CateID)
                .SqlParaAdd("@ItemID", ParaFR.ItemID)
                .SqlParaAdd("@iKind", ParaFR.iFilter)
                .SqlParaAdd("@iDate", ParaFR.iReport)
                ' Is True only for grid mode (2); the report and pivot modes both send False.
                .SqlParaAdd("@IsReturn", IIf(ParaFR.iReturn = 2, True, False))
                .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
                PrintData = .ReturnDataTable()
            End With
            If Not PrintData Is Nothing Then Rtn = True
        Catch ex As Exception
        End Try
        Return Rtn
    End Function

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Branch
        With JS_BranchListed
            With .Listed
                .SessionID = ParaFR.SessionID
                .MenuID = MenuAllow.MenuID
                ' Each picker's list and filter IDs plus its Except expression limit which rows it
                ' offers, for example only unlocked customers for the object picker.
                .ListID = "ADB"
                .FilterID = "ADB"
                .Except = "(IsLocked=0)"
            End With
        End With
        'ObjectCate
        With JS_ObjCateList
            With .Listed
                .SessionID = ParaFR.SessionID
                .MenuID = MenuAllow.MenuID
                .ListID = "CLOG"
                .FilterID = "CLOG"
                .Except = "(IsLocked=0)"
            End With
        End With
        'ObjectID
        With JS_ObjectListed
            With .Listed
                .SessionID = ParaFR.SessionID
                .MenuID = MenuAllow.MenuID
                .ListID = "CLO"
                .FilterID = "CLO"
                .Except = "((IsLocked=0) AND (IsCustomer=1))"
            End With
        End With
        'Cate
        With JS_CateListed
            With .Listed
                .SessionID = ParaFR.SessionID
                .MenuID = MenuAllow.MenuID
                .ListID = "CLC"
                .FilterID = "CLC"
                .Except = "((IsLocked=0) AND (KindID='1HH'))"
            End With
        End With
        'Item
        With JS_ItemListed
            With .Listed
                .SessionID = ParaFR.SessionID
                .MenuID = MenuAllow.MenuID
                .ListID = "CLI"
                .FilterID = "CLI"
                .Except = "((I.IsLocked=0) AND (C.KindID='1HH'))"
            End With
        End With

        ' Runs after the pickers are configured and before the grid is built, and the button
        ' handlers are attached last, so no print can start mid-setup.
        JS_PeriodDate1.DataLoad()
        Grid()

        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot
    End Sub
#End Region

    Private Sub RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles dgbGrid.RowCellClick
        ' Acts on double-clicks only, and a negative handle marks a group or other non-data row,
        ' which has no DataRow.
        If e.Clicks <= 1 Then Return
        If e.RowHandle < 0 Then Return

        Select Case e.Column.Name
            ' Matches the column's Name, not its field name, so renaming a column in the layout
            ' disables this drill-down.
            Case "EntryID"
                Dim row = dgbGrid.GetDataRow(e.RowHandle)
                ' An empty entry ID means no document is linked, so nothing opens. Otherwise the
                ' entry opens together with its MRowID.
                If row("EntryID").Equals("") Then Return
                JS_Subs.JS_ShowEntry("WR", row("EntryID"), row("MRowID"))
            Case "Serial"
                Dim row = dgbGrid.GetDataRow(e.RowHandle)
                If row("Serial").Equals("") Then Return
                ' A serial drills down with its SeriID under a different entry type than the
                ' document link above.
                JS_Subs.JS_ShowEntry("IM19", row("Serial"), row("SeriID"))
        End Select
    End Sub

#Region "Sub's Menu"
    Private Sub ClickPrint(sender As Object, e As EventArgs)
        ' Mode 1 falls to the Case Else branch in Print and opens the printed report.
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
