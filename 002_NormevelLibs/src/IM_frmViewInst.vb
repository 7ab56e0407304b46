' A lookup dialog for picking item rows from a grid. On load, IniGrid applies the saved "IMVB"
' layout and FindBar prepares the search panel. Each search passes the find bar's Where text to
' DataFind, which queries List using StoreID and OwnerID and binds the result to the grid. The
' dialog closes with OK from the print-bar button, the append menu or a double-click, and the
' caller then reads SelectedRows and IsAppend. When IsTempSelect is set, checked rows are first
' written to a temp store keyed by SessionID, and the dialog stays open if that save fails.
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid
Imports DevExpress.XtraBars.Docking

Public Class IM_frmViewInst
    Inherits JS_Form

#Region "Properties"
    Public Property SessionID As String
    ''' <summary>
    ''' Passed to the find bar only when it is neither null nor empty.
    ''' </summary>
    Public Property Except As String
    Public Property StoreID As String
    Public Property OwnerID As String
    ''' <summary>
    ''' An ItemID of three or more characters becomes a prefix filter, for example "ABC" gives
    ''' "ABC%", and also starts a search as soon as the form loads.
    ''' </summary>
    Public Property ItemID As String
    ''' <summary>
    ''' Set to True by the append menu and to False by the main button in multi-select mode;
    ''' single-select leaves it unchanged.
    ''' </summary>
    Public Property IsAppend As Boolean
    Public Property IsMultiSelect As Boolean
    Public Property IsTempSelect As Boolean
    ''' <summary>
    ''' In multi-select mode this is replaced by the grid's checked-row list; in single-select mode
    ''' it is cleared and holds the one focused row.
    ''' </summary>
    Public Property SelectedRows As New List(Of DataRow)
    Private Property List As New IM_clsViewInst
#End Region

#Region "Subs"
    Private Sub IniGrid()
        dgcList.Dock = DockStyle.Fill
        Dim cls As New JS_GridLayout
        With cls
            .GridID = "IMVB"
            .GridView = dgvList
            .GridLayout()
        End With
        With dgvList
            .IsCustomSelection = True
        End With
    End Sub

    Private Sub FindBar()
        With JS_FindBar1
            ' Len of Nothing is 0, so a missing or short ItemID such as "AB" adds no filter and
            ' runs no search.
            If Len(ItemID) >= 3 Then
                Dim nFIndEachDefault As New JS_Find
                With nFIndEachDefault
                    .DataField = "ItemID"
                    .DataFunc = "Like"
                    .DataValue = ItemID & "%"
                End With

                .FindDefaultAdd(nFIndEachDefault)
            End If

            .IsLockNoneFind = True
            If JS_Funs.JS_IsNull(Except, "").Equals("") = False Then
                .Except = Except
            End If

            ' Defaults and Except are assigned before FindLoad, which uses the same "IMVB" ID as
            ' the grid layout.
            .FindLoad("IMVB")
            If Len(ItemID) >= 3 Then
                .Find()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Rebinds the grid on every search and auto-hides the find panel; pressing F7 shows it again.
    ''' </summary>
    Private Sub DataFind(ByVal where As String)
        With List
            .TransID = MenuAllow.MenuID
            .StoreID = StoreID
            .OwnerID = OwnerID
            .ItemFind(where)
        End With

        dgcList.DataSource = List.ItemData
        dgvList.BestFitColumns()

        DockPanel1.Visibility = DockVisibility.AutoHide
    End Sub

    ''' <summary>
    ''' Without IsTempSelect this returns True at once. Otherwise it calls ListDel for the session,
    ''' adds one row for each checked grid row with QtyBal copied as ItemQty, and returns the result
    ''' of ListSave.
    ''' </summary>
    Private Function ItemSaved() As Boolean
        If IsTempSelect = False Then
            Return True
        End If

        Dim cls As New CZ_clsItemTmp
        With cls
            .SessionID = SessionID
            .ListDel()

            ' --> Thêm vào bảng tạm.
            For Each dtrS As DataRow In dgvList.CheckSelection.SelectedRows

                Dim dtr As DataRow
                dtr = .ListAdd
                With dtr
                    .Item("ItemID") = dtrS.Item("ItemID")
                    .Item("SeriID") = dtrS.Item("SeriID")
                    .Item("ItemQty") = dtrS.Item("QtyBal")
                End With
            Next
            ' <--

            Return .ListSave
        End With
    End Function

    Private Function BefSave() As Boolean
        ' Cleared first so that an earlier warning does not stay on screen after a valid choice.
        JS_PrintBar1.Msg = ""
        If IsMultiSelect Then
            If dgvList.CheckSelection.SelectedCount <= 0 Then
                JS_PrintBar1.Msg = "Anh/Chị phải chọn ít nhất 1 dòng."
                Return False
            End If
        Else
            ' A negative handle means no data row is focused.
            If dgvList.FocusedRowHandle < 0 Then
                JS_PrintBar1.Msg = "Anh/Chị chưa chọn dòng nào cả."
                Return False
            End If
        End If

        Return True
    End Function
#End Region

#Region "Events"
    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        IniGrid()
        FindBar()

        If IsMultiSelect = False Then
            Return
        End If

        ' The append menu exists only in multi-select mode, so MenuClick always works on checked
        ' rows.
        JS_PrintBar1.MenuItemAdd("btnPrint", "mnuAppend", "Chèn thêm vào dữ liệu đang có.", "Append", My.Resources.Apply_16x16)
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F7
                DockPanel1.Show()
                JS_FindBar1.Focus()
        End Select
    End Sub

    Private Sub JS_FindBar1_FindClick(ByVal Sender As Object, ByVal e As EventArgs) Handles JS_FindBar1.FindClick
        DataFind(JS_FindBar1.Where)
    End Sub

    Private Sub JS_PrintBar1_ClickGrid(ByVal sender As Object, ByVal e As EventArgs) Handles JS_PrintBar1.ClickGrid
        ' Recalculates through List, then reruns the current search so the grid shows the new
        ' figures.
        List.ItemCalc()
        JS_FindBar1.Find()
    End Sub

    Private Sub JS_PrintBar1_ClickPrint(ByVal sender As Object, ByVal e As EventArgs) Handles JS_PrintBar1.ClickPrint
        If BefSave() = False Then
            Return
        End If

        If IsMultiSelect Then
            ' Assigned before ItemSaved, so a failed save leaves the dialog open with SelectedRows
            ' already replaced.
            SelectedRows = dgvList.CheckSelection.SelectedRows
            If ItemSaved() = False Then
                Return
            End If

            IsAppend = False
        Else
            SelectedRows.Clear()
            SelectedRows.Add(dgvList.GetDataRow(dgvList.FocusedRowHandle))
        End If
        DialogResult = DialogResult.OK
    End Sub

    Private Sub JS_PrintBar1_MenuClick(ByVal sender As Object, ByVal e As EventArgs) Handles JS_PrintBar1.MenuClick
        If BefSave() = False Then
            Return
        End If
        SelectedRows = dgvList.CheckSelection.SelectedRows
        If ItemSaved() = False Then
            Return
        End If

        IsAppend = True
        DialogResult = DialogResult.OK
    End Sub

    Private Sub dgvList_RowCellClick(ByVal sender As Object, _
            ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgvList.RowCellClick
        ' Only a double-click on a data row closes the dialog, and only in single-select mode.
        If e.RowHandle < 0 Then
            Return
        End If
        If e.Clicks <= 1 Then
            Return
        End If
        If IsMultiSelect Then
            Return
        End If

        SelectedRows.Clear()
        SelectedRows.Add(dgvList.GetDataRow(dgvList.FocusedRowHandle))
        DialogResult = DialogResult.OK
    End Sub

    Private Sub dgvList_CustomDrawCell(ByVal sender As Object, ByVal e As RowCellCustomDrawEventArgs) Handles dgvList.CustomDrawCell
        ' Runs on every cell paint, so the checked-row count stays current while rows are checked.
        JS_PrintBar1.Msg = "Số dòng đã chọn: " & dgvList.CheckSelection.SelectedCount.ToString("N0")
    End Sub

#End Region

End Class
