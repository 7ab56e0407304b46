' Debt-trial report form: at load it sets up five pickers, the period control, the banded grid and
' the print bar's three click events. Each click calls Print with a mode (1 print, 2 grid, 3
' pivot). Print checks the pickers, fills ParaFR, and calls RunSP, which runs the stored procedure
' into PrintData. Print then binds that data to the grid, opens a pivot over the output table, or
' hands ParaFR to the report viewer. Option Compare Text makes string comparisons here, such as
' the column name in RowCellClick, case-insensitive.
Option Compare Text
Imports DevExpress.Data.Filtering.Helpers
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid

Public Class WM_rptDebtTrial
    Inherits JS_Form
    ''' <summary>
    ''' Holds the latest procedure result; Print replaces it before every run so an earlier result
    ''' is never shown again.
    ''' </summary>
    Private Property PrintData As New DataTable
    Property ParaFR As New JS_ParaFR
    ''' <summary>
    ''' Restores the saved layout for this menu first; the bands below look up columns by field
    ''' name, so those fields must exist after the layout or auto-population.
    ''' </summary>
    Private Sub Grid()
        Me.dgcGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Dim oBandedGrid As New JS_BandedLayout
        With oBandedGrid
            .GridID = MenuAllow.MenuID
            .BandedGrid = Me.dgbGrid
            .Layout()
        End With
        With Me.dgbGrid
            ' Columns are auto-created from the data source only when the restored layout supplied
            ' none, so a saved column set is kept.
            .OptionsBehavior.AutoPopulateColumns = IIf(Me.dgbGrid.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True
        End With

        Dim oTagsDate As New JS_HeaderBand
        With oTagsDate
            .Caption = "Serial"
            .VisibleIndex = 2
            .Columns.Add(Me.dgbGrid.Columns("Serial"))
            .Columns.Add(Me.dgbGrid.Columns("History"))
            .Columns.Add(Me.dgbGrid.Columns("TagsDate"))
        End With

        Dim oQty As New JS_HeaderBand
        With oQty
            .Caption = "Số lượng giao nhận"
            .VisibleIndex = 3
            .Columns.Add(Me.dgbGrid.Columns("ItemQtyA"))
            .Columns.Add(Me.dgbGrid.Columns("ItemQtyB"))
            .Columns.Add(Me.dgbGrid.Columns("ItemQtyC"))
            .Columns.Add(Me.dgbGrid.Columns("ItemQtyD"))
        End With

        Dim oOther As New JS_HeaderBand
        With oOther
            .Caption = "Thông tin khác"
            .VisibleIndex = 4
            .Columns.Add(Me.dgbGrid.Columns("ObjCateName"))
            .Columns.Add(Me.dgbGrid.Columns("ObjectName"))
            .Columns.Add(Me.dgbGrid.Columns("ItemCateName"))
            .Columns.Add(Me.dgbGrid.Columns("EntryID"))
            .Columns.Add(Me.dgbGrid.Columns("EntryDate"))
        End With

        ' The three custom bands come after the fixed and scrolling bands, in VisibleIndex order
        ' 2, 3, 4.
        With Me.dgbGrid
            .BandFixed.Caption = "Đối tượng"
            .BandScroll.Caption = "Mặt hàng"
            .Bands.Add(oTagsDate)
            .Bands.Add(oQty)
            .Bands.Add(oOther)
            .BestFitColumns()
        End With

    End Sub
    ''' <summary>
    ''' _iReturn comes from the click handlers; any value other than 2 or 3 falls through to the
    ''' printed report.
    ''' </summary>
    Private Sub Print(_iReturn As Byte)
        ' Each picker must save its selection in this order; the first one that fails stops the
        ' whole run without querying.
        If Not Me.JS_BranchListed.DataSave("") Then Return
        If Not Me.JS_ObjCateList.DataSave("") Then Return
        If Not Me.JS_ObjectListed.DataSave("") Then Return
        If Not Me.JS_CateListed.DataSave("") Then Return
        If Not Me.JS_ItemListed.DataSave("") Then Return

        With Me.ParaFR
            .ModuleID = "WM"
            .MenuID = MenuAllow.MenuID
            .ReportID = MenuAllow.MenuID
            .Date1 = Me.JS_PeriodDate1.Date1
            .Date2 = Me.JS_PeriodDate1.Date2
            .BranchID = Me.JS_BranchListed.Text
            .ObjCateID = Me.JS_ObjCateList.Text
            .ObjectID = Me.JS_ObjectListed.Text
            .CateID = Me.JS_CateListed.Text
            .ItemID = Me.JS_ItemListed.Text
            .CanPrt = MenuAllow.IsPrt
            .iFilter = Me.optKind.Value
            .iReturn = _iReturn
            .iReport = 0
            .OptionText = JS_BranchListed.TextSelected & JS_ObjCateList.TextSelected & JS_ObjectListed.TextSelected & JS_CateListed.TextSelected & JS_ItemListed.TextSelected
        End With
        ' If RunSP throws, PrintData stays this empty table and RunSP returns False, so nothing
        ' below runs.
        Me.PrintData = New DataTable
        If Not Me.RunSP Then Exit Sub
        'Kiểm tra trả in
        Select Case _iReturn
            Case 2
                Me.dgcGrid.DataSource = Me.PrintData
                Me.dgbGrid.ExpandAllGroups()
                Me.dgbGrid.BestFitColumns()
                Me.tabGrid.SelectedTabPage = Me.pageGrid
                ' With rows present the filter panel auto-hides to give the grid room; with none
                ' it stays open so the filters can be changed.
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
                    .PivotTitle = Me.Text
                    ' The name is changed case-insensitively, e.g. "WM_frmDebtTrial" becomes
                    ' "WM_rptDebtTrial".
                    .PivotFile = Replace(Me.Name, "_frm", "_rpt", , , CompareMethod.Text)
                    .Date1 = Me.ParaFR.Date1
                    .Date2 = Me.ParaFR.Date2
                    ' Reads the table the procedure fills for @OutputName; with output name "ABC"
                    ' this is [zABC_WM_tmpDebtTrial].
                    .PivotStr = "SELECT * FROM [z" & JS_OutputName & "_WM_tmpDebtTrial]"
                End With
                JS_PivotShow(oPivot)
            Case Else
                JS_ReportShow(Me.ParaFR)
        End Select
    End Sub
    ''' <summary>
    ''' Returns True only when the procedure yields a table; any exception is shown in a message box
    ''' and gives False.
    ''' </summary>
    Function RunSP() As Boolean
        Dim iRt As Boolean = False
        Try
            With Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "WM_rptDebtTrial"

                .SqlParaClear()
                .SqlParaAdd("@SessionID", Me.ParaFR.SessionID)
                .SqlParaAdd("@Date1", Me.ParaFR.Date1)
                .SqlParaAdd("@Date2", Me.ParaFR.Date2)
                .SqlParaAdd("@ObjCateID", Me.ParaFR.ObjCateID)
                .SqlParaAdd("@ObjectID", Me.ParaFR.ObjectID)
                .SqlParaAdd("@CateID", Me.ParaFR.CateID)
                .SqlParaAdd("@ItemID", Me.ParaFR.ItemID)
                .SqlParaAdd("@iFilter", Me.ParaFR.iFilter)
                ' Sends True only in grid mode.
                .SqlParaAdd("@IsReturn", Me.ParaFR.iReturn = 2)
                .SqlParaAdd("@OutputName", JS_OutputName)

                Me.PrintData = .ReturnDataTable
            End With
            If Not Me.PrintData Is Nothing Then iRt = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
        Return iRt
    End Function

    ''' <summary>
    ''' Every picker shares the session and menu IDs, and its Except clause limits the list to
    ''' unlocked entries. Objects are further limited to customers, and categories and items to
    ''' KindID '1HH'. The grid is built after the period loads, and the print bar handlers are
    ''' attached last.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me.JS_BranchListed
            .Listed.SessionID = Me.ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "ADB"
            .Listed.FilterID = "ADB"
            .Listed.Except = "(IsLocked=0)"
        End With
        With Me.JS_ObjCateList
            .Listed.SessionID = Me.ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLOG"
            .Listed.FilterID = "CLOG"
            .Listed.Except = "(IsLocked=0)"
        End With
        With Me.JS_ObjectListed
            .Listed.SessionID = Me.ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLO"
            .Listed.FilterID = "CLO"
            .Listed.Except = "((IsLocked=0) AND (IsCustomer=1))"
        End With
        With Me.JS_CateListed
            .Listed.SessionID = Me.ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLC"
            .Listed.FilterID = "CLC"
            .Listed.Except = "((IsLocked=0) AND (KindID='1HH'))"
        End With
        With Me.JS_ItemListed
            .Listed.SessionID = Me.ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLI"
            .Listed.FilterID = "CLI"
            .Listed.Except = "((I.IsLocked=0) AND (C.KindID='1HH'))"
        End With
        Me.JS_PeriodDate1.DataLoad()
        Me.Grid()
        AddHandler Me.JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler Me.JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler Me.JS_PrintBar1.ClickPivot, AddressOf ClickPivot
    End Sub

    Private Sub RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles dgbGrid.RowCellClick
        ' Reacts only to double or more clicks, and only on data rows; negative handles are not
        ' data rows.
        If e.Clicks <= 1 Then Exit Sub
        If e.RowHandle < 0 Then Exit Sub
        Select Case e.Column.Name
            Case "Serial"
                Dim oRow As DataRow = Me.dgbGrid.GetDataRow(e.RowHandle)
                ' A null or empty serial has no entry to open.
                If IsDBNull(oRow.Item("Serial")) OrElse oRow.Item("Serial").Equals("") Then Exit Sub
                ' Opens entry form IM19 using the row's Serial and SeriID.
                JS_ShowEntry("IM19", oRow.Item("Serial"), oRow.Item("SeriID"))
        End Select
    End Sub

    ''' <summary>
    ''' The three handlers differ only in the mode passed to Print.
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
