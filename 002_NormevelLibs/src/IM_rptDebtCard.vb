' Shows a debt card report driven by the filter pickers configured in Me_Load. Each of the three
' print bar buttons calls Print with a mode. Print fills ParaFR from the pickers and the period
' dates, then RunSP executes the IM_rptDebtCard stored procedure into PrintData. Mode 2 binds the
' result to the banded grid built in Grid, mode 3 opens a pivot over a temporary table, and any
' other mode hands ParaFR to the report viewer. Option Compare Text makes Select Case string
' matches such as the column name check case-insensitive.
Option Compare Text

Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid

Public Class IM_rptDebtCard
    Inherits JS_Form
#Region "Property"
    ''' <summary>
    ''' Holds the latest stored procedure result, which is bound to the grid only in mode 2.
    ''' </summary>
    Private Property PrintData As DataTable = New DataTable
    ''' <summary>
    ''' SessionID is read in Me_Load and RunSP but never assigned in this class, so it must be set
    ''' before the form loads.
    ''' </summary>
    Public Property ParaFR As New JS_ParaFR
#End Region


    Private Sub Grid()
        Me.dgcGrid.Dock = DockStyle.Fill
        With New JS_BandedLayout
            .GridID = MenuAllow.MenuID
            .BandedGrid = dgbGrid
            .Layout()
        End With
        With dgbGrid
            ' Columns are auto-populated from the data source only when the applied layout
            ' produced none.
            .OptionsBehavior.AutoPopulateColumns = IIf(.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True
        End With
        Dim oHeader As New JS_HeaderBand
        With oHeader
            .Caption = "Số lượng"
            .VisibleIndex = 2
            ' Columns are moved into the extra bands only if they exist, so a layout missing them
            ' still builds.
            If dgbGrid.Columns("ItemQtyB") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ItemQtyB"))
            If dgbGrid.Columns("ItemQtyC") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ItemQtyC"))
        End With

        Dim oHeader2 As New JS_HeaderBand
        With oHeader2
            .Caption = "Thông tin thêm"
            .VisibleIndex = 3
            If dgbGrid.Columns("ItemCateName") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ItemCateName"))
        End With
        dgbGrid.BandFixed.Caption = "Người nợ"
        dgbGrid.BandScroll.Caption = "Mặt hàng"
        dgbGrid.Bands.Add(oHeader)
        dgbGrid.Bands.Add(oHeader2)
        Me.dgbGrid.BestFitColumns()
    End Sub

#Region "Print"
    Private Sub Print(ByVal _iReturn As Byte)
        ' Print stops at the first picker whose DataSave returns False, before ParaFR is touched.
        If Me.JS_BranchListed.DataSave("") = False Then Exit Sub
        If Me.JS_UserListed.DataSave("") = False Then Exit Sub
        If Me.JS_CateListed.DataSave("") = False Then Exit Sub
        If Me.JS_ItemListed.DataSave("") = False Then Exit Sub
        If Me.JS_SeriListed.DataSave("") = False Then Exit Sub

        With ParaFR
            .ModuleID = "IM"
            .MenuID = MenuAllow.MenuID
            .ReportID = MenuAllow.MenuID
            .Date1 = JS_PeriodDate1.Date1
            .Date2 = JS_PeriodDate1.Date2
            .BranchID = Me.JS_BranchListed.Text
            .StaffID = Me.JS_UserListed.Text
            .CateID = Me.JS_CateListed.Text
            .ItemID = Me.JS_ItemListed.Text
            .SeriNo = Me.JS_SeriListed.Text
            .CanPrt = MenuAllow.IsPrt
            ' The mode drives both @IsReturn in RunSP and the final Select Case below.
            .iReturn = _iReturn
            .iFilter = 0
            .iReport = 0
            ' The selected texts are joined in picker order with no separator added here.
            .OptionText = Me.JS_BranchListed.TextSelected & Me.JS_UserListed.TextSelected & Me.JS_CateListed.TextSelected & Me.JS_ItemListed.TextSelected & Me.JS_SeriListed.TextSelected
        End With
        PrintData = New DataTable
        If Not RunSP() Then Exit Sub
        Select Case _iReturn
            Case 2
                Me.dgcGrid.DataSource = PrintData
                Me.dgbGrid.ExpandAllGroups()
                Me.dgbGrid.BestFitColumns()
                Me.tabGrid.SelectedTabPage = Me.pageGrid
                ' With rows, DockPanel1 is auto-hidden; with an empty result it stays visible.
                If Me.dgbGrid.RowCount > 0 Then
                    Me.DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                Else
                    Me.DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
                End If
            Case 3
                Dim oPivot As New FR_clsPivot
                With oPivot
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Text
                    ' For example, a form named "IM_frmDebtCard" maps to the file
                    ' "IM_rptDebtCard".
                    .PivotFile = Replace(Me.Name, "_frm", "_rpt")
                    .Date1 = ParaFR.Date1
                    .Date2 = ParaFR.Date2
                    ' The table name embeds the same JS_OutputName passed to the procedure as
                    ' @OutputName. For example, "A" gives [zA_IM_tmpDebtCard].
                    .PivotStr = "SELECT * FROM [z" & JS_OutputName & "_IM_tmpDebtCard]"
                End With
                JS_PivotShow(oPivot)
            ' Mode 1 and any other value other than 2 or 3 go to the report viewer.
            Case Else
                JS_ReportShow(ParaFR)
        End Select

    End Sub

    Function RunSP() As Boolean
        RunSP = False
        Try
            With JS_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "IM_rptDebtCard"
                .SqlParaClear()
                .SqlParaAdd("@SessionID", ParaFR.SessionID)
                .SqlParaAdd("@Date1", ParaFR.Date1)
                .SqlParaAdd("@Date2", ParaFR.Date2)
                ' The debtor filter comes from the user picker's text.
                .SqlParaAdd("@DebtorID", ParaFR.StaffID)
                .SqlParaAdd("@CateID", ParaFR.CateID)
                .SqlParaAdd("@ItemID", ParaFR.ItemID)
                .SqlParaAdd("@SeriNo", ParaFR.SeriNo)
                ' The flag is True only when the result is shown in the grid (mode 2).
                .SqlParaAdd("@IsReturn", ParaFR.iReturn = 2)
                .SqlParaAdd("@OutputName", JS_OutputName)
                PrintData = .ReturnDataTable
            End With
            ' Returns True only when no exception was thrown and a table came back. Any exception
            ' shows its message and gives False, and Print then stops.
            If Not PrintData Is Nothing Then RunSP = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Pickers and the grid are set up before the print bar handlers are attached, so no button
    ''' reaches Print before setup.
    ''' </summary>
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        With JS_BranchListed.Listed
            .SessionID = ParaFR.SessionID
            .MenuID = MenuAllow.MenuID
            .ListID = "ADB"
            .FilterID = "ADB"
            .Except = "(IsLocked=0)"
        End With

        With JS_UserListed.Listed
            .SessionID = ParaFR.SessionID
            .MenuID = MenuAllow.MenuID
            .ListID = "ADU"
            .FilterID = "ADU"
            .Except = "(IsLocked=0)"
        End With

        With Me.JS_CateListed.Listed
            .SessionID = ParaFR.SessionID
            .MenuID = MenuAllow.MenuID
            .ListID = "CLC"
            .FilterID = "CLC"
            .Except = "(IsLocked=0)"
        End With

        With Me.JS_ItemListed.Listed
            .SessionID = ParaFR.SessionID
            .MenuID = MenuAllow.MenuID
            .ListID = "CLI"
            .FilterID = "CLI"
            ' Unlike the other pickers, this filter qualifies IsLocked with the alias I.
            .Except = "(I.IsLocked=0)"
        End With

        JS_PeriodDate1.DataLoad()
        Grid()
        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot
    End Sub

    Private Sub RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgbGrid.RowCellClick
        ' Only double clicks on data rows act; single clicks and negative handles such as group
        ' rows are ignored.
        If e.Clicks <= 1 Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub
        Select Case e.Column.Name
            Case "Serial"
                Dim oDataRow As DataRow = CType(dgbGrid, GridView).GetDataRow(e.RowHandle)
                If oDataRow("Serial").Equals("") Then Exit Sub
                ' Opens entry IM19 for the clicked row, passing its Serial and SeriID values.
                JS_ShowEntry("IM19", oDataRow("Serial"), oDataRow("SeriID"))
        End Select
    End Sub

    ''' <summary>
    ''' Each button maps to a fixed mode: print 1, grid 2, pivot 3.
    ''' </summary>
    Private Sub ClickPrint(sender As Object, e As EventArgs)
        Print(1)
    End Sub

    Private Sub ClickGrid(sender As Object, e As EventArgs)
        Print(2)
    End Sub

    Private Sub ClickPivot(sender As Object, e As EventArgs)
        Print(3)
    End Sub
End Class
