''' <summary>
''' A print-item picker dialog: it loads rows through Listed using a filter from the find bar, shows
''' them in a DevExpress grid, and passes the choice back through MenuAllow.ParaFR and DialogResult.
''' Load sets up the grid and the find bar, and each find click reloads the data. The save button,
''' the find bar's select button and a double click all go through Save. Save checks the selection
''' and closes with OK, while Close rolls back row edits and returns Cancel. IsMultiSelect decides
''' whether ticked rows or the focused row are used.
''' </summary>
Public Class AD_frmPrintListed

    Property IsMultiSelect As Boolean = True
    Property Listed As New CZ_clsPrintListed

    Property FindDefault As New JS_Find
    Property GridID As String = "CZL"

    Private Sub Grid()
        Dim oGrid As New JS_GridLayout
        With oGrid
            .GridID = GridID
            .GridView = dgvList
            .GridLayout()
        End With
        ' Checkbox row selection without a header select-all box, so in multi-select mode rows are
        ' chosen by ticking them one by one.
        With dgvList
            .OptionsSelection.MultiSelect = IsMultiSelect
            .OptionsSelection.ShowCheckBoxSelectorInColumnHeader = False
            .OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        End With
    End Sub

    ''' <summary>
    ''' The action bar and the grid share the same ListData table, so IsSelected flags written later
    ''' show through both.
    ''' </summary>
    Private Sub DataFind(_Where As String)
        Listed.ListLoad(_Where)
        JS_ActionBar1.DataSource = Listed.ListData
        dgcList.DataSource = Listed.ListData
        dgvList.BestFitColumns()
    End Sub

    ''' <summary>
    ''' All flags are cleared before the selected rows are set to 1. EntryID and EntryText keep the
    ''' last selected row's values, and EntryID is emptied when more than one row is chosen.
    ''' AcceptChanges commits the flags so that RejectChanges on close cannot undo them.
    ''' </summary>
    Private Sub Selected()
        For Each Value As DataRow In Listed.ListData.Rows
            Value("IsSelected") = 0
        Next
        For i As Integer = 0 To dgvList.GetSelectedRows.Count - 1
            With dgvList.GetDataRow(dgvList.GetSelectedRows(i))
                .Item("IsSelected") = 1
                MenuAllow.ParaFR.EntryID = .Item("PrintID")
                MenuAllow.ParaFR.EntryText = .Item("PrintName")
            End With
        Next
        If dgvList.GetSelectedRows.Count > 1 Then MenuAllow.ParaFR.EntryID = ""
        Listed.ListData.AcceptChanges()
    End Sub

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call Grid()

        With JS_ActionBar1
            .EditEnable = True
            .SaveEnable = True
            .CloseEnable = True
        End With

        ' The find bar defaults are replaced only when FindDefault names a DataField.
        If Not FindDefault.DataField.Equals("") Then
            JS_FindBar1.FindDefaultClear()
            JS_FindBar1.FindDefaultAdd(FindDefault)
        End If

        JS_FindBar1.FindLoad("CZ" & Listed.FilterID)
        JS_FindBar1.Except = Listed.Except
    End Sub

    Private Sub JS_FindBar1_FindClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_FindBar1.FindClick
        DataFind(JS_FindBar1.Where)
    End Sub

    Private Sub JS_ActionBar1_ClickClose(ByVal sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickClose
        Listed.ListData.RejectChanges()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub JS_ActionBar1_ClickSave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSave
        Call Save()
    End Sub

    Private Sub JS_FindBar1_SelectedClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JS_FindBar1.SelectedClick
        Call Save()
    End Sub

    Private Sub Save()
        JS_ActionBar1.SaveEnable = True
        ' With no rows or no ticked row, a message is shown and the dialog stays open.
        ' Single-select mode sends back only the focused row's PrintID.
        If IsMultiSelect = True Then
            If Not Listed.ListData Is Nothing AndAlso Listed.ListData.Rows.Count > 0 Then
                If dgvList.GetSelectedRows.Count <= 0 Then
                    JS_ActionBar1.Msg = "Anh/Chị phải tick chọn mã danh mục để in."
                    Exit Sub
                End If
                Selected()
            Else
                JS_ActionBar1.Msg = "Không có gì để lưu cả."
                Exit Sub
            End If
        Else
            Dim r As DataRow = dgvList.GetDataRow(dgvList.FocusedRowHandle)
            If r Is Nothing Then
                JS_ActionBar1.Msg = "Không có gì để lưu cả."
                Exit Sub
            End If
            MenuAllow.ParaFR.EntryID = r("PrintID")
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub dgvList_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgvList.RowCellClick
        ' A double click selects the clicked row and then saves, the same as ticking it and
        ' pressing save.
        If e.Clicks > 1 Then
            dgvList.SelectRows(e.RowHandle, e.RowHandle)
            Save()
        End If
    End Sub
End Class
