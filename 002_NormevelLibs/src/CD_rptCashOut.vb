' Runs a cash-out report with three filter lists and a period picker. On load it configures those
' filters, builds a banded grid and wires the print-bar buttons. Each button calls Print with a
' mode number. Print validates the filters, fills the shared ParaFR object, then calls RunSP,
' which runs a stored procedure into PrintData. Mode 2 binds that data to the grid, mode 3 opens a
' pivot over a table named from the output name, and any other mode passes ParaFR to the report
' viewer. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.BandedGrid

Public Class CD_rptCashOut

    ''' <summary>
    ''' Shared between Print and RunSP. RunSP replaces it with the query result, and a value of
    ''' Nothing there makes RunSP report failure.
    ''' </summary>
    Private Property PrintData As New DataTable
    ''' <summary>
    ''' Print fills this before calling RunSP, which reads it. SessionID is read on load and in
    ''' RunSP but never assigned here, so it has to be set on the instance before the form loads.
    ''' </summary>
    Public Property ParaFR As New JS_ParaFR
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub Grid()
        dgcGrid.Dock = DockStyle.Fill

        Dim v_Layout As New JS_BandedLayout
        With v_Layout
            .GridID = MenuAllow.MenuID
            .BandedGrid = dgbGrid
            .Layout()
        End With
        With dgbGrid
            ' Columns are generated from the data only when the saved layout produced none.
            ' Otherwise the layout's column set is kept.
            .OptionsBehavior.AutoPopulateColumns = IIf(dgbGrid.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True
        End With
        '----Mặt hàng
        Dim v_Band1 As New JS_HeaderBand
        With v_Band1
            .Caption = "Mặt hàng"
            .VisibleIndex = 2
            ' The bands pick columns by field name, so these names must match columns already
            ' present in dgbGrid.
            .Columns.Add(dgbGrid.Columns("ItemID"))
            .Columns.Add(dgbGrid.Columns("ItemName"))
            .Columns.Add(dgbGrid.Columns("Serial"))
        End With
        Dim v_Band2 As New JS_HeaderBand
        With v_Band2
            .Caption = "Thông tin khác"
            .VisibleIndex = 3
            .Columns.Add(dgbGrid.Columns("Contact"))
            .Columns.Add(dgbGrid.Columns("Mobile"))
            .Columns.Add(dgbGrid.Columns("PRName"))
            .Columns.Add(dgbGrid.Columns("Remark"))
        End With

        dgbGrid.BandFixed.Caption = "Đối tượng"
        dgbGrid.BandScroll.Caption = "Chứng từ"
        dgbGrid.Bands.Add(v_Band1)
        dgbGrid.Bands.Add(v_Band2)

        dgbGrid.BestFitColumns()

    End Sub

    Private Sub Print(ByVal _iReturn As Byte)
        ' Each list validates its own selection and returns False to stop. The chain exits before
        ' ParaFR is touched.
        If JS_BranchListed.DataSave("") = False Then Exit Sub
        If JS_ObjectList.DataSave("") = False Then Exit Sub
        If JS_PRListed1.DataSave("") = False Then Exit Sub

        With ParaFR
            .ModuleID = "CD"
            .MenuID = MenuAllow.MenuID
            .ReportID = MenuAllow.MenuID

            .Date1 = JS_PeriodDate1.Date1
            .Date2 = JS_PeriodDate1.Date2
            .BranchID = JS_BranchListed.Text
            .ObjectID = JS_ObjectList.Text
            .EntryID = JS_PRListed1.Text
            .CanPrt = MenuAllow.IsPrt
            .iReturn = _iReturn
            .iFilter = 0
            .iReport = 0

            .OptionText = JS_BranchListed.TextSelected
        End With

        ' If the procedure call throws, PrintData stays this empty table, RunSP returns False and
        ' nothing is shown.
        PrintData = New DataTable
        If RunSP() = False Then Exit Sub

        Select Case _iReturn

            Case 2  'xem lưới
                dgcGrid.DataSource = PrintData
                dgbGrid.ExpandAllGroups()
                dgbGrid.BestFitColumns()
                tabGrid.SelectedTabPage = pageGrid

                ' With rows, the panel auto-hides to give the grid room. With zero rows it stays
                ' visible so the filters can be changed.
                If dgbGrid.RowCount > 0 Then
                    DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                Else
                    DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
                End If

            Case 3 ' xem pivot
                Dim pv As New FR_clsPivot
                With pv
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Me.Text
                    ' For example, a form named "CD_frmCashOut" gives the pivot file
                    ' "CD_rptCashOut".
                    .PivotFile = Replace(Me.Name, "_frm", "_rpt")
                    .Date1 = ParaFR.Date1
                    .Date2 = ParaFR.Date2

                    ' For an output name "A", the query reads "[zA_CD_tmpCashOut2]". The same
                    ' output name is also passed to the stored procedure.
                    .PivotStr = "SELECT * FROM [z" & JS_Common.JS_OutputName & "_CD_tmpCashOut2]"

                End With
                Libs.JS_Menu.JS_PivotShow(pv)

            Case Else
                JS_Menu.JS_ReportShow(ParaFR)
        End Select
    End Sub

    Public Function RunSP() As Boolean
        Dim v_Return As Boolean = False
        Try
            With JS_Common.Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "CD_rptCashOut"
                .SqlParaClear()
                .SqlParaAdd("@SessionID", ParaFR.SessionID)

                .SqlParaAdd("@Date1", ParaFR.Date1)
                .SqlParaAdd("@Date2", ParaFR.Date2)
                .SqlParaAdd("@ObjectID", ParaFR.ObjectID)

                .SqlParaAdd("@PRID", ParaFR.EntryID)

                ' True only in grid mode (2). Print and pivot modes send False.
                .SqlParaAdd("@IsReturn", (ParaFR.iReturn = 2))
                .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
                PrintData = .ReturnDataTable()
            End With
            ' Any exception is swallowed by the empty Catch, leaving the result False, so Print
            ' exits without showing anything.
            If (PrintData IsNot Nothing) Then
                v_Return = True
            End If

        Catch ex As Exception
        End Try
        Return v_Return

    End Function
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        With JS_BranchListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "ADB"
            .Listed.FilterID = "ADB"
            .Listed.Except = "(IsLocked=0)"
        End With

        With JS_ObjectList
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLO"
            .Listed.FilterID = "CLO"
            .Listed.Except = "((IsLocked=0) AND (IsCustomer=1))"
        End With

        With JS_PRListed1
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLPR"
            .Listed.FilterID = "CLPR"
            .Listed.Except = "((IsLocked=0) AND (KindID='C'))"
        End With

        JS_PeriodDate1.DataLoad()
        Grid()

        ' The handlers are attached in Load, after Grid has run, so a click always finds the bands
        ' built.
        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot

    End Sub

    ''' <summary>
    ''' Mode 1 falls to Case Else in Print and opens the report viewer with ParaFR.
    ''' </summary>
    Private Sub ClickPrint(ByVal sender As Object, ByVal e As EventArgs)
        Print(1)
    End Sub

    Private Sub ClickGrid(ByVal sender As Object, ByVal e As EventArgs)
        Print(2)
    End Sub

    Private Sub ClickPivot(ByVal sender As Object, ByVal e As EventArgs)
        Print(3)
    End Sub

End Class
