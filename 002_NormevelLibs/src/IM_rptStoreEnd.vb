' Builds a store stock report as of an end date, filtered by branch, store, owner, category, item
' and serial. Load sets up the filter lists, the banded grid and the print bar handlers. Each
' print-bar button calls Print with a mode, and Print copies the filters into ParaFR and calls
' RunSP. RunSP executes the stored procedure and puts its result in PrintData. Mode 2 binds that
' table to the grid, mode 3 opens a pivot over a server table named from JS_OutputName, and any
' other mode hands ParaFR to JS_ReportShow.
Option Compare Text
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Public Class IM_rptStoreEnd
    Private Property PrintData As New DataTable
    Property ParaFR As New JS_ParaFR
    ''' <summary>
    ''' JS_BandedLayout first restores the grid layout kept under this menu ID. The bands below can
    ''' then only claim columns that the layout produced.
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
            ' Columns are generated from the data source only when the restored layout produced
            ' none; otherwise the layout's columns are kept.
            .OptionsBehavior.AutoPopulateColumns = IIf(.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True
        End With

        'Tạo band
        Dim bQty As New JS_HeaderBand
        With bQty
            .Caption = "Số lượng tồn"
            .VisibleIndex = 2
            ' A column moves into this band only when it exists in the grid. An absent or renamed
            ' column is skipped without error and stays in its previous band.
            If dgbGrid.Columns("QtyWM") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("QtyWM"))
            If dgbGrid.Columns("QtyIM") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("QtyIM"))
            If dgbGrid.Columns("ItemQtyD") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ItemQtyD"))
        End With
        Dim bOther As New JS_HeaderBand
        With bOther
            .Caption = "Thông tin thêm"
            .VisibleIndex = 3
            If dgbGrid.Columns("SoldDate") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("SoldDate"))
            If dgbGrid.Columns("ExpDate") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ExpDate"))
            If dgbGrid.Columns("ItemCateName") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ItemCateName"))
            If dgbGrid.Columns("ObjectName") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ObjectName"))
            If dgbGrid.Columns("ReasonName") IsNot Nothing Then .Columns.Add(dgbGrid.Columns("ReasonName"))
        End With
        dgbGrid.BandFixed.Caption = "Kho - nhóm hàng"
        dgbGrid.BandScroll.Caption = "Mặt hàng"

        dgbGrid.Bands.Add(bQty)
        dgbGrid.Bands.Add(bOther)

        dgbGrid.BestFitColumns()
    End Sub
    Private Sub Print(_iReturn As Byte)
        ' Each filter list must save its selection first. The first one that returns False stops
        ' the print before any parameter or query is touched.
        If JS_BranchListed.DataSave("") = False Then Exit Sub
        If JS_StoreListed.DataSave("") = False Then Exit Sub
        If JS_UserListed.DataSave("") = False Then Exit Sub
        If JS_CateListed.DataSave("") = False Then Exit Sub
        If JS_ItemListed.DataSave("") = False Then Exit Sub
        If JS_SeriListed.DataSave("") = False Then Exit Sub

        With ParaFR
            .ModuleID = "IM"
            .MenuID = MenuAllow.MenuID
            .ReportID = MenuAllow.MenuID
            .Date1 = JS_PeriodDate1.Date1
            .Date2 = JS_PeriodDate1.Date2
            .BranchID = JS_BranchListed.Text
            .StoreID = JS_StoreListed.Text
            .StaffID = JS_UserListed.Text
            .CateID = JS_CateListed.Text
            .ItemID = JS_ItemListed.Text
            .SeriNo = JS_SeriListed.Text
            .CanPrt = MenuAllow.IsPrt
            .iReturn = _iReturn
            .iFilter = 0
            .iReport = 0
            ' Joins the selected text of the six lists in this fixed order into one caption string
            ' passed along with the report parameters.
            .OptionText = JS_BranchListed.TextSelected & JS_StoreListed.TextSelected & JS_UserListed.TextSelected & JS_CateListed.TextSelected & JS_ItemListed.TextSelected & JS_SeriListed.TextSelected
        End With
        PrintData = New DataTable
        ' PrintData is reset first, so a failed call never leaves the previous result bound. On
        ' failure RunSP reports the error and Print exits.
        If RunSP() = False Then Exit Sub

        Select Case _iReturn
            ' Grid mode binds the new table, expands every group and refits the column widths to
            ' the new data.
            Case 2
                dgcGrid.DataSource = PrintData
                dgbGrid.ExpandAllGroups()
                dgbGrid.BestFitColumns()
                tabGrid.SelectedTabPage = pageGrid
                ' The dock panel auto-hides when rows came back and stays visible on an empty
                ' result.
                If dgbGrid.RowCount > 0 Then
                    DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                Else
                    DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
                End If
            Case 3
                Dim cls As New FR_clsPivot
                With cls
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Me.Text
                    ' Derives the pivot file from the form name. If Name is "IM_rptStoreEnd", no
                    ' "_frm" is found, so the name is used unchanged.
                    .PivotFile = Replace(Name, "_frm", "_rpt")
                    .Date1 = ParaFR.Date1
                    .Date2 = ParaFR.Date2
                    ' The pivot reads the server table built for this JS_OutputName, which is the
                    ' same name RunSP just passed as @OutputName.
                    .PivotStr = "SELECT * FROM [z" & JS_OutputName & "_IM_tmpStoreEnd]"
                End With
                JS_PivotShow(cls)
            Case Else
                JS_ReportShow(ParaFR)
        End Select
    End Sub
    ''' <summary>
    ''' Returns True only when ReturnDataTable gave a non-Nothing table. Any exception is shown in a
    ''' critical message box, and the function returns False.
    ''' </summary>
    Public Function RunSP() As Boolean
        Dim nResult As Boolean = False
        Try
            With Js_Svr
                .SqlCmdType = System.Data.CommandType.StoredProcedure
                .SqlText = "IM_rptStoreEnd"
                .SqlParaClear()
                ' Only Date2 is sent, not Date1, and BranchID is never sent. Those two values
                ' reach the pivot and the report through ParaFR, not through the procedure.
                .SqlParaAdd("@SessionID", ParaFR.SessionID)
                .SqlParaAdd("@Date2", ParaFR.Date2)
                .SqlParaAdd("@StoreID", ParaFR.StoreID)
                .SqlParaAdd("@OwnerID", ParaFR.StaffID)
                .SqlParaAdd("@CateID", ParaFR.CateID)
                .SqlParaAdd("@ItemID", ParaFR.ItemID)
                .SqlParaAdd("@SeriNo", ParaFR.SeriNo)
                ' Sends True only in grid mode 2; print mode 1 and pivot mode 3 send False.
                .SqlParaAdd("@IsReturn", ParaFR.iReturn = 2)
                .SqlParaAdd("@OutputName", JS_OutputName)
                PrintData = .ReturnDataTable()
            End With
            If PrintData IsNot Nothing Then nResult = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
        Return nResult
    End Function
    ''' <summary>
    ''' Points each filter list at this session and menu, and gives each a list and filter ID plus a
    ''' condition that keeps only unlocked entries.
    ''' </summary>
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        With JS_BranchListed.Listed
            .SessionID = ParaFR.SessionID
            .MenuID = MenuAllow.MenuID
            .ListID = "ADB"
            .FilterID = "ADB"
            .Except = "(IsLocked=0)"
        End With
        With JS_StoreListed.Listed
            .SessionID = ParaFR.SessionID
            .MenuID = MenuAllow.MenuID
            .ListID = "CLS"
            .FilterID = "CLS"
            .Except = "(IsLocked=0)"
        End With
        With JS_UserListed.Listed
            .SessionID = ParaFR.SessionID
            .MenuID = MenuAllow.MenuID
            .ListID = "ADU"
            .FilterID = "ADU"
            .Except = "(IsLocked=0)"
        End With
        With JS_CateListed.Listed
            .SessionID = ParaFR.SessionID
            .MenuID = MenuAllow.MenuID
            .ListID = "CLC"
            .FilterID = "CLC"
            .Except = "(IsLocked=0)"
        End With
        With JS_ItemListed.Listed
            .SessionID = ParaFR.SessionID
            .MenuID = MenuAllow.MenuID
            .ListID = "CLI"
            .FilterID = "CLI"
            ' Unlike the other lists, the item list qualifies IsLocked with the alias I.
            .Except = "(I.IsLocked=0)"
        End With

        JS_PeriodDate1.DataLoad()
        ' Set after DataLoad, so the end date always starts at the current date whatever DataLoad
        ' loaded.
        JS_PeriodDate1.Date2 = JS_CurrentDate
        Grid()

        ' The handlers are attached only once Grid has run, so no print can reach an unconfigured
        ' grid.
        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot
    End Sub

    Private Sub RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles dgbGrid.RowCellClick
        ' Reacts only to a double-click on a data row; negative row handles are not data rows.
        If e.Clicks <= 1 Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub

        Select Case e.Column.Name
            Case "Serial"
                Dim drV As DataRow = dgbGrid.GetDataRow(e.RowHandle)
                ' A row with an empty Serial opens nothing. Otherwise entry IM19 opens with the
                ' serial text and its SeriID.
                If drV("Serial").Equals("") Then Exit Sub
                JS_ShowEntry("IM19", CStr(drV("Serial")), CStr(drV("SeriID")))
        End Select
    End Sub
    ''' <summary>
    ''' The three buttons map to modes 1, 2 and 3 of Print.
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
