' Builds a debt ledger for a chosen period, branch selection and customer selection, and shows it
' as a printed report, an on-form banded grid or a pivot view. Me_Load sets up the two pickers and
' the period, builds the grid layout, and connects the print bar's three buttons to Print with
' modes 1, 2 and 3. Print checks the pickers, fills ParaFR, then calls RunSP, which runs the
' stored procedure into PrintData. The result is then dispatched by mode. RunSP reads ParaFR, so
' Print must fill it before the call.
Option Compare Text

Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports Normevel.Svr

Public Class CD_rptDebtLedger

#Region "Var"
    ''' <summary>
    ''' Holds the last RunSP result; it is bound to the grid only in mode 2.
    ''' </summary>
    Private Property PrintData As DataTable = New DataTable()
    ''' <summary>
    ''' SessionID is read here by Me_Load and RunSP but never assigned in this class; Print
    ''' overwrites the other fields on every run.
    ''' </summary>
    Public Property ParaFR As New JS_ParaFR
#End Region

#Region "Procedure"
    Private Sub Grid()
        dgcGrid.Dock = DockStyle.Fill

        '@1> Layout
        Dim _BandedLayout As New JS_BandedLayout
        With _BandedLayout
            .GridID = MenuAllow.MenuID
            .BandedGrid = dgbGrid
            .Layout()
        End With

        '@2> Set Graph
        With dgbGrid
            ' Auto-population is switched on only when the layout step left no columns, so that
            ' binding PrintData creates them; any columns the layout supplied are kept as they
            ' are.
            .OptionsBehavior.AutoPopulateColumns = CBool(IIf(.Columns.Count <= 0, True, False))
            .OptionsBehavior.ReadOnly = True
        End With

        '@3> Set Band Caption
        Dim _Band1 As New JS_HeaderBand
        ' Groups Debit and Credit under one header and ItemID and Serial under another, at visible
        ' indices 2 and 3, beside the fixed and scroll bands renamed below.
        With _Band1
            .Caption = "Số tiền"
            .VisibleIndex = 2
            .Columns.Add(dgbGrid.Columns("Debit"))
            .Columns.Add(dgbGrid.Columns("Credit"))
        End With

        Dim _Band2 As New JS_HeaderBand
        With _Band2
            .Caption = "Mặt hàng"
            .VisibleIndex = 3
            .Columns.Add(dgbGrid.Columns("ItemID"))
            .Columns.Add(dgbGrid.Columns("Serial"))
        End With

        dgbGrid.BandFixed.Caption = "Đối tượng"
        dgbGrid.BandScroll.Caption = "Chứng từ"
        dgbGrid.Bands.Add(_Band1)
        dgbGrid.Bands.Add(_Band2)

        dgbGrid.BestFitColumns()
    End Sub

    ''' <summary>
    ''' _iReturn 1 opens the report viewer, 2 fills the grid and 3 opens the pivot; any other value
    ''' also goes to the report viewer. If either picker fails DataSave, Print returns without a
    ''' message.
    ''' </summary>
    Private Sub Print(_iReturn As Byte)
        If Not JS_BranchListed.DataSave("") Then Exit Sub
        If Not JS_ObjectList.DataSave("") Then Exit Sub

        '@1> Set Para
        With ParaFR
            .ModuleID = "CD"
            .MenuID = MenuAllow.MenuID
            .ReportID = MenuAllow.MenuID
            .Date1 = JS_PeriodDate1.Date1
            .Date2 = JS_PeriodDate1.Date2
            .BranchID = JS_BranchListed.Text
            .ObjectID = JS_ObjectList.Text
            .CanPrt = MenuAllow.IsPrt
            .iReturn = _iReturn
            .iFilter = 0
            .iReport = 0
            ' Joins the selected text of both pickers with no separator.
            .OptionText = JS_BranchListed.TextSelected + JS_ObjectList.TextSelected
        End With

        '@2> Get Source
        PrintData = New DataTable
        ' PrintData was reset first, so a failed call leaves no stale rows; Print then exits.
        If Not RunSP() Then Exit Sub

        '@3> Show Report
        Select Case _iReturn
            Case 2
                dgcGrid.DataSource = PrintData
                dgbGrid.ExpandAllGroups()
                dgbGrid.BestFitColumns()

                ' When the grid has rows, the filter panel auto-hides to give it room; when it is
                ' empty, the panel stays visible so the filters can be changed.
                tabGrid.SelectedTabPage = pageGrid
                If dgbGrid.RowCount > 0 Then
                    DockPanel1.Visibility = DockVisibility.AutoHide
                Else
                    DockPanel1.Visibility = DockVisibility.Visible
                End If
            Case 3
                Dim _PivotOption As New FR_clsPivot
                With _PivotOption
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Me.Text
                    ' For example, a form named CD_frmDebtLedger gives the pivot file
                    ' CD_rptDebtLedger.
                    .PivotFile = Replace(Me.Name, "_frm", "_rpt")
                    .Date1 = ParaFR.Date1
                    .Date2 = ParaFR.Date2
                    ' RunSP has just passed this same output name to the procedure, so the pivot
                    ' depends on that call having succeeded.
                    .PivotStr = "SELECT * FROM [z" + JS_Common.JS_OutputName + "_CD_tmpDebtLedger2]"
                End With
                JS_Menu.JS_PivotShow(_PivotOption)
            Case Else
                JS_Menu.JS_ReportShow(ParaFR)
        End Select
    End Sub

    Public Function RunSP() As Boolean
        ' Stays False when the call throws, after the error is shown, or when no table is
        ' returned.
        RunSP = False

        Try
            With JS_Common.Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "CD_rptDebtLedger"
                .SqlParaClear()
                .SqlParaAdd("@SessionID", ParaFR.SessionID)
                .SqlParaAdd("@Date1", ParaFR.Date1)
                .SqlParaAdd("@Date2", ParaFR.Date2)
                .SqlParaAdd("@ObjectID", ParaFR.ObjectID)
                ' True only in grid mode.
                .SqlParaAdd("@IsReturn", ParaFR.iReturn = 2)
                .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
                PrintData = .ReturnDataTable()
            End With

            If PrintData IsNot Nothing Then RunSP = True
        Catch ex As Exception
            ' The error is shown under the form's caption and then swallowed, so Print simply
            ' stops.
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

#Region "Form Event"
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        With JS_BranchListed
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "ADB"
            .Listed.FilterID = "ADB"
            ' The branch list excludes locked entries, and the object list below is limited to
            ' unlocked customers.
            .Listed.Except = "(IsLocked=0)"
        End With

        With JS_ObjectList
            .Listed.SessionID = ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "CLO"
            .Listed.FilterID = "CLO"
            .Listed.Except = "((IsLocked=0) AND (IsCustomer=1))"
        End With

        JS_PeriodDate1.DataLoad()

        Grid()

        ' Each button is mapped to one Print mode.
        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot
    End Sub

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
