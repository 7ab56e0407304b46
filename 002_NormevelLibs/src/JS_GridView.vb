Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base

''' <summary>
''' The GridView twin of JS_GridBanded: the same grid ID and database menu, row numbers, Ctrl+C copy, Enter to the
''' next column, red negatives, check-box selection and the same right-click menu, plus the flags the entry forms set.
''' </summary>
<ToolboxItem(False)>
Public Class JS_GridView
    Inherits GridView
    Property GridID As String = ""
    Property MenuID As String = ""
    ''' <summary>Names of the combo-box columns (JS_GridLayout adds each ColEditor 6 column).</summary>
    Private _ColumnCheck As Collection(Of String)
    Public Property ColumnCheck As Collection(Of String)
        Get
            If _ColumnCheck Is Nothing Then _ColumnCheck = New Collection(Of String)
            Return _ColumnCheck
        End Get
        Set(value As Collection(Of String))
            _ColumnCheck = value
        End Set
    End Property
    Property IsCopyRight As Boolean = False
    ''' <summary>Set by a form before JS_GridControl.SetFocus: focus goes to the last line.</summary>
    Property IsEnterFocus As Boolean = False
    ''' <summary>Numbers the rows in the indicator.</summary>
    Property IsRowHeader As Boolean = True
    Property MouseMoving As Boolean = False
    ''' <summary>Visible column index that JS_GridControl.SetFocus focuses.</summary>
    Property SetFocusCol As Integer = 0
    Private Property IsMenuLoaded As Boolean = False
    Private Property MenuList As New DataTable()

    Public Sub New()
        Me.OptionsNavigation.EnterMoveNextColumn = True
    End Sub

    Private _IsCustomSelection As Boolean = False
    Public Property IsCustomSelection() As Boolean
        Get
            Return _IsCustomSelection
        End Get
        Set(ByVal value As Boolean)
            _IsCustomSelection = value
            If value = True Then
                CheckSelection = New JS_GridBandedSelect(Me)
                Me.OptionsSelection.MultiSelect = True
                Me.OptionsSelection.MultiSelectMode = GridMultiSelectMode.CellSelect
                AddHandler CheckSelection.CheckedChanged, AddressOf Edit_CheckedChanged
            End If
        End Set
    End Property
    Property CheckSelection As JS_GridBandedSelect = Nothing

    Public Event ButtonEditClick As OnButtonEditClick
    Delegate Sub OnButtonEditClick(ByVal sender As Object, ByVal e As ButtonPressedEventArgs)
    Public Event CheckedChanged As OnCheckedChanged
    Delegate Sub OnCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event MenuClick As OnMenuClick
    Delegate Sub OnMenuClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event RowCopied As OnRowCopied
    Delegate Sub OnRowCopied(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event PopupMenuShowingAdd As OnPopupMenuShowingAdd
    Delegate Sub OnPopupMenuShowingAdd(ByVal e As PopupMenuShowingEventArgs)
    Public Event PopupMenuShowed As OnPopupMenuShowed
    Delegate Sub OnPopupMenuShowed(ByVal e As PopupMenuShowingEventArgs)

    Private Sub Edit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent CheckedChanged(sender, e)
    End Sub

    ''' <summary>A cell button was pressed (JS_GridLayout passes the ButtonEdit and its button on).</summary>
    Public Sub ButtonClick(ByVal sender As Object, ByVal e As ButtonPressedEventArgs)
        RaiseEvent ButtonEditClick(sender, e)
    End Sub

    ''' <summary>Clears the row and cell errors of the data rows.</summary>
    Public Sub ErrorReset()
        Dim DTable As DataTable = SourceTable()
        If DTable Is Nothing Then Exit Sub
        For Each Row As DataRow In DTable.Rows
            If Row.RowState <> DataRowState.Deleted Then Row.ClearErrors()
        Next
    End Sub

    ''' <summary>Draws a check box (header check boxes of AD_frmMenuAllow and CL_frmUserAllow).</summary>
    Public Sub DrawCheckBox(ByVal g As Graphics, ByVal r As Rectangle, ByVal Checked As Boolean, ByVal Edit As RepositoryItemCheckEdit)
        JS_GridBandedSelect.DrawCheck(g, r, Checked)
    End Sub

    Protected Overrides Sub RaiseDataSourceChanged()
        MyBase.RaiseDataSourceChanged()
        Me.ActiveFilter.Clear()
        Me.ExpandAllGroups()
        If Not IsRowHeader Then Exit Sub
        ' The indicator width follows the digit count of RowCount, as in JS_GridBanded.
        Select Case Me.RowCount.ToString.Length
            Case Is <= 1 : Me.IndicatorWidth = 30
            Case Is <= 3 : Me.IndicatorWidth = 35
            Case Is <= 4 : Me.IndicatorWidth = 45
            Case Is <= 5 : Me.IndicatorWidth = 50
            Case Is <= 6 : Me.IndicatorWidth = 55
            Case Else : Me.IndicatorWidth = 70
        End Select
    End Sub

    Protected Overrides Sub RaiseSelectionChanged(e As DevExpress.Data.SelectionChangedEventArgs)
        ' As JS_GridBanded: the sum of the selected Decimal cells goes to SetSum on the MDI parent.
        If Me.OptionsSelection.MultiSelect = True AndAlso Me.OptionsSelection.MultiSelectMode = GridMultiSelectMode.CellSelect Then
            Dim Frm As Object = Me.GridControl.FindForm()
            If TypeOf Frm Is DevExpress.XtraEditors.XtraForm AndAlso Frm.MdiParent IsNot Nothing Then
                Dim _dSum As Decimal = 0
                For Each ItemCell As GridCell In Me.GetSelectedCells()
                    If ItemCell.Column.UnboundType = DevExpress.Data.UnboundColumnType.Decimal Then
                        _dSum += JS_IsNull(Me.GetRowCellValue(ItemCell.RowHandle, ItemCell.Column), 0)
                    End If
                Next
                CType(Frm.MdiParent, Object).SetSum = _dSum
            End If
        End If
        MyBase.RaiseSelectionChanged(e)
    End Sub

    Private Sub Me_ShowingEditor(sender As Object, e As CancelEventArgs) Handles Me.ShowingEditor
        If Me.OptionsBehavior.ReadOnly = True OrElse Me.OptionsBehavior.Editable = False Then e.Cancel = True
    End Sub

    Private Sub Me_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.Control = True AndAlso e.KeyCode = Keys.C Then
            Try
                If Me.FocusedColumn Is Nothing OrElse Me.FocusedRowHandle < 0 OrElse Me.FocusedValue Is Nothing Then Return
                If Me.GetSelectedCells().Count > 1 Then Exit Sub
                System.Windows.Forms.Clipboard.SetText(JS_IsNull(Me.GetFocusedDisplayText, ""), TextDataFormat.UnicodeText)
                e.Handled = True
            Catch ex As Exception
            End Try
        ElseIf e.KeyCode = Keys.Enter AndAlso Me.FocusedColumn IsNot Nothing Then
            ' Enter moves to the next visible column that allows focus.
            Dim _nIndex As Integer = Me.FocusedColumn.VisibleIndex + 1
            Dim _IsNext = Me.VisibleColumns(_nIndex)
            While _IsNext IsNot Nothing AndAlso _IsNext.OptionsColumn.AllowFocus = False
                _nIndex += 1
                _IsNext = Me.VisibleColumns(_nIndex)
            End While
            If _IsNext IsNot Nothing Then Me.FocusedColumn = _IsNext
        End If
    End Sub

    Private Sub Me_CustomDrawRowIndicator(sender As Object, e As RowIndicatorCustomDrawEventArgs) Handles Me.CustomDrawRowIndicator
        If IsRowHeader AndAlso e.RowHandle >= 0 Then
            e.Info.DisplayText = (e.RowHandle + 1).ToString()
            e.Info.Appearance.TextOptions.HAlignment = HorzAlignment.Far
        End If
    End Sub

    Private Sub Me_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles Me.RowCellStyle
        If e.RowHandle < 0 Then Return
        If {DevExpress.Data.UnboundColumnType.Integer, DevExpress.Data.UnboundColumnType.Decimal}.Contains(e.Column.UnboundType) Then
            If IsNumeric(e.CellValue) AndAlso CDec(e.CellValue) < 0 Then e.Appearance.ForeColor = System.Drawing.Color.Tomato
        End If
    End Sub

    ''' <summary>The DataTable behind the data source (directly, or through a DataView or BindingSource).</summary>
    Private Function SourceTable() As DataTable
        Dim Src As Object = Me.DataSource
        If TypeOf Src Is BindingSource Then Src = CType(Src, BindingSource).DataSource
        If TypeOf Src Is DataView Then Return CType(Src, DataView).Table
        Return TryCast(Src, DataTable)
    End Function

    Private Sub MenuLoad()
        If Me.MenuID.Equals("") Then Me.MenuID = JS_IsNull(Me.GridID, "")
        If JS_IsNull(Me.MenuID, "").Equals("") OrElse Me.IsMenuLoaded Then Exit Sub
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spGridMenu_Get"
            .SqlParaClear()
            .SqlParaAdd("@GridID", Me.MenuID)
            Me.MenuList = .ReturnDataTable
        End With
        Me.IsMenuLoaded = True
    End Sub

    Private Function NewItem(ByVal Tag As String, ByVal Caption As String, ByVal Image As Image, ByVal IsVisible As Boolean, ByVal e As PopupMenuShowingEventArgs, Optional ByVal IsGroup As Boolean = False) As JS_DXMenuItem
        Dim mItem As New JS_DXMenuItem With {.Tag = Tag, .Caption = Caption, .Image = Image, .Visible = IsVisible, .BeginGroup = IsGroup, .RowIndex = e.HitInfo.RowHandle}
        AddHandler mItem.Click, AddressOf MenuItemClick
        Return mItem
    End Function

    ''' <summary>The same menu as JS_GridBanded: outside items, database items, then delete/copy/export/hide/edit.</summary>
    Protected Overrides Sub RaisePopupMenuShowing(ByVal e As PopupMenuShowingEventArgs)
        MyBase.RaisePopupMenuShowing(e)
        If e.MenuType = GridMenuType.Row Then
            e.Menu.Items.Clear()
            RaiseEvent PopupMenuShowingAdd(e)
            MenuLoad()
            If Me.MenuList IsNot Nothing Then
                For Each Row As DataRow In Me.MenuList.Rows
                    e.Menu.Items.Add(NewItem(Row("MenuID"), Row("MenuText"), My.Resources.Notes2, True, e, Row("IsGroup")))
                Next
            End If
            RaiseEvent PopupMenuShowed(e)
            Dim IsEdit As Boolean = Me.OptionsBehavior.ReadOnly = False AndAlso Me.OptionsBehavior.Editable = True
            Dim IsOne As Boolean = Not (Me.GetSelectedCells().Count > 1 OrElse Me.GetSelectedRows.Count > 1)
            Dim IsDel As Boolean = IsEdit AndAlso Me.OptionsBehavior.AllowDeleteRows = DefaultBoolean.True AndAlso IsOne
            Dim IsCopy As Boolean = IsEdit AndAlso Me.OptionsBehavior.AllowAddRows = DefaultBoolean.True AndAlso IsOne
            Dim IsCell As Boolean = IsEdit AndAlso e.HitInfo.Column IsNot Nothing AndAlso Me.GetSelectedCells().Count > 1 AndAlso
                Me.GetSelectedCells(0).Count <> Me.GetSelectedCells().Count AndAlso e.HitInfo.Column.OptionsColumn.AllowEdit
            With e.Menu.Items
                .Add(NewItem("mnuDel1", "Xóa 1 dòng đang đứng", My.Resources.Del, IsDel, e))
                .Add(NewItem("mnuDel2", "Xóa nhiều dòng (tùy chọn)", My.Resources.none_16x16, IsDel, e))
                .Add(NewItem("mnuCopy1", "Sao chép dòng hiện tại -> 1 dòng", My.Resources.Add, IsCopy, e, True))
                .Add(NewItem("mnuCopy2", "Sao chép dòng hiện tại -> n dòng", My.Resources.Add, IsCopy, e))
                .Add(NewItem("mnuCell", "Sao chép Cell trên xuống (Ctrl+D)", My.Resources.Notes2, IsCell, e))
                .Add(NewItem("mnuExcel", "Xuất ra Excel", My.Resources.Excel, IsOne, e, True))
                .Add(NewItem("mnuPdf", "Xuất ra Pdf", My.Resources.ExportToPDF_16x16, IsOne, e))
                .Add(NewItem("mnuHide", "Ẩn/Hiện cột", My.Resources.Notes2, IsOne, e, True))
                .Add(NewItem("mnuGrid", "Biên tập Grid", My.Resources.Notes2, JS_Common.Js_UserRoles = 9, e))
            End With
        ElseIf e.MenuType = GridMenuType.Summary Then
            Dim cGridSum = TryCast(e.HitInfo.FooterCell?.SummaryItem, DevExpress.XtraGrid.GridColumnSummaryItem)
            If cGridSum Is Nothing Then Exit Sub
            System.Windows.Forms.Clipboard.SetText(JS_IsNull(cGridSum.SummaryValue, 0))
            e.Menu.Items.Add(NewItem("mnuSum", "Copy to clipboard", My.Resources.Notes2, True, e))
        End If
    End Sub

    Private Sub MenuItemClick(sender As Object, e As EventArgs)
        Select Case sender.Tag
            Case "mnuDel1"
                If Me.OptionsBehavior.ReadOnly OrElse Not Me.OptionsBehavior.Editable OrElse sender.RowIndex < 0 Then Exit Sub
                Dim Row As DataRow = Me.GetDataRow(sender.RowIndex)
                Row.ClearErrors()
                If Row.Table.Columns.Contains("iLocked") AndAlso JS_IsNull(Row("iLocked"), 0) >= 1 Then
                    Row.RowError = "Dòng này bị khóa: Cấm xóa"
                    Exit Sub
                End If
                Me.DeleteRow(sender.RowIndex)
            Case "mnuDel2"
                If Me.OptionsBehavior.ReadOnly OrElse Not Me.OptionsBehavior.Editable Then Exit Sub
                Dim _DelRows As New JS_GridRowDel With {.GridView = Me, .DataList = Me.GridControl.DataSource}
                _DelRows.ShowDialog()
            Case "mnuCopy1"
                CopyRow(sender, 1)
            Case "mnuCopy2"
                CopyRow(sender, Convert.ToInt16(JS_InputBox("Nhập số dòng muốn sao chép", "Sao chép nhiều dòng", 1)))
            Case "mnuExcel", "mnuPdf"
                Dim IsExcel As Boolean = sender.Tag.Equals("mnuExcel")
                Using saveFileDialog As New SaveFileDialog
                    With saveFileDialog
                        .Filter = If(IsExcel, "Excel File: *.xlsx|*.xlsx", "Pdf File: *.pdf|*.pdf")
                        .FileName = Me.Name + If(IsExcel, ".xlsx", ".pdf")
                        If .ShowDialog = DialogResult.OK Then
                            If IsExcel Then Me.ExportToXlsx(.FileName) Else Me.ExportToPdf(.FileName)
                        End If
                    End With
                End Using
            Case "mnuGrid"
                Dim _IP As New AD_frmGridEditor With {.GridID = GridID, .GridView = Me}
                _IP.ShowDialog()
            Case "mnuHide"
                Dim _Hide As New AD_frmGridHide With {.GridID = GridID}
                _Hide.ShowDialog()
                If _Hide.IsSaved Then JS_ShowAlert(CType(Me.GridControl.FindForm(), JS_Form), "Thiết lập ẩn/hiện cột chỉ có hiệu lực cho phiên làm việc kế tiếp.", "Thông báo . . .")
            Case "mnuCell", "mnuSum"
            Case Else
                RaiseEvent MenuClick(sender, e)
        End Select
    End Sub

    ''' <summary>Copies the row under the menu _nRow times right below it (new RowID/KeyID), as JS_GridBanded does.</summary>
    Private Sub CopyRow(sender As Object, _nRow As Integer)
        If Me.OptionsBehavior.ReadOnly OrElse Not Me.OptionsBehavior.Editable OrElse sender.RowIndex < 0 Then Exit Sub
        Dim DTable As DataTable = SourceTable()
        If DTable Is Nothing Then Exit Sub
        Dim OneRow As DataRow = Me.GetDataRow(sender.RowIndex)
        For n As Integer = 1 To _nRow
            Dim DataRow As DataRow = DTable.NewRow
            For nField As Integer = 0 To DTable.Columns.Count - 1
                Select Case DTable.Columns(nField).ColumnName
                    Case "RowID" : DataRow(nField) = JS_NewID()
                    Case "KeyID" : DataRow(nField) = JS_KeyID()
                    Case Else : DataRow(nField) = OneRow(nField)
                End Select
            Next
            DTable.Rows.InsertAt(DataRow, DTable.Rows.IndexOf(OneRow) + n)
            DTable.AcceptChanges()
            RaiseEvent RowCopied(DataRow, New EventArgs())
        Next
    End Sub
End Class
