' Builds the columns and behaviour of a JS_GridView from two metadata tables, JS_cbGridList (one
' settings row per grid) and JS_cbGridCol (one row per column), both filtered by GridID.
' GridLayout picks out the matching rows, runs CreateCol once for each column row and then
' CreatGrid with the first settings row. CreateCol sets the IsMerge flag that CreatGrid later
' reads, so columns must be built before the grid options. Editor buttons created here send their
' clicks and shortcut keys on to GridView.ButtonClick. Option Compare Text makes "=" string
' comparisons in this file ignore case, but it does not affect String.Equals calls.
Option Compare Text
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Data
Imports System.Windows.Forms


Public Class JS_GridLayout

    ''' <summary>
    ''' Key matched case-insensitively against the GridID column of both metadata tables, and copied
    ''' onto the view in GridLayout.
    ''' </summary>
    Public Property GridID() As String
    Sub New()
        IsMerge = False
        GridID = ""
        IsMerge = False
    End Sub
    ''' <summary>
    ''' Must be set before GridLayout runs, because its Columns collection is cleared at once.
    ''' </summary>
    Public Property GridView As JS_GridView
    ''' <summary>
    ''' Becomes True once any column row has IsMerge set, and CreatGrid copies it into
    ''' AllowCellMerge.
    ''' </summary>
    Private Property IsMerge() As Boolean
    Public Sub GridLayout()

        ' The loader runs only when the column table is Nothing, so JS_cbGridList is expected to
        ' be filled by then as well.
        If JS_cbGridCol Is Nothing Then JS_GridInfoLoad()

        ' Each row needs a non-null GridID, because Equals is called on the field value itself.
        Dim rows As EnumerableRowCollection(Of DataRow) = From row In JS_cbGridList
                                                          Where row.Field(Of String)("GridID").Equals(GridID, StringComparison.CurrentCultureIgnoreCase)
                                                          Select row

        Dim rowsCol As EnumerableRowCollection(Of DataRow) = From row In JS_cbGridCol
                                                             Where row.Field(Of String)("GridID").Equals(GridID, StringComparison.CurrentCultureIgnoreCase)
                                                             Select row

        Dim dtGridList As New DataTable
        Dim dtGridCol As New DataTable
        ' ToTable copies only the matching rows, so the shared metadata tables are not changed by
        ' what follows.
        dtGridList = rows.AsDataView.ToTable.Copy
        dtGridCol = rowsCol.AsDataView.ToTable.Copy
        ' Clearing the columns first keeps a second call from adding the same columns again.
        GridView.Columns.Clear()
        GridView.GridID = GridID
        ' With no settings row for this GridID, the view is left with no columns and no options
        ' applied, even if column rows exist.
        If dtGridList.Rows.Count > 0 Then
            For Each row As DataRow In dtGridCol.Rows
                CreateCol(row)
            Next

            ' Only the first settings row is used when several share the GridID.
            CreatGrid(dtGridList.Rows(0))
        End If


    End Sub

    Private Sub CreatGrid(_Row As DataRow)

        With GridView
            .OptionsNavigation.EnterMoveNextColumn = True
            .OptionsNavigation.UseTabKey = True
            ' Keeps the view from generating columns from its data source, so only columns from
            ' the metadata are shown.
            .OptionsBehavior.AutoPopulateColumns = False
            ' The flag columns are converted to Boolean implicitly, so a DBNull in IsReadOnly,
            ' IsShowFooter, IsGroupPanel or IsFilterRow raises an error here.
            .OptionsBehavior.Editable = Not _Row("IsReadOnly")
            .OptionsBehavior.ImmediateUpdateRowPosition = True
            .OptionsBehavior.KeepFocusedRowOnUpdate = True
            .OptionsBehavior.AutoSelectAllInEditor = True
            ' Correct only because GridLayout has already run CreateCol for every column row.
            .OptionsView.AllowCellMerge = IsMerge
            .OptionsView.ColumnAutoWidth = False
            .OptionsView.ShowFooter = _Row("IsShowFooter")
            .OptionsView.ShowGroupPanel = _Row("IsGroupPanel")
            .OptionsView.ShowAutoFilterRow = _Row("IsFilterRow")
            ' Cell-level multi-selection lets the user select blocks of cells rather than whole
            ' rows.
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.MultiSelectMode = GridMultiSelectMode.CellSelect

            .OptionsSelection.CheckBoxSelectorColumnWidth = 40
            .HorzScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Auto

            If .IsRowHeader Then
                .IndicatorWidth = 40
            End If
            'Cot Group


            If Not _Row("IsCount") Then Exit Sub
            ' The count summary is skipped when ColCount names no column already built. An empty
            ' ColCount uses the first column.
            If JS_IsNull(_Row("ColCount"), "").Equals("") Then
                ' For example, with an empty ColCount and three columns, the count goes on the
                ' first column; with no columns at all, nothing is added.
                If GridView.Columns.Count = 0 Then Exit Sub
            ElseIf (GridView.Columns.ColumnByName(_Row("ColCount"))) Is Nothing Then
                Exit Sub
            End If

            ' The same count is shown two ways: in the group footer through this item, and in the
            ' view footer through the column summary added below.
            Dim smGroupCount As New GridGroupSummaryItem

            With smGroupCount
                .SummaryType = SummaryItemType.Count
                .DisplayFormat = "Count: {0:N0}"
                If JS_IsNull(_Row("ColCount"), "").Equals("") Then
                    .ShowInGroupColumnFooter = GridView.Columns(0)

                    ' With the "N0" format a count of 1234 shows as "Count: 1,234" under a culture
                    ' that uses commas.
                    GridView.Columns(0).Summary.Add(SummaryItemType.Count, GridView.Columns(0).FieldName, "Count: {0:N0}")
                Else
                    .ShowInGroupColumnFooter = GridView.Columns.ColumnByName(_Row("ColCount"))

                    GridView.Columns.ColumnByName(_Row("ColCount")).Summary.Add(SummaryItemType.Count, GridView.Columns.ColumnByName(_Row("ColCount")).FieldName, "Count: {0:N0}")
                End If

            End With

            GridView.GroupSummary.Add(smGroupCount)


        End With

    End Sub
    Private Sub CreateCol(_Row As DataRow)
        ' Worked out once and shared by the display format, several editors and the sum summaries;
        ' an empty result means no format was given.
        Dim sDisplayFormat As String = JS_FormatStr(JS_IsNull(_Row("ColFormat"), ""))

        Dim colInfo As New GridColumn
        With colInfo
            .Name = _Row("ColName")
            .Caption = _Row("ColCaption")
            .FieldName = _Row("ColField")
            .Width = _Row("ColWidth")

            ' Fixed-width columns get a MaxWidth of 0, which DevExpress treats as no limit; the
            ' others can be widened to at most 400.
            .MaxWidth = IIf(_Row("IsFixedWidth"), 0, 400)
            .UnboundType = _Row("ColType") 'Str / Int / Date / .....
            .ToolTip = JS_IsNull(_Row("ColTips"), "")
            .Visible = _Row("IsVisible")
            .Fixed = IIf(_Row("IsFixed"), FixedStyle.Left, FixedStyle.None)
            .OptionsColumn.FixedWidth = _Row("IsFixedWidth")
            .OptionsColumn.AllowEdit = _Row("IsAllowEdit")
            .FilterMode = ColumnFilterMode.Value
            If _Row("IsMerge") Then
                .OptionsColumn.AllowMerge = DefaultBoolean.True
                IsMerge = True
            Else

                .OptionsColumn.AllowMerge = DefaultBoolean.False
            End If
            ' ColType only controls filtering and display: 1 and 2 match exact numbers, 3 matches
            ' exact dates and defaults to dd/MM/yyyy, 4 matches text containing the typed value,
            ' and other codes keep the defaults.
            Select Case _Row("ColType")
                Case 1, 2  'Number
                    .OptionsFilter.AutoFilterCondition = AutoFilterCondition.Equals
                    .DisplayFormat.FormatType = FormatType.Numeric
                    If Not sDisplayFormat.Equals("") Then
                        .DisplayFormat.FormatString = sDisplayFormat
                    End If
                Case 3  'Date
                    .OptionsFilter.AutoFilterCondition = AutoFilterCondition.Equals
                    .DisplayFormat.FormatType = FormatType.DateTime
                    If sDisplayFormat.Equals("") Then
                        .DisplayFormat.FormatString = "{0:dd/MM/yyyy}"
                    Else
                        .DisplayFormat.FormatString = sDisplayFormat
                    End If
                Case 4  'String
                    .OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
            End Select

            If Not GridView.OptionsBehavior.ReadOnly Then
                ' ColEditor is a separate code from ColType, so a column can, for example, display
                ' as a date (ColType 3) yet edit through the date-time editor (ColEditor 9).
                Select Case _Row("ColEditor")

                    Case 1, 2  'Number
                        Dim txtCalcEditX As New JS_CalcEditX
                        With txtCalcEditX
                            ' Only the edit format comes from ColFormat; the range comes from
                            ' NumMin and NumMax, which must not be DBNull.
                            .EditFormat.FormatString = sDisplayFormat
                            .MinValue = _Row("NumMin")
                            .MaxValue = _Row("NumMax")
                        End With
                        .ColumnEdit = txtCalcEditX
                    Case 3  'Date
                        ' Ignores ColFormat: editing, display and mask are always dd/MM/yyyy, with
                        ' calendar time editing turned off.
                        Dim repDateEdit As New RepositoryItemDateEdit
                        With repDateEdit
                            .VistaDisplayMode = DefaultBoolean.True
                            .VistaEditTime = DefaultBoolean.True
                            .EditFormat.FormatString = "dd/MM/yyyy"
                            .EditFormat.FormatType = FormatType.DateTime
                            .CalendarDateEditing = False
                            .CalendarTimeEditing = DefaultBoolean.False
                            .DisplayFormat.FormatString = "dd/MM/yyyy"
                            .DisplayFormat.FormatType = FormatType.DateTime
                            .Mask.EditMask = "dd/MM/yyyy"
                            .Mask.MaskType = MaskType.DateTime
                            .AllowMouseWheel = True
                            .ValidateOnEnterKey = True
                        End With
                        .ColumnEdit = repDateEdit

                    Case 4  'Time
                        Dim repTimeEdit As New RepositoryItemTimeEdit
                        With repTimeEdit
                            .EditFormat.FormatString = sDisplayFormat
                            .DisplayFormat.FormatString = sDisplayFormat
                            .SpinStyle = SpinStyles.Vertical
                            .TimeEditStyle = TimeEditStyle.TouchUI
                            .Mask.MaskType = MaskType.DateTimeAdvancingCaret
                        End With
                        .ColumnEdit = repTimeEdit
                    Case 5  'Check
                        Dim repChkEdit As New RepositoryItemCheckEdit
                        With repChkEdit
                            ' Stores 1 and 0 rather than True and False, so the bound field is
                            ' expected to be numeric.
                            .ValueChecked = 1
                            .ValueUnchecked = 0
                            .AllowGrayed = False
                        End With
                        .ColumnEdit = repChkEdit
                    Case 6  'ComboBox
                        ' The column name is recorded on the view, and the editor is named "cb"
                        ' plus the column name, for example "cbUnit" for a column named Unit.
                        GridView.ColumnCheck.Add(_Row("ColName"))
                        Dim repCbX As New JS_ComboX
                        repCbX.Name = "cb" & _Row("ColName")

                        .ColumnEdit = repCbX

                    Case 7  'ButtonEdit

                        Dim buttonText As New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
                        ' A column that may not be edited still gets AllowEdit set to True, with
                        ' its text box disabled, so its buttons can still be clicked while its
                        ' text cannot be typed.
                        If .OptionsColumn.AllowEdit Then
                            buttonText.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
                        Else
                            buttonText.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
                            .OptionsColumn.AllowEdit = True
                        End If
                        ' String.Equals is case-sensitive here, since Option Compare Text does not
                        ' apply to it.
                        If .Name.Equals("RefID") Then
                            Dim btnThemmoi = New DevExpress.XtraEditors.Controls.EditorButton()
                            With buttonText
                                ' A new RepositoryItemButtonEdit already has one default button,
                                ' so after this Add there are two: index 0 becomes Plus and the
                                ' added one, index 1, becomes Search.
                                .Buttons.Add(btnThemmoi)
                                .Buttons(0).Tag = "Plus"
                                .Buttons(0).ToolTip = "Thêm mới chứng từ công nợ"
                                .Buttons(0).Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Plus
                                .Buttons(1).Tag = "Search"
                                .Buttons(1).ToolTip = "Chọn chứng từ công nợ"
                                .Buttons(1).Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Search

                            End With


                        End If
                        .ColumnEdit = buttonText
                        ' Both handlers lead to GridView.ButtonClick, so mouse clicks and keyboard
                        ' shortcuts reach the same code.
                        AddHandler buttonText.ButtonClick, AddressOf btnEdit_ButtonClick
                        AddHandler buttonText.KeyDown, AddressOf btnEdit_KeyDown
                    Case 8  'Progressbar

                        ' Fixed 0 to 100 range, so a cell value of 50 draws a half-filled bar with
                        ' no text.
                        Dim repProBar As New RepositoryItemProgressBar
                        With repProBar
                            .Minimum = 0
                            .Maximum = 100
                            .PercentView = False
                            .ShowTitle = False

                        End With
                        .ColumnEdit = repProBar
                    Case 9  'DateTime
                        Dim repDateTimeEdit As New RepositoryItemDateEdit
                        With repDateTimeEdit
                            .VistaDisplayMode = DefaultBoolean.True
                            .VistaEditTime = DefaultBoolean.True
                            .VistaTimeProperties.TimeEditStyle = TimeEditStyle.TouchUI
                            .EditFormat.FormatString = sDisplayFormat
                            .EditFormat.FormatType = FormatType.DateTime
                            .DisplayFormat.FormatString = sDisplayFormat
                            .DisplayFormat.FormatType = FormatType.DateTime
                            ' The mask is fixed, while the edit and display formats come from
                            ' ColFormat.
                            .Mask.EditMask = "dd/MM/yyyy HH:mm tt"
                            .Mask.MaskType = MaskType.DateTimeAdvancingCaret
                            .AllowMouseWheel = True
                            .ValidateOnEnterKey = True
                        End With
                        .ColumnEdit = repDateTimeEdit


                End Select
            End If

        End With
        GridView.Columns.Add(colInfo)


        ' A sum is shown both in the group footer under this column and in the view footer.
        If _Row("IsSum") Then
            Dim smGroupDie As New GridGroupSummaryItem
            With smGroupDie
                .FieldName = _Row("ColField")
                .SummaryType = SummaryItemType.Sum
                .DisplayFormat = sDisplayFormat
                .ShowInGroupColumnFooter = colInfo
            End With

            Dim smDie As New GridColumnSummaryItem
            With smDie
                .FieldName = _Row("ColField")
                .SummaryType = SummaryItemType.Sum
                .DisplayFormat = sDisplayFormat
            End With

            GridView.GroupSummary.Add(smGroupDie)
            colInfo.Summary.Add(smDie)
        End If

        If _Row("IsGroup") Then
            ' Grouping columns are added to the sort list in ascending order, one entry per call,
            ' in the order the column rows arrive.
            GridView.SortInfo.AddRange(New GridColumnSortInfo() {(New GridColumnSortInfo(colInfo, ColumnSortOrder.Ascending))}, 10)

        End If
    End Sub

    Private Sub btnEdit_ButtonClick(sender As Object, e As ButtonPressedEventArgs)
        GridView.ButtonClick(sender, e)
    End Sub
    ''' <summary>
    ''' Turns Space, F2, F3 and F4 into button presses, so ButtonEdit cells can be used without the
    ''' mouse.
    ''' </summary>
    Private Sub btnEdit_KeyDown(sender As Object, e As KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.Space, Keys.F2, Keys.F3, Keys.F4
                Dim btn As ButtonEdit = TryCast(sender, ButtonEdit)
                If btn Is Nothing Then Return

                ' Space is left for typing when the text box can be edited.
                If e.KeyCode = Keys.Space AndAlso btn.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard Then Return
                ' With one button, any of the keys presses it. With two buttons (Plus, Search on
                ' RefID), F2 presses index 0 and F3 or F4 press index 1.
                Select Case btn.Properties.Buttons.Count
                    Case 1
                        Dim bp = New DevExpress.XtraEditors.Controls.ButtonPressedEventArgs(btn.Properties.Buttons(0))
                        bp = New DevExpress.XtraEditors.Controls.ButtonPressedEventArgs(btn.Properties.Buttons(0))
                        GridView.ButtonClick(sender, bp)

                    Case 2
                        Dim bp1 As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs
                        If e.KeyCode = Keys.F2 Then
                            bp1 = New DevExpress.XtraEditors.Controls.ButtonPressedEventArgs(btn.Properties.Buttons(0))
                        ElseIf e.KeyCode = Keys.Space Then
                            ' Space presses the second button only when the text box is disabled;
                            ' for any other style, Exit Select leaves without raising anything.
                            If sender.Properties.TextEditStyle <> DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor Then
                                Exit Select
                            End If
                            bp1 = New DevExpress.XtraEditors.Controls.ButtonPressedEventArgs(btn.Properties.Buttons(1))
                        Else
                            bp1 = New DevExpress.XtraEditors.Controls.ButtonPressedEventArgs(btn.Properties.Buttons(1))
                        End If
                        GridView.ButtonClick(sender, bp1)
                End Select
        End Select

    End Sub
End Class
