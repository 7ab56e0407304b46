''' <summary>
''' A dialog that copies the columns of a caller-supplied grid view onto its own grid, binds
''' DataList, and lets the user tick rows with checkbox selection. Both action handlers first scan
''' every row and, if the bound table has an iLocked column, flag the locked rows and stop.
''' Otherwise ClickPrint deletes the ticked rows and ClickGrid deletes the unticked ones. Both then
''' close the form with OK. GridView and DataList must be set before the form loads.
''' </summary>
Public Class JS_GridRowDel
    Public Property GridView
    Public Property DataList
    Private Sub GridCreated()
        dgcList.Dock = DockStyle.Fill
        ' Without a source view the grid is only docked: no columns are copied and DataList is
        ' never bound.
        If GridView Is Nothing Then Return
        With dgvList
            .OptionsNavigation.EnterMoveNextColumn = True
            .OptionsNavigation.UseTabKey = True
            ' Auto-population is off, so the grid shows only the copied columns, not every field
            ' of DataList.
            .OptionsBehavior.AutoPopulateColumns = False
            .OptionsView.ColumnAutoWidth = False
            .OptionsBehavior.Editable = False
            .OptionsView.ShowFooter = True
            .OptionsView.ShowGroupPanel = False
            .OptionsView.ShowAutoFilterRow = True
            .HorzScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Auto
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
            .OptionsSelection.CheckBoxSelectorColumnWidth = 40
        End With

        ' Each copied column keeps its layout and format but is made read-only.
        For Each it As DevExpress.XtraGrid.Columns.GridColumn In GridView.Columns
            Dim dtCol As New DevExpress.XtraGrid.Columns.GridColumn
            With dtCol
                .Name = it.Name
                .Caption = it.Caption
                .FieldName = it.FieldName
                .Width = it.Width
                .UnboundType = it.UnboundType
                .ToolTip = it.ToolTip
                .Visible = it.Visible
                .OptionsColumn.AllowEdit = False
                .Fixed = it.Fixed
                .DisplayFormat.FormatType = it.DisplayFormat.FormatType
                .DisplayFormat.FormatString = it.DisplayFormat.FormatString
            End With
            dgvList.Columns.Add(dtCol)
        Next
        'Datasource
        dgcList.DataSource = DataList
    End Sub

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        GridCreated()
    End Sub

    Private Sub JS_PrintBar1_ClickPrint(sender As Object, e As EventArgs) Handles JS_PrintBar1.ClickPrint
        If dgvList.RowCount <= 0 Then Return
        Dim IsErr As Boolean = False
        Dim ctrl As DataRow = dgvList.GetDataRow(0)
        If ctrl.Table.Columns.Contains("iLocked") Then
            For i As Integer = 0 To dgvList.RowCount - 1
                Dim xt As DataRow = dgvList.GetDataRow(i)
                ' Clearing first drops errors left by an earlier click, so only rows that are
                ' still locked are flagged.
                xt.ClearErrors()
                ' Any row with iLocked above 0 blocks the whole action, whether or not it is
                ' ticked.
                If CDbl(JS_IsNull(xt.Item("iLocked"), 0)) > 0 Then
                    xt.RowError = "Dòng này bị khóa: Cấm xóa"
                    IsErr = True
                End If
            Next
        End If
        ' On error the form stays open with DialogResult unset.
        If IsErr Then Return
        dgvList.DeleteSelectedRows()
        DialogResult = DialogResult.OK
    End Sub

    Private Sub JS_PrintBar1_ClickGrid(sender As Object, e As EventArgs) Handles JS_PrintBar1.ClickGrid
        Dim IsErr As Boolean = False
        With dgvList
            If .RowCount <= 0 Then Return
            Dim ctrl As DataRow = .GetDataRow(0)
            If ctrl.Table.Columns.Contains("iLocked") Then
                For i As Integer = 0 To .RowCount - 1
                    Dim xt As DataRow = .GetDataRow(i)
                    xt.ClearErrors()
                    If CDbl(JS_IsNull(xt.Item("iLocked"), 0)) > 0 Then
                        xt.RowError = "Dòng này bị khóa: Cấm xóa"
                        IsErr = True
                    End If
                Next
            End If
            If IsErr Then Return

' Each deletion shifts the later row indices, so the scan restarts from row 0 until only ticked
' rows remain.
CheckAgain:
            For i As Integer = 0 To .RowCount - 1
                If Not .IsRowSelected(i) Then
                    .DeleteRow(i)
                    GoTo CheckAgain
                End If
            Next
            DialogResult = DialogResult.OK
        End With
    End Sub
End Class
