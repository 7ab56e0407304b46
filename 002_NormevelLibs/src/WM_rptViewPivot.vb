' Lets the user choose a branch, a date period, two grouping levels and a detail level, runs the
' WM_rptViewPivot stored procedure on those choices, and shows the result as a printed report, a
' banded grid or a pivot. Me_Load prepares the branch list, the period, the grid bands and the
' three radio groups. Me_Shown then configures the three option lists from the radio values, and
' each later radio change reconfigures and clears its own list. The print bar's three buttons call
' Print with mode 1, 2 or 3. Print checks the inputs, copies them into ParaFR, calls RunSP to fill
' PrintData, and then routes the result by mode. Option Compare Text makes the Select Case tests
' on the radio codes case-insensitive, but the .Equals calls in Print stay ordinal and
' case-sensitive.
Option Compare Text

Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraEditors.Controls

Public Class WM_rptViewPivot
    ''' <summary>
    ''' Holds the table from the last RunSP call. Only grid mode (2) binds it to dgcGrid.
    ''' </summary>
    Private Property PrintData As DataTable = New DataTable
    ''' <summary>
    ''' Shared parameter object. SessionID is read from it when the branch and option lists are
    ''' configured. Print writes the remaining fields before every run, and RunSP and JS_ReportShow
    ''' read them back.
    ''' </summary>
    Public Property ParaFR As JS_ParaFR = New JS_ParaFR

    Private Sub Grid()
        '-->Grid
        Me.dgcGrid.Dock = DockStyle.Fill
        '-->Layout
        Dim bandError, bandTest, bandReturn, bandOther As JS_HeaderBand
        With New JS_BandedLayout
            .GridID = MenuAllow.MenuID
            .BandedGrid = Me.dgbGrid
            .Layout()
        End With
        '-->Cau hinh
        With Me.dgbGrid
            ' Auto-population is switched on only when the layout step left the grid without
            ' columns. This lets columns be generated from the data source in that case.
            .OptionsBehavior.AutoPopulateColumns = IIf(Me.dgbGrid.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True
        End With
        '-->Thông tin lỗi
        bandError = New JS_HeaderBand
        With bandError
            .Caption = "Thông tin lỗi"
            .VisibleIndex = 2
            ' Columns are looked up by field name, so each name must match a column of the grid.
            .Columns.Add(Me.dgbGrid.Columns("ErrorID"))
            .Columns.Add(Me.dgbGrid.Columns("ErrorName"))
        End With
        '-->Thông tin Test
        bandTest = New JS_HeaderBand
        With bandTest
            .Caption = "Thông tin Test"
            .VisibleIndex = 3
            .Columns.Add(Me.dgbGrid.Columns("TesterID"))
            .Columns.Add(Me.dgbGrid.Columns("TestedDate"))
            .Columns.Add(Me.dgbGrid.Columns("TestName"))
        End With
        '-->Thông tin trả
        bandReturn = New JS_HeaderBand
        With bandReturn
            .Caption = "Thông tin trả"
            .VisibleIndex = 4
            .Columns.Add(Me.dgbGrid.Columns("WStatus"))
            .Columns.Add(Me.dgbGrid.Columns("WStatusName"))
            .Columns.Add(Me.dgbGrid.Columns("WTDate"))
            .Columns.Add(Me.dgbGrid.Columns("WTID"))
        End With
        '-->Thông tin khác
        bandOther = New JS_HeaderBand
        With bandOther
            .Caption = "Thông tin khác"
            .VisibleIndex = 5
            .Columns.Add(Me.dgbGrid.Columns("KindName"))
            .Columns.Add(Me.dgbGrid.Columns("ObjectID"))
            .Columns.Add(Me.dgbGrid.Columns("ObjectName"))
            .Columns.Add(Me.dgbGrid.Columns("CreatorID"))
            .Columns.Add(Me.dgbGrid.Columns("CreatedDate"))
        End With

        '-->Xắp xếp
        Me.dgbGrid.BandFixed.Caption = "Mặt hàng"
        Me.dgbGrid.BandScroll.Caption = "Serial"
        Me.dgbGrid.Bands.Add(bandError)
        Me.dgbGrid.Bands.Add(bandTest)
        Me.dgbGrid.Bands.Add(bandReturn)
        Me.dgbGrid.Bands.Add(bandOther)
        Me.dgbGrid.BestFitColumns()
    End Sub

    Private Sub IniOption()
        ' All three groups share the same codes. Both grouping groups start with a "NO" choice,
        ' and only optDetail offers "CLR" for serial-level detail.
        With Me.optGroup1.Properties.Items
            .Clear()
            .Add(New RadioGroupItem("NO", "Không nhóm cấp 1"))
            .Add(New RadioGroupItem("CLG", "Loại hàng"))
            .Add(New RadioGroupItem("CLC", "Nhóm hàng"))
            .Add(New RadioGroupItem("CLI", "Mặt hàng"))
            .Add(New RadioGroupItem("CLE", "Mã lỗi"))
            .Add(New RadioGroupItem("WWR", "Tình trạng sửa"))
            .Add(New RadioGroupItem("WWT", "Tình trạng test"))
            .Add(New RadioGroupItem("WR", "Loại dịch vụ"))
            .Add(New RadioGroupItem("WT", "Tình trạng trả"))
            .Add(New RadioGroupItem("CLOG", "Nhóm đối tượng"))
            .Add(New RadioGroupItem("CLO", "Đối tượng"))
            .Add(New RadioGroupItem("ADU", "Người sửa"))
        End With

        With Me.optGroup2.Properties.Items
            .Clear()
            .Add(New RadioGroupItem("NO", "Không nhóm cấp 2"))
            .Add(New RadioGroupItem("CLG", "Loại hàng"))
            .Add(New RadioGroupItem("CLC", "Nhóm hàng"))
            .Add(New RadioGroupItem("CLI", "Mặt hàng"))
            .Add(New RadioGroupItem("CLE", "Mã lỗi"))
            .Add(New RadioGroupItem("WWR", "Tình trạng sửa"))
            .Add(New RadioGroupItem("WWT", "Tình trạng test"))
            .Add(New RadioGroupItem("WR", "Loại dịch vụ"))
            .Add(New RadioGroupItem("WT", "Tình trạng trả"))
            .Add(New RadioGroupItem("CLOG", "Nhóm đối tượng"))
            .Add(New RadioGroupItem("CLO", "Đối tượng"))
            .Add(New RadioGroupItem("ADU", "Người sửa"))
        End With

        With Me.optDetail.Properties.Items
            .Clear()
            .Add(New RadioGroupItem("CLG", "Loại hàng"))
            .Add(New RadioGroupItem("CLC", "Nhóm hàng"))
            .Add(New RadioGroupItem("CLI", "Mặt hàng"))
            .Add(New RadioGroupItem("CLE", "Mã lỗi"))
            .Add(New RadioGroupItem("WWR", "Tình trạng sửa"))
            .Add(New RadioGroupItem("WWT", "Tình trạng test"))
            .Add(New RadioGroupItem("WR", "Loại dịch vụ"))
            .Add(New RadioGroupItem("WT", "Tình trạng trả"))
            .Add(New RadioGroupItem("CLOG", "Nhóm đối tượng"))
            .Add(New RadioGroupItem("CLO", "Đối tượng"))
            .Add(New RadioGroupItem("ADU", "Người sửa"))
            .Add(New RadioGroupItem("CLR", "Chi tiết Seri"))
        End With

        ' The change handlers do nothing until IsShowed is true. Me_Shown then configures all
        ' three lists from these defaults.
        Me.optGroup1.EditValue = "WWR"
        Me.optGroup2.EditValue = "WWT"
        Me.optDetail.EditValue = "CLI"
    End Sub

    ''' <summary>
    ''' Maps the level-1 grouping code to list settings: ListID "G1", a FilterID equal to the code,
    ''' an Except filter, and the captions. For example, "CLE" selects the error-code list limited
    ''' to "(IsLocked=0)".
    ''' </summary>
    Private Sub Group1Select()
        With Me.JS_OptionList1
            .Visible = True
            .Listed.SessionID = Me.ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            Select Case Me.optGroup1.EditValue
                Case "CLE"
                    .Listed.ListID = "G1"
                    .Listed.FilterID = "CLE"
                    ' Any code not matched below, including "NO", reaches Case Else, which hides
                    ' the list, so no level-1 value can be picked.
                    .Listed.Except = "(IsLocked=0)"
                    .TextTitle = "Mã lỗi"
                    .TextName = "Chọn mã lỗi:"
                Case "CLG"
                    .Listed.ListID = "G1"
                    .Listed.FilterID = "CLG"
                    .Listed.Except = "(IsLocked=0)"
                    .TextTitle = "Loại hàng"
                    .TextName = "Chọn loại hàng:"
                Case "CLC"
                    .Listed.ListID = "G1"
                    .Listed.FilterID = "CLC"
                    ' Unlike in Group2Select and Group3Select, the CLC case here also limits the
                    ' list to KindID '1HH'.
                    .Listed.Except = "((IsLocked=0) AND (KindID='1HH'))"
                    .TextTitle = "Nhóm hàng"
                    .TextName = "Chọn nhóm hàng:"
                Case "CLI"
                    .Listed.ListID = "G1"
                    .Listed.FilterID = "CLI"
                    ' This filter qualifies its columns with I. and C., unlike the other Except
                    ' strings.
                    .Listed.Except = "((I.IsLocked=0) AND (C.KindID='1HH'))"
                    .TextTitle = "Mặt hàng"
                    .TextName = "Chọn mặt hàng:"
                Case "CLOG"
                    .Listed.ListID = "G1"
                    .Listed.FilterID = "CLOG"
                    .Listed.Except = "(IsLocked=0)"
                    .TextTitle = "Nhóm đối tượng"
                    .TextName = "Chọn nhóm đt:"
                Case "CLO"
                    .Listed.ListID = "G1"
                    .Listed.FilterID = "CLO"
                    .Listed.Except = "(IsLocked=0)"
                    .TextTitle = "Đối tượng"
                    .TextName = "Chọn đối tượng:"
                Case "ADU"
                    .Listed.ListID = "G1"
                    .Listed.FilterID = "ADU"
                    .Listed.Except = "(IsLocked=0)"
                    .TextTitle = "Người sửa"
                    .TextName = "Chọn người sửa:"
                Case "WR"
                    .Listed.ListID = "G1"
                    .Listed.FilterID = "WR"
                    ' The four status and service cases set Except to an empty string rather than
                    ' an IsLocked filter.
                    .Listed.Except = ""
                    .TextTitle = "Loại dịch vụ"
                    .TextName = "Chọn loại dịch vụ"
                Case "WT"
                    .Listed.ListID = "G1"
                    .Listed.FilterID = "WT"
                    .Listed.Except = ""
                    .TextTitle = "Tình trạng trả"
                    .TextName = "Chọn tình trạng"
                Case "WWR"
                    .Listed.ListID = "G1"
                    .Listed.FilterID = "WWR"
                    .Listed.Except = ""
                    .TextTitle = "Tình trạng sửa"
                    .TextName = "Chọn tình trạng:"
                Case "WWT"
                    .Listed.ListID = "G1"
                    .Listed.FilterID = "WWT"
                    .Listed.Except = ""
                    .TextTitle = "Tình trạng test"
                    .TextName = "Chọn tình trạng:"
                Case Else
                    .Visible = False
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Same mapping as Group1Select, driven by optGroup2 and tagged ListID "G2". Choosing "NO"
    ''' hides JS_OptionList2.
    ''' </summary>
    Private Sub Group2Select()
        With Me.JS_OptionList2
            .Visible = True
            .Listed.SessionID = Me.ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            Select Case Me.optGroup2.EditValue
                Case "CLE"
                    .Listed.ListID = "G2"
                    .Listed.FilterID = "CLE"
                    .Listed.Except = "(IsLocked=0)"
                    .TextTitle = "Mã lỗi"
                    .TextName = "Chọn mã lỗi:"
                Case "CLG"
                    .Listed.ListID = "G2"
                    .Listed.FilterID = "CLG"
                    .Listed.Except = "(IsLocked=0)"
                    .TextTitle = "Loại hàng"
                    .TextName = "Chọn loại hàng:"
                Case "CLC"
                    .Listed.ListID = "G2"
                    .Listed.FilterID = "CLC"
                    .Listed.Except = "(IsLocked=0)"
                    .TextTitle = "Nhóm hàng"
                    .TextName = "Chọn nhóm hàng:"
                Case "CLI"
                    .Listed.ListID = "G2"
                    .Listed.FilterID = "CLI"
                    .Listed.Except = "((I.IsLocked=0) AND (C.KindID='1HH'))"
                    .TextTitle = "Mặt hàng"
                    .TextName = "Chọn mặt hàng:"
                Case "CLOG"
                    .Listed.ListID = "G2"
                    .Listed.FilterID = "CLOG"
                    .Listed.Except = "(IsLocked=0)"
                    .TextTitle = "Nhóm đối tượng"
                    .TextName = "Chọn nhóm đt:"
                Case "CLO"
                    .Listed.ListID = "G2"
                    .Listed.FilterID = "CLO"
                    .Listed.Except = "(IsLocked=0)"
                    .TextTitle = "Đối tượng"
                    .TextName = "Chọn đối tượng"
                Case "ADU"
                    .Listed.ListID = "G2"
                    .Listed.FilterID = "ADU"
                    .Listed.Except = "(IsLocked=0)"
                    .TextTitle = "Người sửa"
                    .TextName = "Chọn người sửa:"
                Case "WR"
                    .Listed.ListID = "G2"
                    .Listed.FilterID = "WR"
                    .Listed.Except = ""
                    .TextTitle = "Loại dịch vụ"
                    .TextName = "Chọn loại dịch vụ"
                Case "WT"
                    .Listed.ListID = "G2"
                    .Listed.FilterID = "WT"
                    .Listed.Except = ""
                    .TextTitle = "Tình trạng trả"
                    .TextName = "Chọn tình trạng"
                Case "WWR"
                    .Listed.ListID = "G2"
                    .Listed.FilterID = "WWR"
                    .Listed.Except = ""
                    .TextTitle = "Tình trạng sửa"
                    .TextName = "Chọn tình trạng:"
                Case "WWT"
                    .Listed.ListID = "G2"
                    .Listed.FilterID = "WWT"
                    .Listed.Except = ""
                    .TextTitle = "Tình trạng test"
                    .TextName = "Chọn tình trạng:"
                Case Else
                    .Visible = False
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Same mapping, driven by optDetail and tagged "G3". optDetail has no "NO" item, but "CLR" has
    ''' no case here, so picking serial detail hides JS_OptionList3.
    ''' </summary>
    Private Sub Group3Select()
        With Me.JS_OptionList3
            .Visible = True
            .Listed.SessionID = Me.ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            Select Case Me.optDetail.EditValue
                Case "CLE"
                    .Listed.ListID = "G3"
                    .Listed.FilterID = "CLE"
                    .Listed.Except = "(IsLocked=0)"
                    .TextTitle = "Mã lỗi"
                    .TextName = "Chọn mã lỗi:"
                Case "CLG"
                    .Listed.ListID = "G3"
                    .Listed.FilterID = "CLG"
                    .Listed.Except = "(IsLocked=0)"
                    .TextTitle = "Loại hàng"
                    .TextName = "Chọn loại hàng:"
                Case "CLC"
                    .Listed.ListID = "G3"
                    .Listed.FilterID = "CLC"
                    .Listed.Except = "(IsLocked=0)"
                    .TextTitle = "Nhóm hàng"
                    .TextName = "Chọn nhóm hàng:"
                Case "CLI"
                    .Listed.ListID = "G3"
                    .Listed.FilterID = "CLI"
                    .Listed.Except = "((I.IsLocked=0) AND (C.KindID='1HH'))"
                    .TextTitle = "Mặt hàng"
                    .TextName = "Chọn mặt hàng:"
                Case "CLOG"
                    .Listed.ListID = "G3"
                    .Listed.FilterID = "CLOG"
                    .Listed.Except = "(IsLocked=0)"
                    .TextTitle = "Nhóm đối tượng"
                    .TextName = "Chọn nhóm đt:"
                Case "CLO"
                    .Listed.ListID = "G3"
                    .Listed.FilterID = "CLO"
                    .Listed.Except = "(IsLocked=0)"
                    .TextTitle = "Đối tượng"
                    .TextName = "Chọn đối tượng"
                Case "ADU"
                    .Listed.ListID = "G3"
                    .Listed.FilterID = "ADU"
                    .Listed.Except = "(IsLocked=0)"
                    .TextTitle = "Người sửa"
                    .TextName = "Chọn người sửa:"
                Case "WR"
                    .Listed.ListID = "G3"
                    .Listed.FilterID = "WR"
                    .Listed.Except = ""
                    .TextTitle = "Loại dịch vụ"
                    .TextName = "Chọn loại dịch vụ"
                Case "WT"
                    .Listed.ListID = "G3"
                    .Listed.FilterID = "WT"
                    .Listed.Except = ""
                    .TextTitle = "Tình trạng trả"
                    .TextName = "Chọn tình trạng"
                Case "WWR"
                    .Listed.ListID = "G3"
                    .Listed.FilterID = "WWR"
                    .Listed.Except = ""
                    .TextTitle = "Tình trạng sửa"
                    .TextName = "Chọn tình trạng:"
                Case "WWT"
                    .Listed.ListID = "G3"
                    .Listed.FilterID = "WWT"
                    .Listed.Except = ""
                    .TextTitle = "Tình trạng test"
                    .TextName = "Chọn tình trạng:"
                Case Else
                    .Visible = False
            End Select
        End With
    End Sub

    ''' <summary>
    ''' _iReturn selects the output: 1 shows the report, 2 fills the grid and 3 opens the pivot. Any
    ''' other value also ends in the report branch.
    ''' </summary>
    Private Sub Print(ByVal _iReturn As Byte)
        '-->Kiểm tra
        If Me.JS_BranchListed.DataSave("") = False Then Exit Sub
        If Me.JS_OptionList1.DataSave("") = False Then Exit Sub

        '-->Thông số
        With Me.ParaFR
            .ModuleID = "WM"
            .MenuID = MenuAllow.MenuID
            ' Serial detail selects the second report. With a MenuID of M, "CLR" gives ReportID
            ' "M.2" and every other detail code gives "M.1".
            If Me.optDetail.EditValue.Equals("CLR") Then .ReportID = MenuAllow.MenuID & ".2" Else .ReportID = MenuAllow.MenuID & ".1"
            .Date1 = Me.JS_PeriodDate1.Date1
            .Date2 = Me.JS_PeriodDate1.Date2
            ' Each list's Text becomes a report parameter. ObjectID, CateID and ItemID are later
            ' sent to the procedure as @Group1ID, @Group2ID and @Group3ID.
            .BranchID = Me.JS_BranchListed.Text
            .ObjectID = Me.JS_OptionList1.Text
            .CateID = Me.JS_OptionList2.Text
            .ItemID = Me.JS_OptionList3.Text
            .CanPrt = MenuAllow.IsPrt
            .iReturn = _iReturn
            ' iReport is 1 only when level-1 grouping is "NO", and iFilter is 1 only when level-2
            ' grouping is "NO". Otherwise each is 0.
            .iReport = IIf(Me.optGroup1.EditValue.Equals("NO"), 1, 0)
            .iFilter = IIf(Me.optGroup2.EditValue.Equals("NO"), 1, 0)
            ' The four selection texts are joined with no separator.
            .OptionText = Me.JS_BranchListed.TextSelected & Me.JS_OptionList1.TextSelected & Me.JS_OptionList2.TextSelected & Me.JS_OptionList3.TextSelected
        End With
        ' Resets the table before the call, so a run that throws before ReturnDataTable leaves an
        ' empty table rather than the previous one.
        Me.PrintData = New DataTable
        '-->Xử lý
        If Me.RunSP() = False Then Exit Sub
        '-->In
        Select Case _iReturn
            Case 2
                Me.dgcGrid.DataSource = Me.PrintData
                Me.dgbGrid.ExpandAllGroups()
                Me.dgbGrid.BestFitColumns()
                Me.tabGrid.SelectedTabPage = Me.pageGrid
                ' When the grid has rows, the option panel auto-hides to make room. When it has
                ' none, the panel stays open so the user can change the criteria.
                If Me.dgbGrid.RowCount > 0 Then Me.DockPanel1.Visibility = DockVisibility.AutoHide Else Me.DockPanel1.Visibility = DockVisibility.Visible
            Case 3
                Dim pivot As New FR_clsPivot
                With pivot
                    .MenuID = MenuAllow.MenuID
                    .IsUseFtp = False
                    .PivotTitle = Me.Text
                    ' The pivot file name comes from the form name with "_frm" replaced by "_rpt",
                    ' ignoring case. For example, "WM_frmX" becomes "WM_rptX".
                    .PivotFile = Replace(Me.Name, "_frm", "_rpt",,, CompareMethod.Text)
                    .Date1 = Me.ParaFR.Date1
                    .Date2 = Me.ParaFR.Date2
                    ' Reads from a table whose name is built from JS_OutputName. The same value is
                    ' passed to the procedure as @OutputName.
                    .PivotStr = "SELECT * FROM [z" & JS_Common.JS_OutputName & "_WM_tmpWarranty]"
                End With
                JS_Menu.JS_PivotShow(pivot)
            Case Else
                ' Modes 1 and above 3 hand the filled ParaFR to the report viewer.
                JS_Menu.JS_ReportShow(Me.ParaFR)
        End Select
    End Sub
    ''' <summary>
    ''' Sends the radio codes and the ParaFR values to the stored procedure through the shared
    ''' JS_Common.Js_Svr command object. SqlParaClear comes first, so parameters from an earlier
    ''' call on that shared object are not resent.
    ''' </summary>
    Function RunSP() As Boolean
        Dim _Return As Boolean = False
        Try
            '-->Khai bao tham so
            With JS_Common.Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "WM_rptViewPivot"
                .SqlParaClear()
                .SqlParaAdd("@SessionID", Me.ParaFR.SessionID)
                .SqlParaAdd("@Date1", Me.ParaFR.Date1)
                .SqlParaAdd("@Date2", Me.ParaFR.Date2)
                ' The radio codes are sent as text, e.g. "WWR", "WWT" and "CLI" with the defaults.
                .SqlParaAdd("@Option1ID", Me.optGroup1.EditValue.ToString)
                .SqlParaAdd("@Option2ID", Me.optGroup2.EditValue.ToString)
                .SqlParaAdd("@Option3ID", Me.optDetail.EditValue.ToString)
                .SqlParaAdd("@Group1ID", Me.ParaFR.ObjectID)
                .SqlParaAdd("@Group2ID", Me.ParaFR.CateID)
                .SqlParaAdd("@Group3ID", Me.ParaFR.ItemID)
                ' True only for grid mode (2). The print and pivot runs send False.
                .SqlParaAdd("@IsReturn", CBool(Me.ParaFR.iReturn = 2))
                .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
                Me.PrintData = .ReturnDataTable
            End With
            ' True for any table that comes back, even an empty one. Any exception is caught,
            ' its message is shown, and it yields False, so Print then stops.
            If Not Me.PrintData Is Nothing Then _Return = True
        Catch ex As Exception
            ' The error message is shown with the form's caption as the title.
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return _Return
    End Function

#Region "Form"
    ''' <summary>
    ''' Runs after Load has set the radio defaults, so each option list matches its radio group
    ''' before the user can interact.
    ''' </summary>
    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.Group1Select()
        Me.Group2Select()
        Me.Group3Select()
    End Sub

    ''' <summary>
    ''' The order matters: the branch list and period are prepared first, then the grid, then the
    ''' radio groups. The print-bar handlers are attached last, so no button can reach Print before
    ''' the form is configured.
    ''' </summary>
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        '-->Load
        With Me.JS_BranchListed
            .Listed.SessionID = Me.ParaFR.SessionID
            .Listed.MenuID = MenuAllow.MenuID
            .Listed.ListID = "ADB"
            .Listed.FilterID = "ADB"
            .Listed.Except = "(IsLocked=0)"
        End With
        ' Loads the period control before any report run reads Date1 and Date2 from it.
        Me.JS_PeriodDate1.DataLoad()
        '-->Grid
        Me.Grid()

        '-->Khai báo nhóm
        Me.IniOption()

        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
        AddHandler JS_PrintBar1.ClickPivot, AddressOf ClickPivot
    End Sub

    Private Sub EditValueChanged1(sender As Object, e As EventArgs) Handles optGroup1.EditValueChanged
        If Not Me.IsShowed Then Exit Sub
        Me.Group1Select()
        Me.JS_OptionList1.TextClear()
    End Sub
    Private Sub EditValueChanged2(sender As Object, e As EventArgs) Handles optGroup2.EditValueChanged
        If Not Me.IsShowed Then Exit Sub
        Me.Group2Select()
        Me.JS_OptionList2.TextClear()
    End Sub
    Private Sub EditValueChanged3(sender As Object, e As EventArgs) Handles optDetail.EditValueChanged
        If Not Me.IsShowed Then Exit Sub
        Me.Group3Select()
        Me.JS_OptionList3.TextClear()
    End Sub

    ''' <summary>
    ''' The print button runs mode 1, which opens the report viewer.
    ''' </summary>
    Private Sub ClickPrint(sender As Object, e As EventArgs)
        Me.Print(1)
    End Sub
    Private Sub ClickGrid(sender As Object, e As EventArgs)
        Me.Print(2)
    End Sub
    ''' <summary>
    ''' The pivot button runs mode 3, which opens the pivot over the output table.
    ''' </summary>
    Private Sub ClickPivot(sender As Object, e As EventArgs)
        Me.Print(3)
    End Sub


#End Region

End Class
