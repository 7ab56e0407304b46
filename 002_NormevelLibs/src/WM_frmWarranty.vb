' Lets the user pick warranty rows from a grid and stage them for the calling form. On load, the
' incoming menu ID is kept as List.TransID, and the grid layout and find bar are then built under
' the "WMR" ID. A search loads List and binds it to the grid. Confirming stores the checked rows
' in the session's temporary item table, sets IsAppend and closes the dialog with OK.
Option Compare Text
Imports DevExpress.XtraGrid.Views.Base

Public Class WM_frmWarranty
    Public Property SessionID As String
    Public Property StoreID As String
    Public Property OwnerID As String
    Public Property SKindID1 As String
    Public Property SKindID2 As String
    Public Property IsAppend As Boolean
    Private Property List As New WM_clsWarranty

#Region "Function"
    ''' <summary>
    ''' Layout and custom selection are keyed on MenuAllow.MenuID, which Me_Load has already
    ''' switched to "WMR". The find panel starts auto-hidden, and F7 reopens it.
    ''' </summary>
    Private Sub Grid()
        dgcList.Dock = DockStyle.Fill
        Dim lay As New JS_GridLayout
        With lay
            .GridID = MenuAllow.MenuID
            .GridView = dgvList
            .GridLayout()
        End With
        With dgvList
            .IsCustomSelection = True
        End With
        DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
    End Sub
    ''' <summary>
    ''' The Except condition depends on List.TransID and the SKind IDs, so it must be set before
    ''' FindLoad and Find run. For example, SKindID2 "7TH" with SKindID1 "6KT" also excludes TestID
    ''' 'RTS2'. For TransID "WS", no Except is set.
    ''' </summary>
    Private Sub FindBar()
        With JS_FindBar1
            Select Case List.TransID
                Case "WS"
                Case Else
                    'Chỉ lấy dữ liệu bảo hành kỹ thuật.
                    If {"6KT"}.Contains(SKindID2) Then
                        .Except = "(W.RepairID IN ('1PRT','2RPR1','3RPR2','4RPR3'))"
                    End If
                    'Chỉ lấy dữ liệu trả kỹ thuật.
                    If {"7TH"}.Contains(SKindID2) Then
                        'Trả khách trước đây.
                        If {"6KT"}.Contains(SKindID1) Then
                            .Except = "(W.TestID<>'RTS2') AND (W.RepairID IN ('1PRT','2RPR1','3RPR2','4RPR3'))"
                        Else
                            .Except = "(W.RepairID IN ('1PRT','2RPR1','3RPR2','4RPR3'))"
                        End If
                    End If
            End Select
            .FindLoad(MenuAllow.MenuID)
            .Find()
        End With
    End Sub
    ''' <summary>
    ''' Store and owner are copied onto List before ListLoad so the query uses this form's scope.
    ''' </summary>
    Private Sub DataFind(_Where As String)
        With List
            .StoreID = Me.StoreID
            .OwnerID = Me.OwnerID
            .ListLoad(_Where)
        End With
        dgcList.DataSource = List.ListBind
        dgvList.BestFitColumns()
        Select Case List.TransID
            Case "WS"
                'Chỉ tiếp nhận sửa chữa.
                dgvList.ActiveFilterCriteria = DevExpress.Data.Filtering.CriteriaOperator.Parse("(RepairID='3RPR2')")
        End Select
    End Sub
    ''' <summary>
    ''' Clears this session's temporary rows and then adds one per checked grid row. The result is
    ''' whatever ListSave returns.
    ''' </summary>
    Private Function ItemSaved() As Boolean
        Dim Tmp As New CZ_clsItemTmp
        With Tmp
            .SessionID = SessionID
            .ListDel()
            For Each r As DataRow In dgvList.CheckSelection.SelectedRows
                With .ListAdd
                    .Item("ItemID") = r("ItemID")
                    .Item("SeriID") = r("SeriID")
                    .Item("ItemQty") = r("ItemQty")
                    .Item("WRowID") = r("WRowID")
                End With
            Next
            Return .ListSave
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
#End Region

#Region "Event"
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' This must run before MenuID is overwritten, or TransID would always be "WMR".
        List.TransID = MenuAllow.MenuID
        MenuAllow.MenuID = "WMR"
        Grid()
        FindBar()
        JS_PrintBar1.MenuItemAdd("btnPrint", "mnuAppend", "Chèn thêm vào dữ liệu đang có.", "Append", My.Resources.Apply_16x16)
    End Sub
    Private Sub Me_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F7
                DockPanel1.Show()
                JS_FindBar1.Focus()
        End Select
    End Sub
    Private Sub JS_FindBar1_FindClick(Sender As Object, e As EventArgs) Handles JS_FindBar1.FindClick
        DataFind(JS_FindBar1.Where)
    End Sub
    Private Sub JS_PrintBar1_ClickPrint(sender As Object, e As EventArgs) Handles JS_PrintBar1.ClickPrint
        If BefSave() = False Then Exit Sub
        If ItemSaved() = False Then Exit Sub
        ' Both confirm paths validate and save the same way. Only IsAppend differs: the print
        ' button sets False, and the "mnuAppend" menu item sets True.
        IsAppend = False
        DialogResult = DialogResult.OK
    End Sub
    Private Sub JS_PrintBar1_MenuClick(sender As Object, e As EventArgs) Handles JS_PrintBar1.MenuClick
        If BefSave() = False Then Exit Sub
        If ItemSaved() = False Then Exit Sub
        IsAppend = True
        DialogResult = DialogResult.OK
    End Sub
    Private Sub dgvList_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles dgvList.CustomDrawCell
        ' Updated on every cell draw, so the count follows the checkboxes.
        JS_PrintBar1.Msg = "Số dòng đã chọn: " & dgvList.CheckSelection.SelectedCount.ToString("N0")
    End Sub
    Private Sub JS_PrintBar1_ClickPivot(sender As Object, e As EventArgs) Handles JS_PrintBar1.ClickPivot
        ' Recalculates, then searches again to show the updated figures.
        List.ListCalc()
        JS_FindBar1.Find()
    End Sub
#End Region

End Class
