' A user control with three text boxes that act when Enter is pressed. One fetches a WR entry by
' ID and opens it, another opens the WR menu filtered by the typed value, and the third resolves a
' serial number and opens it as IM19. When a serial matches several rows, they fill a grid in a
' popup, and a double-click on a row finishes the same open-and-clear step. Every query
' reconfigures the shared JS_Common.Js_Svr object before running.
Imports System.Linq
Public Class AD_ucDB22
    Sub UC_Load()

    End Sub
    Private Sub Grid()
        dgcSeri.Dock = DockStyle.Fill
        With New JS_GridLayout
            .GridID = "CLIS"
            .GridView = dgvSeri
            .GridLayout()
        End With

        With dgvSeri
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        End With


        ' The popup is anchored to lblSeri and sized to 550 by 290 to hold the grid of serial
        ' matches.
        With flpSeri
            .ParentForm = Me.ParentForm
            .OwnerControl = lblSeri
            .Width = 550
            .Height = 290
        End With
    End Sub
    ''' <summary>
    ''' Returns False on empty text or on several matches, and True on zero or one match. With one
    ''' row, the text and Tag are replaced by the stored SeriNo and SeriID. With three rows, the
    ''' popup opens and False stops the caller.
    ''' </summary>
    Private Function SeriScan() As Boolean
        If txtSeriNo.Text.Equals("") Then Return False
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spItemSeri_Scan"
            ' Js_Svr is shared, so parameters from an earlier query are cleared first.
            .SqlParaClear()
            .SqlParaAdd("@SeriNo", txtSeriNo.Text)
            Dim dt As New DataTable
            dt = .ReturnDataTable
            If dt.Rows.Count = 1 Then
                txtSeriNo.Text = dt.Rows(0)("SeriNo")
                txtSeriNo.Tag = dt.Rows(0)("SeriID")
            ElseIf dt.Rows.Count > 1 Then
                dgcSeri.DataSource = dt
                dgvSeri.BestFitColumns()
                flpSeri.ShowPopup()
                Return False
            End If
        End With
        Return True
    End Function
    Private Sub EntryScan()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spEntry_Get"
            .SqlParaClear()
            .SqlParaAdd("@EntryID", txtWRID.Text)
            .SqlParaAdd("@TransID", "WR")
            Dim dt As New DataTable
            dt = .ReturnDataTable
            If dt.Rows.Count > 0 Then
                txtWRID.Text = dt.Rows(0)("EntryID")
                JS_Subs.JS_ShowEntry("WR", txtWRID.Text, "")
            End If
        End With
        ' Cleared whether or not a row was found, so the box is ready for the next scan.
        txtWRID.Text = ""
    End Sub

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        If (JS_Common.JS_DesignMode = True) Then Exit Sub
        Grid()
    End Sub
    Private Sub txtWRID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtWRID.KeyDown
        If (e.KeyCode <> Keys.Enter) Then Return
        If txtWRID.Text.Equals("") Then Return
        EntryScan()
    End Sub

    Private Sub txtMobile_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMobile.KeyDown
        If (e.KeyCode <> Keys.Enter) Then Return
        If txtMobile.Text.Equals("") Then Return
        Dim menuAllow As New JS_MenuAllow
        With menuAllow
            .MenuID = "WR"
            .ParaFR.EntryID = txtMobile.Text
            .ParaFR.iFilter = 1
            JS_Menu.JS_MenuMdi(menuAllow)
        End With
    End Sub

    Private Sub txtSeriNo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSeriNo.KeyDown
        If (e.KeyCode <> Keys.Enter) Then Return
        If txtSeriNo.Text.Equals("") Then Return
        ' A False result means the popup's double-click handler will open the entry instead.
        If Not SeriScan() Then Return
        JS_Subs.JS_ShowEntry("IM19", txtSeriNo.Text, txtSeriNo.Tag)
        txtSeriNo.Text = ""
        txtSeriNo.Tag = ""
    End Sub

    Private Sub dgvSeri_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgvSeri.RowCellClick
        ' Skips negative row handles and single clicks, so only a double-click on a data row
        ' counts.
        If e.RowHandle < 0 Then Exit Sub
        If e.Clicks < 2 Then Exit Sub
        flpSeri.HidePopup()
        With dgvSeri.GetDataRow(e.RowHandle)
            txtSeriNo.Text = .Item("SeriNo")
            txtSeriNo.Tag = .Item("SeriID")
            txtSeriNo.Focus()
            JS_Subs.JS_ShowEntry("IM19", txtSeriNo.Text, txtSeriNo.Tag)
            txtSeriNo.Text = ""
            txtSeriNo.Tag = ""
        End With
    End Sub
End Class
