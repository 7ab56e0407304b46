' Shows a debtor's items in a grid whose rows can be checked, and passes the checked rows to the
' caller through a temporary item list keyed by SessionID. On load, the grid layout and the find
' bar are set up under the shared "IMVD" key. A find click loads the data for DebtorID. Both
' print-bar actions check the selection, rewrite the temporary list, then close with OK, and
' IsAppend records which action was used.
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports Normevel.Svr
Imports Library.DataStruct

Public Class IM_frmViewDebt
    Public Property SessionID As String
    Public Property DebtorID As String
    Public Property IsAppend As Boolean
    Private Property List As New IM_clsViewDebt

    Private Sub Grid()
        dgcList.Dock = DockStyle.Fill
        Dim _Layout As New JS_GridLayout
        With _Layout
            .GridID = "IMVD"
            .GridView = dgvList
            .GridLayout()
        End With
        With dgvList
            .IsCustomSelection = True
        End With
    End Sub

    Private Sub FindBar()
        With JS_FindBar1
            .IsLockNoneFind = False
            .Except = "(V.QtyBal<>0)"
            .FindLoad("IMVD")
        End With
    End Sub

    Private Sub DataFind(_Where As String)
        ' DebtorID must be set by the caller before the first find, because the list object reads
        ' it on every query.
        List.DebtorID = DebtorID
        List.ItemFind(_Where)
        dgcList.DataSource = List.ItemData
        dgvList.BestFitColumns()
        ' This filter is applied in the grid, so rows with QtyBal of 0 or less stay in the data
        ' source but are hidden.
        dgvList.ActiveFilterCriteria = DevExpress.Data.Filtering.CriteriaOperator.Parse("[QtyBal] > 0")
        DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
    End Sub

    Private Function ItemSaved() As Boolean
        With New CZ_clsItemTmp
            .SessionID = SessionID
            ' Clears earlier rows for this session first, so saving again does not add to the
            ' previous result.
            .ListDel()
            For Each dr As DataRow In dgvList.CheckSelection.SelectedRows
                With .ListAdd
                    !ItemID = dr!ItemID
                    !SeriID = dr!SeriID
                    !ItemQty = dr!QtyBal
                End With
            Next
            ' If ListSave returns False, the callers exit and the form stays open.
            ItemSaved = .ListSave()
        End With
    End Function

    Private Function BefSave() As Boolean
        JS_PrintBar1.Msg = ""
        If dgvList.CheckSelection.SelectedCount <= 0 Then
            JS_PrintBar1.Msg = "Anh/Chị phải chọn ít nhất 1 dòng."
            Return False
        End If
        Return True
    End Function

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call Grid()
        Call FindBar()

        JS_PrintBar1.MenuItemAdd("btnPrint", "mnuAppend", "Chèn thêm vào dữ liệu đang có.", "Append", My.Resources.Resources.Apply_16x16)
    End Sub

    Private Sub Me_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F7
                DockPanel1.Show()
                JS_FindBar1.Focus()
        End Select
    End Sub

    Private Sub dgvList_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles dgvList.CustomDrawCell
        ' The count is refreshed on every cell repaint, which also replaces a BefSave warning on
        ' the next redraw.
        JS_PrintBar1.Msg = "Số dòng đã chọn: " & dgvList.CheckSelection.SelectedCount.ToString("N0")
    End Sub

    Private Sub JS_FindBar1_FindClick(Sender As Object, e As EventArgs) Handles JS_FindBar1.FindClick
        Call DataFind(JS_FindBar1.Where)
    End Sub

    Private Sub JS_PrintBar1_ClickGrid(sender As Object, e As EventArgs) Handles JS_PrintBar1.ClickGrid
        ' Recalculates first, then repeats the last find so the grid shows the new values.
        List.ItemCalc()
        JS_FindBar1.Find()
    End Sub

    Private Sub JS_PrintBar1_ClickPrint(sender As Object, e As EventArgs) Handles JS_PrintBar1.ClickPrint
        If Not BefSave() Then Exit Sub
        If Not ItemSaved() Then Exit Sub 'Save từ master wizard
        IsAppend = False
        DialogResult = DialogResult.OK
    End Sub

    Private Sub JS_PrintBar1_MenuClick(sender As Object, e As EventArgs) Handles JS_PrintBar1.MenuClick
        If Not BefSave() Then Exit Sub
        If Not ItemSaved() Then Exit Sub 'Save từ master wizard
        IsAppend = True
        DialogResult = DialogResult.OK
    End Sub
End Class
