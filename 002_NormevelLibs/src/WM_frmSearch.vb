' Searches warranty records and shows them in a read-only banded grid. On load, Grid applies the
' saved layout for the current menu and groups the columns into bands, and FindBar prepares the
' filter bar for the same menu. Each Find click passes the filter bar's Where text to DataFind,
' which runs the search procedure and rebinds the grid. Double-clicking a receipt, return or
' serial-number cell opens the matching entry screen. Option Compare Text makes the column-name
' Select Case below ignore letter case.
Option Compare Text
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Columns

Public Class WM_frmSearch
    ''' <summary>
    ''' Holds the result of the last search. Each DataFind call replaces it, and it is the grid's
    ''' data source.
    ''' </summary>
    Private Property ListData As DataTable

    ''' <summary>
    ''' The saved layout is applied first, so the columns it creates exist when the bands below look
    ''' them up by field name.
    ''' </summary>
    Private Sub Grid()
        dgcList.Dock = DockStyle.Fill
        With New JS_BandedLayout()
            .GridID = MenuAllow.MenuID
            .BandedGrid = dgbList
            .Layout()
        End With

        Dim bdListInfo As JS_HeaderBand
        Dim bdTestInfo As JS_HeaderBand
        Dim bdWRInfo As JS_HeaderBand
        Dim bdWTInfo As JS_HeaderBand
        Dim bdWTItemInfo As JS_HeaderBand

        bdListInfo = New JS_HeaderBand()
        With bdListInfo
            .Caption = "Thông tin sửa chữa"
            .VisibleIndex = 2
            .Columns.Add(dgbList.Columns("ErrorName"))
            .Columns.Add(dgbList.Columns("ReasonName"))
            .Columns.Add(dgbList.Columns("RepairName"))
            .Columns.Add(dgbList.Columns("RepairedDate"))
            .Columns.Add(dgbList.Columns("RepairedNote"))
            .Columns.Add(dgbList.Columns("RepairerList"))
        End With

        bdTestInfo = New JS_HeaderBand()
        With bdTestInfo
            .Caption = "Thông tin kiểm tra"
            .VisibleIndex = 3
            .Columns.Add(dgbList.Columns("TestName"))
            .Columns.Add(dgbList.Columns("TestedDate"))
            .Columns.Add(dgbList.Columns("TesterID"))
        End With

        bdWRInfo = New JS_HeaderBand()
        With bdWRInfo
            .Caption = "Phiếu nhận bảo hành"
            .VisibleIndex = 4
            .Columns.Add(dgbList.Columns("WRID"))
            .Columns.Add(dgbList.Columns("WRDate"))
            .Columns.Add(dgbList.Columns("KindText"))
            .Columns.Add(dgbList.Columns("ObjectName"))
            .Columns.Add(dgbList.Columns("Contact"))
            .Columns.Add(dgbList.Columns("Mobile"))
            .Columns.Add(dgbList.Columns("Addr"))
            .Columns.Add(dgbList.Columns("RemarkWR"))
        End With

        bdWTInfo = New JS_HeaderBand()
        With bdWTInfo
            .Caption = "Phiếu trả bảo hành"
            .VisibleIndex = 5
            .Columns.Add(dgbList.Columns("ReturnText"))
            .Columns.Add(dgbList.Columns("WTID"))
            .Columns.Add(dgbList.Columns("WTDate"))
        End With

        bdWTItemInfo = New JS_HeaderBand()
        With bdWTItemInfo
            .Caption = "Mặt hàng trả"
            .VisibleIndex = 6
            .Columns.Add(dgbList.Columns("WTItemID"))
            .Columns.Add(dgbList.Columns("WTItemName"))
            .Columns.Add(dgbList.Columns("WTSeriNo"))
        End With

        With dgbList
            ' Columns are built from the bound table only when no columns exist yet. For example,
            ' with zero columns after layout this is True, so the first search result supplies
            ' them.
            .OptionsBehavior.AutoPopulateColumns = IIf(dgbList.Columns.Count <= 0, True, False)
            .OptionsBehavior.ReadOnly = True

            .BandFixed.Caption = "Mặt hàng nhận"
            .BandScroll.Caption = "Mặt hàng nhận"

            .Bands.Add(bdListInfo)
            .Bands.Add(bdTestInfo)
            .Bands.Add(bdWRInfo)
            .Bands.Add(bdWTInfo)
            .Bands.Add(bdWTItemInfo)

            ' Sizes the columns to their headers here, before any data is bound.
            .BestFitColumns()
        End With
        DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
    End Sub
    ''' <summary>
    ''' Loads the filter definitions stored for this menu, so the Where text it produces matches the
    ''' grid's fields.
    ''' </summary>
    Private Sub FindBar()
        With JS_FindBar1
            .IsLockNoneFind = True
            .FindLoad(MenuAllow.MenuID)
        End With
    End Sub
    ''' <summary>
    ''' Sends the menu ID, the login ID and the raw filter text to the stored procedure, then binds
    ''' the returned table and refits the column widths to the new rows.
    ''' </summary>
    Private Sub DataFind(ByVal _Where As String)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spWarranty_Search"
            .SqlParaClear()
            .SqlParaAdd("@MenuID", MenuAllow.MenuID)
            .SqlParaAdd("@UserID", JS_Common.JS_LoginID)
            .SqlParaAdd("@Where", _Where)
            ListData = .ReturnDataTable()
        End With

        dgcList.DataSource = ListData
        dgbList.BestFitColumns()
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Grid()
        FindBar()
    End Sub

    Private Sub JS_FindBar1_FindClick(Sender As Object, e As EventArgs) Handles JS_FindBar1.FindClick
        DataFind(JS_FindBar1.Where)
    End Sub

    ''' <summary>
    ''' Acts only on a double-click over a data row. A single click returns early, and so does a
    ''' negative row handle, which is not a data row. The event args are cast to MouseEventArgs to
    ''' read the click count.
    ''' </summary>
    Private Sub dgbList_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles dgbList.RowCellClick
        If CType(e, MouseEventArgs).Clicks <= 1 Then Return
        If e.RowHandle < 0 Then Return

        Dim _Data As DataRow = dgbList.GetDataRow(e.RowHandle)

        ' A column not listed here does nothing. Each listed case exits when its key field is
        ' empty.
        Select Case e.Column.Name
            Case "WRID"
                If _Data("WRID").Equals("") Then Exit Sub
                JS_Subs.JS_ShowEntry("WR", _Data("WRID"), "")

            Case "WTID"
                ' The return-side fields go through JS_IsNull with "" before the empty check. The
                ' receipt-side fields are compared directly.
                If JS_IsNull(_Data("WTID"), "").Equals("") Then Exit Sub
                JS_Subs.JS_ShowEntry("WT", _Data("WTID"), "")

            Case "WRSeriNo"
                If _Data("WRSeriNo").Equals("") Then Exit Sub
                ' A serial number opens screen IM19 with both the serial number and its serial ID.
                JS_Subs.JS_ShowEntry("IM19", _Data("WRSeriNo"), _Data("WRSeriID"))

            Case "WTSeriNo"
                If JS_IsNull(_Data("WTSeriNo"), "").Equals("") Then Exit Sub
                JS_Subs.JS_ShowEntry("IM19", _Data("WTSeriNo"), _Data("WTSeriID"))

            Case Else
        End Select
    End Sub
End Class
