' Shows the logged-in user's warranty records, fetched by a stored procedure, in a DevExpress
' grid, with a flyout panel for filtering by serial and double-click navigation to related
' entries. On load the saved grid layout is applied before the data is bound. A filter request
' re-queries the data and then sets a Contains criterion on the Serial column.
Option Compare Text

Partial Public Class AD_ucDB1
    Public Sub UC_Load()
        DataLoad()
    End Sub
    Private Sub Grid()
        Dim obj As JS_GridLayout
        dgcDetail.Dock = DockStyle.Fill
        obj = New JS_GridLayout
        With obj
            .GridID = "ADSR"
            .GridView = dgvDetail
            .GridLayout()
        End With
        obj = Nothing
    End Sub
    Private Sub DataLoad()
        With JS_Common.Js_Svr
            Dim dt As DataTable
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spWarranty_DBA"
            .SqlParaClear()
            .SqlParaAdd("@UserID", JS_Common.JS_LoginID)
            dt = .ReturnDataTable
            dgcDetail.DataSource = dt
            dgvDetail.BestFitColumns()
        End With
    End Sub
    Private Sub FilterLoad()
        DataLoad()
        If txtSeri.Text.Equals("") Then Exit Sub
        ' This is a substring match, so entering 12 keeps a row whose Serial is A123.
        Dim fOp As DevExpress.Data.Filtering.CriteriaOperator = New DevExpress.Data.Filtering.FunctionOperator(DevExpress.Data.Filtering.FunctionOperatorType.Contains,
                New DevExpress.Data.Filtering.OperandProperty("Serial"), txtSeri.Text.ToString)
        dgvDetail.ActiveFilterCriteria = fOp
        txtSeri.Text = ""
        FlyoutPanel1.HidePopup()
    End Sub
    Public Sub ShowOption()
        ' Closing on an outer click is turned off only while the popup is toggled, then turned
        ' back on.
        FlyoutPanel1.Options.CloseOnOuterClick = False
        If FlyoutPanel1.IsPopupOpen Then
            FlyoutPanel1.HidePopup()
        Else
            FlyoutPanel1.ShowPopup()
        End If
        FlyoutPanel1.Options.CloseOnOuterClick = True
    End Sub

#Region "Control Methods"
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Skipped in the designer so no database call runs there.
        If JS_Common.JS_DesignMode Then Exit Sub
        Grid()
        DataLoad()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        FilterLoad()
    End Sub
    Private Sub txtSeri_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSeri.KeyDown
        If e.KeyCode = Keys.Enter Then FilterLoad()
    End Sub
    Private Sub dgvDetail_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgvDetail.RowCellClick
        ' Negative handles are group or other special rows with no DataRow behind them.
        If e.RowHandle < 0 Then Exit Sub
        ' Only a double-click or more gets past this check.
        If e.Clicks <= 1 Then Exit Sub
        Dim dr As DataRow = dgvDetail.GetDataRow(e.RowHandle)
        ' The EntryID column opens a WR entry; any other column opens the IM19 entry for the row's
        ' serial, passing SeriNo and SeriID.
        Select Case e.Column.Name
            Case "EntryID"
                If dr.Item("EntryID").Equals("") Then Exit Sub
                JS_Subs.JS_ShowEntry("WR", dr.Item("EntryID"), "")
            Case Else
                If dr.Item("SeriNo").Equals("") Then Exit Sub
                JS_Subs.JS_ShowEntry("IM19", dr.Item("SeriNo"), dr.Item("SeriID"))
        End Select
    End Sub

#End Region
End Class
