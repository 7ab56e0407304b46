' A form that fetches a result set from the CD_rptDebtList stored procedure and shows it as a
' banded grid, a pivot or a report. Me_Load sets up four filter lists and the period picker, lays
' out the grid and connects the print bar buttons to Print with modes 1, 2 and 3. Print checks the
' filter lists, fills ParaFR, calls RunSP to load PrintData, and then picks the output for the
' mode. ParaFR is the state that Print, RunSP and the report viewer all share.
Option Compare Text

#Region "Imports"
#End Region

Public Class CD_rptDebtList

#Region "Declare"
    ''' <summary>
    ''' Replaced on each run. Mode 2 binds the grid straight to it.
    ''' </summary>
    Private Property PrintData As New DataTable
    ''' <summary>
    ''' SessionID is never assigned in this class. Me_Load and RunSP read whatever value it already
    ''' holds.
    ''' </summary>
    Public Property ParaFR As New JS_ParaFR
#End Region

#Region "Grid"
    Private Sub Grid()
        dgcGrid.Dock = DockStyle.Fill

        ' The layout is keyed by MenuID and applied before the behaviour options, so the column
        ' count read on the next lines reflects it.
        Dim _Layout As New JS_BandedLayout
        With _Layout
            .GridID = MenuAllow.MenuID
            .BandedGrid = dgbGrid
            .Layout()
        End With

        With dgbGrid.OptionsBehavior
            ' True only when the layout produced no columns (0 columns gives True), so binding
            ' data can create them. Otherwise the stored layout's columns are kept.
            .AutoPopulateColumns = IIf(dgbGrid.Columns.Count <= 0, True, False)
            .ReadOnly = True
        End With
        dgbGrid.BandFixed.Caption = "Đối tượng"
        dgbGrid.BandScroll.Caption = "Chi tiết số dư nợ"
        dgbGrid.BestFitColumns()
    End Sub
#End Region

#Region "Print"
    ''' <summary>
    ''' _iReturn picks the output: 2 shows the grid, 3 opens a pivot, and 1 or any other value goes
    ''' to the report viewer.
    ''' </summary>
    Private Sub Print(ByVal _iReturn As Byte)
        ' Each list must save its selection before its Text is read. The first one that fails
        ' stops Print before ParaFR changes.
        If Not JS_BranchListed.DataSave() Then Exit Sub
        If Not JS_ObjectList.DataSave() Then Exit Sub
        If Not JS_CateListed.DataSave() Then Exit Sub
        If Not JS_ItemListed.DataSave() Then Exit Sub

        With ParaFR
            .ModuleID = "CD"
            .MenuID = MenuAllow.MenuID
            .ReportID = MenuAllow.MenuID
            .Date1 = JS_PeriodDate1.Date1
            .Date2 = JS_PeriodDate1.Date2
            .BranchID = JS_BranchListed.Text
            .ObjectID = JS_ObjectList.Text
            .CateID = JS_CateListed.Text
            .ItemID = JS_ItemListed.Text
            .CanPrt = MenuAllow.IsPrt
            .iReturn = _iReturn
            .iFilter = 0
            .iReport = 0
            ' A summary of the selections, built by joining each list's selected text in filter
            ' order.
            .OptionText = JS_BranchListed.TextSelected + JS_ObjectList.TextSelected + JS_CateListed.TextSelected + JS_ItemListed.TextSelected
        End With
        ' Reset before the call, so no earlier result is left if RunSP fails before assigning.
        PrintData = New DataTable
        If Not RunSP() Then Exit Sub

        Select Case _iReturn
            Case 2
                dgcGrid.DataSource = PrintData
                dgbGrid.ExpandAllGroups()
                dgbGrid.BestFitColumns()
                tabGrid.SelectedTabPage = pageGrid
                ' With rows, the filter panel auto-hides to make room for the grid. With an empty
                ' result, it stays visible so the filters can be changed.
                If dgbGrid.RowCount > 0 Then
                    DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                Else
                    DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
                End If
            Case 3
                Dim _Pivot As New FR_clsPivot
                With _Pivot
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Me.Text
                    .PivotFile = Replace(Me.Name, "_frm", "_rpt")
                    .Date1 = ParaFR.Date1
                    .Date2 = ParaFR.Date2
                    ' The pivot queries a table whose name is built from JS_OutputName, the same
                    ' value RunSP sends as @OutputName.
                    .PivotStr = "SELECT * FROM [z" & JS_Common.JS_OutputName & "_CD_tmpDebtList3]"
                End With
                JS_Menu.JS_PivotShow(_Pivot)
            Case Else
                JS_Menu.JS_ReportShow(ParaFR)
        End Select
    End Sub

    ''' <summary>
    ''' Any exception is shown to the user, and the call returns False.
    ''' </summary>
    Public Function RunSP() As Boolean
        Dim _RunSP As Boolean = False
        Try
            With JS_Common.Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "CD_rptDebtList"
                .SqlParaClear()
                .SqlParaAdd("@SessionID", ParaFR.SessionID)
                .SqlParaAdd("@Date2", ParaFR.Date2)
                .SqlParaAdd("@ObjectID", ParaFR.ObjectID)
                .SqlParaAdd("@CateID", ParaFR.CateID)
                .SqlParaAdd("@ItemID", ParaFR.ItemID)
                ' True only in grid mode 2. Pivot and report runs send False.
                .SqlParaAdd("@IsReturn", ParaFR.iReturn = 2)
                .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
                PrintData = .ReturnDataTable
            End With
            ' Success means only that a table came back; an empty table with zero rows still
            ' returns True.
            If Not PrintData Is Nothing Then _RunSP = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return _RunSP
    End Function
#End Region

#Region "Init"
    ''' <summary>
    ''' Each list gets a ListID/FilterID code and an Except filter expression. The item list's
    ''' expression uses the alias prefix I.
    ''' </summary>
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' -- Cấu hình danh sách đơn vị
        With JS_BranchListed.Listed
            .SessionID = ParaFR.SessionID
            .MenuID = MenuAllow.MenuID
            .ListID = "ADB"
            .FilterID = "ADB"
            .Except = "(IsLocked=0)"
        End With

        ' -- Cấu hình danh sách đối tượng
        With JS_ObjectList.Listed
            .SessionID = ParaFR.SessionID
            .MenuID = MenuAllow.MenuID
            .ListID = "CLO"
            .FilterID = "CLO"
            .Except = "((IsLocked=0) AND (IsCustomer=1))"
        End With

        ' -- Cấu hình danh sách nhóm đối tượng
        With JS_CateListed.Listed
            .SessionID = ParaFR.SessionID
            .MenuID = MenuAllow.MenuID
            .ListID = "CLC"
            .FilterID = "CLC"
            .Except = "(IsLocked=0)"
        End With

        ' -- Cấu hình danh sách mặt hàng
        With JS_ItemListed.Listed
            .SessionID = ParaFR.SessionID
            .MenuID = MenuAllow.MenuID
            .ListID = "CLI"
            .FilterID = "CLI"
            .Except = "(I.IsLocked=0)"
        End With

        JS_PeriodDate1.DataLoad()

        Grid()

        ' The three buttons differ only in the mode they pass to Print.
        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot
    End Sub
#End Region

#Region "ClickButton"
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
