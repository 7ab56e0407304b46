' Shows a cash-in report for a chosen branch, customer object, entry list and date range, as a
' printed report, a grid or a pivot. On load the three list pickers get their session, menu and
' filter settings, the period picker is loaded, the banded grid is laid out, and the print bar's
' three buttons are wired to Print with codes 1, 2 and 3. Print saves the pickers, fills ParaFR
' and calls RunSP, which runs the CD_rptCashIn stored procedure into PrintData; only after it
' succeeds does the chosen output run.
Option Compare Text
Public Class CD_rptCashIn
    Inherits JS_Form
    Private Property PrintData As DataTable = New DataTable
    Public Property ParaFR As New JS_ParaFR
    Private Sub Grid()
        Me.dgcGrid.Dock = DockStyle.Fill
        Dim dgbLayout As New JS_BandedLayout
        With dgbLayout
            .GridID = MenuAllow.MenuID
            .BandedGrid = Me.dgbGrid
            .Layout()
        End With

        With Me.dgbGrid
            ' If the saved layout supplied no columns, the grid builds them from the data source
            ' instead.
            .OptionsBehavior.AutoPopulateColumns = IIf(.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True

        End With
        Dim hBand As JS_HeaderBand

        hBand = New JS_HeaderBand
        With hBand
            .Caption = "Mặt hàng"
            .VisibleIndex = 2
            ' Columns are looked up by field name, so these names must match columns the layout or
            ' data source provides.
            .Columns.Add(Me.dgbGrid.Columns("ItemID"))
            .Columns.Add(Me.dgbGrid.Columns("ItemName"))
            .Columns.Add(Me.dgbGrid.Columns("Serial"))

        End With

        Dim hBand1 As JS_HeaderBand
        hBand1 = New JS_HeaderBand

        With hBand1
            .Caption = "Thông tin khác"
            .VisibleIndex = 3
            .Columns.Add(Me.dgbGrid.Columns("Contact"))
            .Columns.Add(Me.dgbGrid.Columns("Mobile"))
            .Columns.Add(Me.dgbGrid.Columns("PRName"))
            .Columns.Add(Me.dgbGrid.Columns("Remark"))
        End With


        With Me.dgbGrid
            ' The existing fixed and scroll bands are only renamed; the two new bands are appended
            ' after them.
            .BandFixed.Caption = "Đối tượng"
            .BandScroll.Caption = "Chứng từ"
            .Bands.Add(hBand)
            .Bands.Add(hBand1)
            .BestFitColumns()
        End With

    End Sub
    Private Sub Print(ByVal _iReturn As Byte)
        ' If any picker's DataSave returns False, Print stops before ParaFR is filled or the
        ' procedure runs.
        If Not Me.JS_BranchListed.DataSave("") Then Exit Sub
        If Not Me.JS_ObjectList.DataSave("") Then Exit Sub
        If Not Me.JS_PRListed1.DataSave("") Then Exit Sub
        With Me.ParaFR
            .ModuleID = "CD"
            .MenuID = MenuAllow.MenuID
            .ReportID = MenuAllow.MenuID
            .Date1 = Me.JS_PeriodDate1.Date1
            .Date2 = Me.JS_PeriodDate1.Date2
            .BranchID = Me.JS_BranchListed.Text
            .ObjectID = Me.JS_ObjectList.Text
            .EntryID = Me.JS_PRListed1.Text

            .CanPrt = MenuAllow.IsPrt


            ' The click handlers pass 1 for print, 2 for grid and 3 for pivot; any value other
            ' than 2 or 3 falls through to the report viewer.
            .iReturn = _iReturn
            .iFilter = 0
            .iReport = 0
            .OptionText = Me.JS_BranchListed.TextSelected
        End With
        Me.PrintData = New DataTable
        If Not RunSP() Then Exit Sub

        Select Case _iReturn
            Case 2 'Grid
                Me.dgcGrid.DataSource = PrintData
                Me.dgbGrid.ExpandAllGroups()
                Me.dgbGrid.BestFitColumns()
                Me.tabGrid.SelectedTabPage = Me.pageGrid
                ' With zero rows the dock panel stays visible; with one or more rows it
                ' auto-hides.
                If Not Me.dgbGrid.RowCount > 0 Then
                    Me.DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
                Else
                    Me.DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                End If
            Case 3 'Pivot
                Dim _Pvt As New FR_clsPivot
                With _Pvt
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Me.Text
                    ' For example, a form named "CD_frmCashIn" gives the pivot file name
                    ' "CD_rptCashIn".
                    .PivotFile = Replace(Me.Name, "_frm", "_rpt")
                    .Date1 = ParaFR.Date1
                    .Date2 = ParaFR.Date2
                    ' The table name uses the same JS_OutputName value that RunSP passes to the
                    ' procedure as @OutputName.
                    .PivotStr = "SELECT * FROM [z" & JS_OutputName & "_CD_tmpCashIn2]"

                End With
                Call JS_PivotShow(_Pvt)


            Case Else 'xem In
                JS_Menu.JS_ReportShow(ParaFR)
        End Select
    End Sub


    ''' <summary>
    ''' Returns True when ReturnDataTable yields any table, even an empty one. Returns False if it
    ''' yields Nothing, or if an exception is thrown, in which case the message is shown first.
    ''' </summary>
    Public Function RunSP() As Boolean
        Dim _Result As Boolean = False
        Try
            With Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "CD_rptCashIn"
                .SqlParaClear()
                .SqlParaAdd("@SessionID", ParaFR.SessionID)
                .SqlParaAdd("@Date1", ParaFR.Date1)
                .SqlParaAdd("@Date2", ParaFR.Date2)
                .SqlParaAdd("@ObjectID", ParaFR.ObjectID)
                .SqlParaAdd("@PRID", ParaFR.EntryID)
                ' This passes a Boolean that is True only when grid output was requested.
                .SqlParaAdd("@IsReturn", ParaFR.iReturn = 2)

                .SqlParaAdd("@OutputName", JS_OutputName)
                PrintData = .ReturnDataTable
            End With
            If Not PrintData Is Nothing Then
                _Result = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return _Result
    End Function

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        With Me.JS_BranchListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "ADB"
            .Listed.FilterID = "ADB"

            ' Each Except string limits its list: here to unlocked branches, below to unlocked
            ' customers, and to unlocked entries whose KindID is 'T'.
            .Listed.Except = "(IsLocked=0)"
        End With

        With Me.JS_ObjectList
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLO"
            .Listed.FilterID = "CLO"

            .Listed.Except = "((IsLocked=0) AND (IsCustomer=1))"
        End With

        With Me.JS_PRListed1
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLPR"
            .Listed.FilterID = "CLPR"
            .Listed.Except = "((IsLocked=0) AND (KindID='T'))"
        End With


        Me.JS_PeriodDate1.DataLoad()

        Grid()
        ' The handlers are attached once per Load, so each button click makes exactly one Print
        ' call.
        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot
    End Sub

    Private Sub ClickPrint(sender As Object, e As EventArgs)
        Call Print(1)
    End Sub

    Private Sub ClickGrid(sender As Object, e As EventArgs)
        Call Print(2)
    End Sub

    Private Sub ClickPivot(sender As Object, e As EventArgs)
        Call Print(3)
    End Sub
End Class
