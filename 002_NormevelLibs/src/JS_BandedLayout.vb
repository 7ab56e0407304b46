' Builds a DevExpress banded grid view from shared configuration tables, selecting the rows whose
' GridID matches this instance's GridID. Layout filters the grid-level and column-level rows, has
' CreateCol build one banded column per column row, then has CreatGrid apply grid-wide options
' from the first grid row. CreateCol places each visible column in the fixed or the scrolling band
' and widens that band. It also sets IsMerge when a column allows merging, and CreatGrid reads
' that flag, so columns must be built first. Editors, formats, summaries and group sorting all
' come from fields of the configuration rows.
Option Compare Text
Public Class JS_BandedLayout
    Public Property GridID As String = ""
    Public Property BandedGrid As JS_GridBanded
    Public Property BandDate As JS_HeaderBand
    ''' <summary>
    ''' Set to True by CreateCol for any column row with IsMerge, and read by CreatGrid as the
    ''' grid-wide cell-merge switch; nothing shown sets it back to False.
    ''' </summary>
    Private Property IsMerge As Boolean = False
    Public Sub New()
        BandedGrid = New JS_GridBanded
        BandDate = New JS_HeaderBand
    End Sub
    Public Sub Layout()
        ' Only the column table is tested, yet both JS_cbGridList and JS_cbGridCol are read below.
        If JS_Common.JS_cbGridCol Is Nothing Then
            JS_Funs.JS_GridInfoLoad()
        End If
        ' Matching ignores case under the current culture, so a GridID of "orders" selects rows
        ' stored as "Orders".
        Dim tmp_Row = From row In JS_Common.JS_cbGridList Where row.Field(Of String)("GridID").Equals(GridID, StringComparison.CurrentCultureIgnoreCase) Select row
        Dim tmp_Col = From row In JS_Common.JS_cbGridCol Where row.Field(Of String)("GridID").Equals(GridID, StringComparison.CurrentCultureIgnoreCase) Select row
        Dim tmp_Row0 As New DataTable()
        Dim tmp_Col0 As New DataTable()
        ' Each filtered query is turned into its own DataTable, so the loops below work on copies
        ' rather than on the shared tables.
        tmp_Row0 = tmp_Row.AsDataView().ToTable().Copy()
        tmp_Col0 = tmp_Col.AsDataView().ToTable().Copy()
        Dim d_Row As DataRow
        ' Columns are cleared so that calling Layout again rebuilds the column set instead of
        ' appending to it.
        Me.BandedGrid.Columns.Clear()
        Me.BandedGrid.GridID = GridID
        ' With no matching grid-level row, nothing is built and the grid is left with no columns.
        If tmp_Row0.Rows.Count > 0 Then
            For Each d_Row In tmp_Col0.Rows
                CreateCol(d_Row)
            Next
            ' Only the first matching grid row is used, and it runs after the columns exist
            ' because the count summary looks columns up and AllowCellMerge depends on IsMerge.
            CreatGrid(tmp_Row0.Rows(0))
        End If
    End Sub
    Private Sub CreatGrid(_Row As DataRow)
        With Me.BandedGrid
            .OptionsCustomization.AllowBandMoving = True
            .OptionsCustomization.AllowColumnMoving = True
            .OptionsNavigation.EnterMoveNextColumn = True
            .OptionsNavigation.UseTabKey = True
            .OptionsBehavior.AutoPopulateColumns = False
            ' The IsReadOnly flag is inverted to give Editable; the DataRow values here rely on
            ' implicit conversion to Boolean.
            .OptionsBehavior.Editable = Not _Row("IsReadOnly")
            .OptionsBehavior.ImmediateUpdateRowPosition = True
            .OptionsBehavior.KeepFocusedRowOnUpdate = True
            .OptionsBehavior.AutoSelectAllInEditor = True
            .OptionsView.AllowCellMerge = IsMerge
            .OptionsView.ColumnAutoWidth = False

            .OptionsView.ShowFooter = _Row("IsShowFooter")
            .OptionsView.ShowGroupPanel = _Row("IsGroupPanel")

            .OptionsView.ShowAutoFilterRow = _Row("IsFilterRow")
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.MultiSelectMode = Global.DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect

            .OptionsSelection.CheckBoxSelectorColumnWidth = 40
            .HorzScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Auto

            .IndicatorWidth = 40

            ' The count summary goes both into the group footer and into the footer of one column.
            If _Row("IsCount") Then
                Dim SumCountColumns = New DevExpress.XtraGrid.GridGroupSummaryItem()
                With SumCountColumns
                    .SummaryType = DevExpress.Data.SummaryItemType.Count
                    .DisplayFormat = "Count: {0:N0}"
                    ' When JS_IsNull yields an empty string for ColCount, the first column hosts
                    ' the count, so at least one column must exist.
                    If JS_Funs.JS_IsNull(_Row("ColCount"), "").Equals("") Then
                        .ShowInGroupColumnFooter = Me.BandedGrid.Columns(0)
                        Me.BandedGrid.Columns(0).Summary.Add(DevExpress.Data.SummaryItemType.Count, Me.BandedGrid.Columns(0).FieldName, "Count: {0:N0}")

                    Else
                        ' ColumnByName matches the column Name, which CreateCol takes from
                        ' ColName, not from ColField.
                        .ShowInGroupColumnFooter = Me.BandedGrid.Columns.ColumnByName(_Row("ColCount"))
                        Me.BandedGrid.Columns.ColumnByName(
                           _Row("ColCount")).Summary.Add(DevExpress.Data.SummaryItemType.Count,
                           Me.BandedGrid.Columns.ColumnByName(_Row("ColCount")).FieldName,
                           "Count: {0:N0}")
                    End If
                End With
                Me.BandedGrid.GroupSummary.Add(SumCountColumns)
            End If

        End With
    End Sub
    Private Sub CreateCol(_Row As DataRow)
        ' The normalised format string is reused below for display formats, editor formats and sum
        ' summaries.
        Dim tmp_Format As String = JS_Funs.JS_FormatStr(JS_Funs.JS_IsNull(_Row("ColFormat"), ""))
        Dim tmp_Col As New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGrid.Columns.Add(tmp_Col)
        With tmp_Col
            .Name = _Row("ColName")
            .Caption = _Row("ColCaption")
            .FieldName = _Row("ColField")
            .Width = _Row("ColWidth")

            ' Fixed-width columns get a MaxWidth of 0; all others are capped at 400 pixels.
            .MaxWidth = IIf(_Row("IsFixedWidth"), 0, 400)
            ' ColType is stored as the unbound type and also selects the filter and display format
            ' below.
            .UnboundType = _Row("ColType")
            .ToolTip = JS_Funs.JS_IsNull(_Row("ColTips"), "")
            .Visible = _Row("IsVisible")
            'Fixed 
            .Fixed = IIf(_Row("IsFixed"), DevExpress.XtraGrid.Columns.FixedStyle.Left, DevExpress.XtraGrid.Columns.FixedStyle.None)
            .OptionsColumn.FixedWidth = _Row("IsFixedWidth")
            .OptionsColumn.AllowEdit = _Row("IsAllowEdit")
            .FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Value

            ' Hidden columns get no owner band and add no width. For example, visible fixed
            ' columns of width 80 and 120 add 200 to BandFixed.Width on top of its current width.
            If .Visible Then
                If _Row("IsFixed") Then
                    .OwnerBand = Me.BandedGrid.BandFixed
                    Me.BandedGrid.BandFixed.Width += .Width
                Else
                    .OwnerBand = Me.BandedGrid.BandScroll
                    Me.BandedGrid.BandScroll.Width += .Width
                End If
            End If
            If _Row("IsMerge") Then
                .OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.True
                IsMerge = True
            Else
                .OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False
            End If
            ' ColType 1 or 2 is numeric and 3 is a date, both filtering by equality; 4 filters by
            ' Contains; any other value keeps the defaults.
            Select Case _Row("ColType")
                Case 1, 2
                    .OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Equals
                    .DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    If Not tmp_Format.Equals("") Then
                        .DisplayFormat.FormatString = tmp_Format
                    End If
                Case 3
                    .OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Equals
                    .DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                    If tmp_Format.Equals("") Then
                        ' Dates fall back to day/month/year when no format is configured.
                        .DisplayFormat.FormatString = "{0:dd/MM/yyyy}"
                    Else
                        .DisplayFormat.FormatString = tmp_Format
                    End If
                Case 4
                    .OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            End Select

            ' ReadOnly is checked while columns are being built, before CreatGrid sets Editable.
            ' Editors are attached only when it is False.
            If Not Me.BandedGrid.OptionsBehavior.ReadOnly Then

                ' ColEditor codes 1 to 5 and 7 to 9 each attach a repository item; any other code
                ' leaves the default editor.
                Select Case _Row("ColEditor")
                    Case 1, 2 'calc
                        Dim tmpEdit As New JS_CalcEditX
                        With tmpEdit
                            .EditFormat.FormatString = tmp_Format
                            ' NumMin and NumMax bound the calculator value and are assigned
                            ' without a null check.
                            .MinValue = _Row("NumMin")
                            .MaxValue = _Row("NumMax")
                        End With
                        tmp_Col.ColumnEdit = tmpEdit
                    Case 3 'date
                        Dim pitem As New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
                        With pitem
                            .VistaDisplayMode = DevExpress.Utils.DefaultBoolean.True
                            .VistaEditTime = DevExpress.Utils.DefaultBoolean.True
                            ' The plain date editor always uses the day/month/year format and
                            ' mask, ignoring ColFormat.
                            .EditFormat.FormatString = "dd/MM/yyyy"
                            .EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                            .CalendarDateEditing = False
                            .CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.False
                            .DisplayFormat.FormatString = "dd/MM/yyyy"
                            .DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                            .Mask.EditMask = "dd/MM/yyyy"
                            .Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTimeAdvancingCaret
                            .AllowMouseWheel = True
                            .ValidateOnEnterKey = True
                        End With
                        tmp_Col.ColumnEdit = pitem
                    Case 4 'time
                        Dim pitem As New DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit()
                        With pitem
                            .EditFormat.FormatString = tmp_Format
                            .DisplayFormat.FormatString = tmp_Format
                            .SpinStyle = DevExpress.XtraEditors.Controls.SpinStyles.Vertical
                            .TimeEditStyle = DevExpress.XtraEditors.Repository.TimeEditStyle.TouchUI
                            .Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTimeAdvancingCaret
                        End With
                        tmp_Col.ColumnEdit = pitem
                    Case 5 'check
                        Dim pitem As New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
                        With pitem
                            ' The check editor stores 1 and 0 rather than True and False.
                            .ValueChecked = 1
                            .ValueUnchecked = 0
                            .AllowGrayed = False
                            tmp_Col.ColumnEdit = pitem
                        End With
                    Case 7 'button
                        Dim pItem As New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
                        ' A button column that is not editable keeps its text hidden but has
                        ' AllowEdit forced on, so the cell can still enter edit mode and show its
                        ' button.
                        If tmp_Col.OptionsColumn.AllowEdit Then
                            pItem.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
                        Else
                            pItem.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
                            tmp_Col.OptionsColumn.AllowEdit = True
                        End If
                        tmp_Col.ColumnEdit = pItem
                    Case 8 'progress
                        ' The progress bar takes values from 0 to 100 and shows no percentage or
                        ' title text.
                        Dim pItem As New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
                        With pItem
                            .Minimum = 0
                            .Maximum = 100
                            .PercentView = False
                            .ShowTitle = False
                        End With
                        tmp_Col.ColumnEdit = pItem
                    Case 9
                        ' The date-time editor uses ColFormat for display and editing but a fixed
                        ' day/month/year hour:minute mask.
                        Dim pitem As New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
                        With pitem
                            .VistaDisplayMode = DevExpress.Utils.DefaultBoolean.True
                            .VistaEditTime = DevExpress.Utils.DefaultBoolean.True
                            .EditFormat.FormatString = tmp_Format
                            .EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                            .CalendarDateEditing = False
                            .CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.True
                            .DisplayFormat.FormatString = tmp_Format
                            .DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                            .Mask.EditMask = "dd/MM/yyyy HH:mm tt"
                            .Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTimeAdvancingCaret
                            .AllowMouseWheel = True
                            .ValidateOnEnterKey = True
                        End With
                        tmp_Col.ColumnEdit = pitem
                End Select
            End If
        End With
        ' A sum column gets a group summary shown under this column in group footers, plus a
        ' column footer total, both formatted with tmp_Format.
        If _Row("IsSum") Then
            Dim SumColumns = New DevExpress.XtraGrid.GridGroupSummaryItem()
            With SumColumns
                .FieldName = _Row("ColField")
                .SummaryType = DevExpress.Data.SummaryItemType.Sum
                .DisplayFormat = tmp_Format
                .ShowInGroupColumnFooter = tmp_Col
            End With
            Dim footer As New DevExpress.XtraGrid.GridColumnSummaryItem
            With footer
                .FieldName = _Row("ColField")
                .SummaryType = DevExpress.Data.SummaryItemType.Sum
                .DisplayFormat = tmp_Format
            End With
            Me.BandedGrid.GroupSummary.Add(SumColumns)
            tmp_Col.Summary.Add(footer)
        End If
        If _Row("IsGroup") Then
            ' Adds an ascending sort on this column with 10 passed as the group count, so columns
            ' flagged IsGroup are grouped in the order their rows are processed.
            Me.BandedGrid.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(tmp_Col, DevExpress.Data.ColumnSortOrder.Ascending)}, 10)
        End If

    End Sub


End Class
