' Lists rows returned by the CD_spDebtBal_Get stored procedure for the given branch and object in
' a grid with check-box selection, and saves the ticked rows into a session-keyed temporary list.
' On load it applies the grid layout keyed "CDB", then fetches the data; the grid button fetches
' it again. Print checks the selection, then saves it, and sets DialogResult to OK only when both
' steps succeed. BranchID, ObjectID and SessionID should be set before the form loads, since the
' load and save steps read them.
Imports DevExpress.XtraEditors.ButtonsPanelControl

Public Class CD_frmDebtBal
    Public Property SessionID As String
    ''' <summary>
    ''' Declares an empty class body with no members of its own.
    ''' </summary>
    Public Property BranchID As String
    Public Property ObjectID As String
    Private Property ListData As DataTable
    Private Sub Grid()
        dgcList.Dock = DockStyle.Fill
        Dim ls As New JS_GridLayout
        With ls
            .GridID = "CDB"
            .GridView = dgvList
            .GridLayout()
        End With
        dgvList.IsCustomSelection = True
    End Sub
    Private Sub DataLoad()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CD_spDebtBal_Get"
            .SqlParaClear()
            ' The current menu ID is sent as @TransID beside the branch and object filters.
            .SqlParaAdd("@TransID", MenuAllow.MenuID)
            .SqlParaAdd("@BranchID", BranchID)
            .SqlParaAdd("@ObjectID", ObjectID)
            ListData = .ReturnDataTable
        End With
        dgcList.DataSource = ListData
        dgvList.BestFitColumns()
    End Sub

    Private Function BefSave() As Boolean
        ' The message is cleared first so that a passing check leaves no stale warning.
        JS_PrintBar1.Msg = ""

        If dgvList.CheckSelection.SelectedCount <= 0 Then
            JS_PrintBar1.Msg = "Anh/Chị phải chọn ít nhất 1 dòng."
            Return False
        End If


        Return True
    End Function
    Private Function DataSelected() As Boolean
        Dim itm As New CZ_clsItemTmp
        With itm
            .SessionID = SessionID
            ' This session's list is cleared first so that only the current selection is saved.
            .ListDel()

            For Each dr As DataRow In dgvList.CheckSelection.SelectedRows
                Dim nr As DataRow = .ListAdd
                With nr
                    .Item("ItemID") = dr("ItemID")

                    .Item("WRowID") = dr("WRowID")
                End With
            Next
            Return .ListSave
        End With
    End Function
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        Grid()
        DataLoad()
    End Sub

    Private Sub JS_PrintBar1_ClickGrid(sender As Object, e As EventArgs) Handles JS_PrintBar1.ClickGrid
        DataLoad()
    End Sub

    Private Sub JS_PrintBar1_ClickPrint(sender As Object, e As EventArgs) Handles JS_PrintBar1.ClickPrint
        If Not BefSave() Then Exit Sub
        If Not DataSelected() Then Exit Sub

        DialogResult = DialogResult.OK
    End Sub
End Class
