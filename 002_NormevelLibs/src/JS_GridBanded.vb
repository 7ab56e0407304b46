' Extends the DevExpress banded grid view with a pinned left band and a scrolling band, 1-based
' row numbers, negative numbers drawn in Tomato, Enter moving to the next focusable column, and
' Ctrl+C copying a single cell. In cell multi-select mode, the decimal cells that are selected are
' summed and pushed to the host form's MDI parent. The row context menu is rebuilt on each
' right-click in three steps: first items from PopupMenuShowingAdd handlers, then items loaded
' once from the AD_spGridMenu_Get stored procedure, then nine built-in items. Every item carries a
' Tag and the clicked row handle, and all of them route to MenuItemClick, which handles the
' built-in tags itself and raises MenuClick for any other tag. CopyRow and MoveDown work directly
' on the DataTable behind the view.
Option Compare Text
Imports System.ComponentModel
Imports System.Windows
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils.Menu
Imports FastReport
Imports FastReport.Export.PdfSimple

<ToolboxItem(False)> _
Public Class JS_GridBanded
    Inherits BandedGridView
    ''' <summary>
    ''' Key passed to the grid editor and column-hide dialogs, and used as the menu key when MenuID
    ''' is empty.
    ''' </summary>
    Property GridID As String = ""
    ''' <summary>
    ''' Pinned to the left edge in the constructor, so columns placed in it stay visible while the
    ''' other band scrolls.
    ''' </summary>
    Property BandFixed As New JS_HeaderBand
    Property BandScroll As New JS_HeaderBand
    ''' <summary>
    ''' When empty at the first menu load, MenuLoad copies GridID into it.
    ''' </summary>
    Property MenuID As String = ""
    ''' <summary>
    ''' Set after the first successful query, so later right-clicks reuse MenuList and a later
    ''' change to MenuID is not reloaded.
    ''' </summary>
    Private Property IsMenuLoaded As Boolean = False
    Private Property MenuList As New DataTable()

    ''' <summary>
    ''' Adds both bands before configuring them; VisibleIndex 0 and 1 put the fixed band first, and
    ''' AutoFillDown lets each band header fill the header height.
    ''' </summary>
    Public Sub New()
        With Me
            Me.OptionsNavigation.EnterMoveNextColumn = True
            Me.Bands.Add(Me.BandFixed)
            Me.Bands.Add(Me.BandScroll)
            With BandFixed
                .Name = "BandFixed"
                .Caption = ""
                .VisibleIndex = 0
                .AutoFillDown = True
                .Fixed = FixedStyle.Left
                .Width = 10
            End With
            With BandScroll
                .Name = "BandScroll"
                .Caption = ""
                .VisibleIndex = 1
                .AutoFillDown = True
                .Fixed = FixedStyle.None
                .Width = 10
            End With
        End With
    End Sub
    Private _IsCustomSelection As Boolean = False 'Có dùng CheckBox cho nghiệp vụ XÓA hay không?
    <ToolboxItem(False)>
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
    <ToolboxItem(False)> _
    Property CheckSelection As JS_GridBandedSelect = Nothing 'Dùng checkbox để xóa

    Public Event ButtonEditClick As OnButtonEditClick
    Delegate Sub OnButtonEditClick()
    Public Event CheckedChanged As OnCheckedChanged
    Delegate Sub OnCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Relays the selection helper's event unchanged, so a form only needs to subscribe to the
    ''' grid.
    ''' </summary>
    Private Sub Edit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent CheckedChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Public entry point that raises ButtonEditClick with no arguments, for callers outside the
    ''' grid.
    ''' </summary>
    Public Sub ButtonClick() 'Xử lý khi click đôi vào nút
        RaiseEvent ButtonEditClick()
        'Sub nay gọi os Form de
    End Sub
 
    ''' <summary>
    ''' After the base notification, clears any filter and expands groups so new data shows in full,
    ''' then sizes the indicator by the digit count of RowCount; e.g. 250 rows gives length 3 and
    ''' width 35, 12000 rows gives length 5 and width 50, and 2 digits also falls into the 35 case.
    ''' </summary>
    Protected Overrides Sub RaiseDataSourceChanged()
        MyBase.RaiseDataSourceChanged()
        Me.ActiveFilter.Clear()
        Me.ExpandAllGroups()
        Select Case Me.RowCount.ToString.Length
            Case Is <= 1
                Me.IndicatorWidth = 30
            Case Is <= 3
                Me.IndicatorWidth = 35
            Case Is <= 4
                Me.IndicatorWidth = 45
            Case Is <= 5
                Me.IndicatorWidth = 50
            Case Is <= 6
                Me.IndicatorWidth = 55
            Case Is > 6
                Me.IndicatorWidth = 70
        End Select
    End Sub

    ''' <summary>
    ''' Only in cell multi-select mode: adds up the selected cells whose column UnboundType is
    ''' Decimal and assigns the total to SetSum on the host form's MdiParent through late binding,
    ''' e.g. selected decimal cells 10.5 and 4 give 14.5 while integer columns are ignored.
    ''' </summary>
    Protected Overrides Sub RaiseSelectionChanged(e As DevExpress.Data.SelectionChangedEventArgs)
        If Me.OptionsSelection.MultiSelect = True AndAlso Me.OptionsSelection.MultiSelectMode = GridMultiSelectMode.CellSelect Then
            Dim Frm As Object = Me.GridControl.FindForm()
            If TypeOf Frm IsNot DevExpress.XtraEditors.XtraForm Then Return
            If Frm IsNot Nothing Then
                ' Late-bound access; the host must be an XtraForm shown as an MDI child for the
                ' sum to be sent.
                Dim mdParent = CType(Frm, Object).MdiParent 'Form minh' dang doc
                If mdParent IsNot Nothing Then
                    Dim _dSum As Decimal = 0
                    For Each ItemCell As GridCell In Me.GetSelectedCells()
                        If ItemCell.Column.UnboundType = DevExpress.Data.UnboundColumnType.Decimal Then
                            _dSum += Me.GetRowCellValue(ItemCell.RowHandle, ItemCell.Column)
                        End If
                    Next
                    ' Late-bound assignment, so the MDI parent form must expose a public SetSum
                    ' member.
                    CType(mdParent, Object).SetSum = _dSum 'MdiParent 's nay bao phai Public: IP_MDI_FunsSum
                End If
            End If
        End If
        MyBase.RaiseSelectionChanged(e)
    End Sub
    ''' <summary>
    ''' Blocks in-place editing whenever the view is read-only or not editable, matching the checks
    ''' the menu items use.
    ''' </summary>
    Private Sub Me_ShowingEditor(sender As Object, e As CancelEventArgs) Handles Me.ShowingEditor
        If Me.OptionsBehavior.ReadOnly = True OrElse Me.OptionsBehavior.Editable = False Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Ctrl+C copies the focused cell's display text as Unicode text, and only when at most one
    ''' cell is selected; any clipboard error is swallowed. Enter without Ctrl moves focus to the
    ''' next visible column.
    ''' </summary>
    Private Sub Me_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.Control = True Then
            Select Case e.KeyCode
                Case Keys.C
                    Try
                        If Me.FocusedColumn Is Nothing Then Return
                        If Me.FocusedRowHandle < 0 Then Return
                        If Me.FocusedValue Is Nothing Then Return
                        If Me.GetSelectedCells().Count > 1 Then Exit Sub
                        ' Clears the clipboard first so no earlier data format remains next to the
                        ' new text.
                        System.Windows.Forms.Clipboard.Clear() 'XoaÌ‰ clipbroad truoÌ›Ìc
                        'Copy giaÌ triÌ£ geìp
                        System.Windows.Forms.Clipboard.SetText(JS_IsNull(Me.GetFocusedDisplayText, ""), TextDataFormat.UnicodeText)
                        e.Handled = True
                    Catch ex As Exception
                    End Try
            End Select
        Else
            Select Case e.KeyCode
                Case Keys.Enter
                    ' VisibleIndex + 1 is the position of the following column in VisibleColumns.
                    Dim _nIndex As Short = CShort(Me.FocusedColumn.VisibleIndex + 1)
                    'Next to last Visible Column
                    If _nIndex > Me.VisibleColumns.Count Then Exit Sub 'dang la cuoi cung
                    Dim _IsNext As BandedGridColumn = CType(Me.VisibleColumns(_nIndex), BandedGridColumn)
                    If _IsNext Is Nothing Then Exit Sub
                    ' Skips columns that cannot take focus, moving right until a focusable one is
                    ' found.
                    While _IsNext.OptionsColumn.AllowFocus = False
                        _nIndex += 1
                        _IsNext = CType(Me.VisibleColumns(_nIndex), BandedGridColumn)
                        If _IsNext Is Nothing Then Exit Sub
                    End While
                    Me.FocusedColumn = _IsNext
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Numbers data rows from 1 (handle 0 shows "1"); negative handles such as group rows keep the
    ''' default indicator.
    ''' </summary>
    Private Sub Me_CustomDrawRowIndicator(sender As Object, e As RowIndicatorCustomDrawEventArgs) Handles Me.CustomDrawRowIndicator
        If e.RowHandle >= 0 Then
            e.Info.DisplayText = (e.RowHandle + 1).ToString()
            e.Info.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        End If
    End Sub

    ''' <summary>
    ''' Only columns whose UnboundType is Integer or Decimal are checked, so bound columns left as
    ''' Bound are never colored, whatever their values.
    ''' </summary>
    Private Sub Me_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles Me.RowCellStyle
        If e.RowHandle < 0 Then Return
        If {DevExpress.Data.UnboundColumnType.Integer, DevExpress.Data.UnboundColumnType.Decimal}.Contains(e.Column.UnboundType) Then
            If IsNumeric(e.CellValue) Then
                If CDec(e.CellValue) < 0 Then 'DO Color: âm
                    e.Appearance.ForeColor = System.Drawing.Color.Tomato
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Raised once per inserted copy in CopyRow, with the new DataRow as sender.
    ''' </summary>
    Public Event RowCopied As OnRowCopied
    Delegate Sub OnRowCopied(ByVal sender As Object, ByVal e As System.EventArgs)


    '-->From SqlSvr
    Public Event MenuClick As OnMenuClick
    ''' <summary>
    ''' Raised for clicks on items whose Tag is not a built-in tag, such as the stored-procedure
    ''' items whose Tag holds MenuID.
    ''' </summary>
    Delegate Sub OnMenuClick(ByVal sender As Object, ByVal e As System.EventArgs)
    '--<From SqlSvr
    Public Event PopupMenuShowingAdd As OnPopupMenuShowingAdd
    ''' <summary>
    ''' Raised after the default row menu is cleared and before the SQL items are added, so items
    ''' added by the handler come first.
    ''' </summary>
    Delegate Sub OnPopupMenuShowingAdd(ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs)
    Public Event PopupMenuShowed As OnPopupMenuShowed
    ''' <summary>
    ''' Raised after the SQL items but before the built-in items are appended.
    ''' </summary>
    Delegate Sub OnPopupMenuShowed(ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs)

    Private Sub MenuLoad()
        If Me.MenuID.Equals("") Then Me.MenuID = JS_IsNull(Me.GridID, "")
        If JS_IsNull(Me.MenuID, "").Equals("") Then Exit Sub
        If Me.IsMenuLoaded = True Then Exit Sub
        With JS_Common.Js_Svr
            '--> AD_spGridMenu_Get
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spGridMenu_Get"
            .SqlParaClear()
            .SqlParaAdd("@GridID", Me.MenuID)
            Me.MenuList = .ReturnDataTable
            '<-- AD_spGridMenu_Get
        End With
        Me.IsMenuLoaded = True
    End Sub

    ''' <summary>
    ''' Adds one item per MenuList row and expects the columns MenuText, MenuID and IsGroup; each
    ''' item records the right-clicked row handle so MenuClick handlers know the target row.
    ''' </summary>
    Private Sub MenuAdd(ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs)
        MenuLoad()
        If Me.MenuList Is Nothing Then Exit Sub 'Ko co 
        If Me.MenuList.Rows.Count <= 0 Then Exit Sub 'Ko co dong nao
        For Each Row As DataRow In Me.MenuList.Rows
            '--> Tạo ItemMenu Mới
            Dim mItem As New JS_DXMenuItem
            With mItem
                .RowIndex = e.HitInfo.RowHandle
                .Caption = Row("MenuText")
                .Image = My.Resources.Notes2
                .Tag = Row("MenuID")
                ' A true IsGroup value draws a separator above the item.
                .BeginGroup = Row("IsGroup")
            End With
            AddHandler mItem.Click, AddressOf MenuItemClick
            e.Menu.Items.Add(mItem)
            '--< Tạo ItemMenu Mới
        Next
    End Sub

    ''' <summary>
    ''' The base call runs first, so PopupMenuShowing handlers see the stock menu. For row menus the
    ''' stock items are then discarded and the menu is rebuilt; for footer summaries only a copy
    ''' item is added.
    ''' </summary>
    Protected Overrides Sub RaisePopupMenuShowing(ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs)
        MyBase.RaisePopupMenuShowing(e)
        'PopupMenu chỉ chấp nhận 1 loại (DO là của XtraGrid)
        'Kiểm tra vị trí show
        If e.MenuType = GridMenuType.Row Then
            e.Menu.Items.Clear() 'PopupMenu chỉ chấp nhận 1 loại (DO là của XtraGrid)
            'Call sub bên ngoài để thêm
            RaiseEvent PopupMenuShowingAdd(e)
            'Thêm menu động từ SQL
            MenuAdd(e)
            RaiseEvent PopupMenuShowed(e) 'Xử lý bên ngoài 

            '--> Xóa dòng hiện tại
            Dim mnuDel1 As New JS_DXMenuItem()
            With mnuDel1
                ' Hidden when the view is read-only or not editable, when AllowDeleteRows is not
                ' explicitly True (Default counts as not), or when more than one cell or row is
                ' selected.
                If Me.OptionsBehavior.ReadOnly = True Then
                    .Visible = False
                ElseIf Me.OptionsBehavior.Editable = False Then
                    .Visible = False
                ElseIf Me.OptionsBehavior.AllowDeleteRows <> DefaultBoolean.True Then
                    .Visible = False 'Có xóa rồi
                ElseIf Me.GetSelectedCells().Count > 1 OrElse Me.GetSelectedRows.Count > 1 Then
                    .Visible = False 'Đang chọn nhiều Cell
                Else
                    .Visible = True
                End If
                .Caption = "Xóa 1 dòng đang đứng"
                .Image = My.Resources.Del
                .RowIndex = e.HitInfo.RowHandle
                .Tag = "mnuDel1"
            End With
            AddHandler mnuDel1.Click, AddressOf MenuItemClick
            '<-- Xóa dòng hiện tại

            '--> Xóa nhiều dòng (tùy chọn)
            Dim mnuDel2 As New JS_DXMenuItem()
            With mnuDel2
                ' The multi-row delete follows the single-row delete's visibility exactly.
                .Visible = mnuDel1.Visible
                .Caption = "Xóa nhiều dòng (tùy chọn)"
                .Image = My.Resources.none_16x16
                .RowIndex = e.HitInfo.RowHandle
                .Tag = "mnuDel2"
            End With
            AddHandler mnuDel2.Click, AddressOf MenuItemClick
            '<-- Xóa nhiều dòng (tùy chọn)

            '-->Copy 1 dòng
            Dim mnuCopy1 As New JS_DXMenuItem()
            ' Same rules as delete, except that adding rows must be allowed, because copies are
            ' inserted as new rows.
            With mnuCopy1
                If Me.OptionsBehavior.ReadOnly = True Then
                    .Visible = False
                ElseIf Me.OptionsBehavior.Editable = False Then
                    .Visible = False
                ElseIf Me.OptionsBehavior.AllowAddRows <> DefaultBoolean.True Then
                    .Visible = False
                ElseIf Me.GetSelectedCells().Count > 1 OrElse Me.GetSelectedRows.Count > 1 Then
                    .Visible = False 'Đang chọn nhiều Cell
                Else
                    .Visible = True
                End If
                .BeginGroup = True
                .Caption = "Sao chép dòng hiện tại -> 1 dòng"
                .Image = My.Resources.Add
                .RowIndex = e.HitInfo.RowHandle
                .Tag = "mnuCopy1"
            End With
            AddHandler mnuCopy1.Click, AddressOf MenuItemClick
            '<--Copy 1 dòng

            '-->Copy n dòng 
            Dim mnuCopy2 As New JS_DXMenuItem()
            With mnuCopy2
                .Visible = mnuCopy1.Visible
                .Caption = "Sao chép dòng hiện tại -> n dòng"
                .Image = My.Resources.Add
                .RowIndex = e.HitInfo.RowHandle
                .Tag = "mnuCopy2"
            End With
            AddHandler mnuCopy2.Click, AddressOf MenuItemClick
            '<--Copy n dòng 

            '--> Copy Cell trên xuống
            Dim mnuCell As New JS_DXMenuItem()
            ' Shown only when editable, when the click is over a column and several cells are
            ' selected, and when the cells selected in row handle 0 are fewer than all selected
            ' cells; it then follows the clicked column's AllowEdit. MenuItemClick takes no action
            ' on its Tag and does not raise MenuClick for it.
            With mnuCell
                .Caption = "Sao chép Cell trên xuống (Ctrl+D)"
                .Image = My.Resources.Notes2
                .RowIndex = e.HitInfo.RowHandle
                .Tag = "mnuCell"
                If Me.OptionsBehavior.ReadOnly = True Then
                    .Visible = False
                ElseIf Me.OptionsBehavior.Editable = False Then
                    .Visible = False
                ElseIf e.HitInfo.Column Is Nothing Then
                    .Visible = False
                ElseIf Me.GetSelectedCells().Count <= 1 Then
                    .Visible = False 'Chỉ có 1 Cell được chọn
                ElseIf Me.GetSelectedCells(0).Count = Me.GetSelectedCells().Count Then
                    .Visible = False 'Toàn cột, chọn khi có tổng
                Else
                    .Visible = e.HitInfo.Column.OptionsColumn.AllowEdit
                End If
            End With
            AddHandler mnuCell.Click, AddressOf MenuItemClick
            '<-- Copy Cell trên xuống

            '-->Export Excel
            Dim mnuExcel As New JS_DXMenuItem()
            With mnuExcel
                .BeginGroup = True
                .Caption = "Xuất ra Excel"
                .Image = My.Resources.Excel
                .RowIndex = e.HitInfo.RowHandle
                .Tag = "mnuExcel"
                ' The export items are hidden while several cells or rows are selected.
                If Me.GetSelectedCells().Count > 1 OrElse Me.GetSelectedRows.Count > 1 Then
                    .Visible = False 'Đang chọn nhiều Cell
                Else
                    .Visible = True
                End If
            End With
            AddHandler mnuExcel.Click, AddressOf MenuItemClick
            '<--Export Excel

            '-->Export PDf
            Dim mnuPdf As New JS_DXMenuItem()
            With mnuPdf
                .Caption = "Xuất ra Pdf"
                .Image = My.Resources.ExportToPDF_16x16
                .RowIndex = e.HitInfo.RowHandle
                .Tag = "mnuPdf"
                .Visible = mnuExcel.Visible
            End With
            AddHandler mnuPdf.Click, AddressOf MenuItemClick
            '<--Export PDf

            '-->Ẩn hiện cột
            Dim mnuHide As New JS_DXMenuItem()
            With mnuHide
                .BeginGroup = True
                .Caption = "Ẩn/Hiện cột"
                .Image = My.Resources.Notes2
                .RowIndex = e.HitInfo.RowHandle
                .Tag = "mnuHide"
                If Me.GetSelectedCells().Count > 1 OrElse Me.GetSelectedRows.Count > 1 Then
                    .Visible = False 'Đang chọn nhiều Cell
                Else
                    .Visible = True
                End If
            End With
            AddHandler mnuHide.Click, AddressOf MenuItemClick
            '<--Ẩn hiện cột

            '-->Biên tập
            Dim mnuGrid As New JS_DXMenuItem()
            With mnuGrid
                .BeginGroup = False
                .Caption = "Biên tập Grid"
                .Image = My.Resources.Notes2
                .RowIndex = e.HitInfo.RowHandle
                .Tag = "mnuGrid"
                ' Visible only when JS_Common.Js_UserRoles equals 9.
                .Visible = JS_Common.Js_UserRoles = 9
            End With
            AddHandler mnuGrid.Click, AddressOf MenuItemClick
            '<--Biên tập

            '-->Add to Menu
            With e.Menu.Items 'DevExpress.Utils.Menu.DXMenuItemCollection
                .Add(mnuDel1)
                .Add(mnuDel2)
                .Add(mnuCopy1)
                .Add(mnuCopy2)
                .Add(mnuCell)
                .Add(mnuExcel)
                .Add(mnuPdf)
                .Add(mnuHide)
                .Add(mnuGrid)
            End With
            '<--Add to Menu
        ElseIf e.MenuType = GridMenuType.Summary Then
            ' Only column footer summaries get a menu. The summary value is put on the clipboard
            ' as soon as the menu opens, with 0 used when it is null; clicking the item itself
            ' does nothing in MenuItemClick.
            If TypeOf e.HitInfo.FooterCell.SummaryItem IsNot DevExpress.XtraGrid.GridColumnSummaryItem Then Exit Sub
            Dim cGridSum As DevExpress.XtraGrid.GridColumnSummaryItem = CType(e.HitInfo.FooterCell.SummaryItem, DevExpress.XtraGrid.GridColumnSummaryItem)
            If cGridSum Is Nothing Then Exit Sub 'Ko co tong ne'
            Dim mnuSum As New JS_DXMenuItem
            With mnuSum
                .BeginGroup = False
                .Caption = "Copy to clipboard"
                .Image = My.Resources.Notes2
                .RowIndex = e.HitInfo.RowHandle
                .Tag = "mnuSum"
            End With
            AddHandler mnuSum.Click, AddressOf MenuItemClick
            System.Windows.Forms.Clipboard.SetText(JS_IsNull(cGridSum.SummaryValue, 0))
            e.Menu.Items.Add(mnuSum)
        End If
    End Sub

    '-> Từ SqlSvr
    Private Sub MenuItemClick(sender As Object, e As EventArgs)
        ' Dispatches on the item Tag through late binding, and Option Compare Text makes these
        ' string cases case-insensitive; any tag not listed goes to MenuClick.
        Select Case sender.Tag
            Case "mnuDel1"
                ' Rechecks editability because the view's state can change between showing the
                ' menu and clicking.
                If Me.OptionsBehavior.ReadOnly = True Then Exit Sub
                If Me.OptionsBehavior.Editable = False Then Exit Sub
                If sender.RowIndex < 0 Then Exit Sub
                Dim Row As DataRow = Me.GetDataRow(sender.RowIndex)
                ' Clears any error left on the row so a lock message shows only when this delete
                ' is refused.
                Row.ClearErrors()
                ' A row whose table has iLocked set to 1 or more gets a row error instead of being
                ' deleted; a value of 0 or DBNull lets the delete proceed.
                If Row.Table.Columns.Contains("iLocked") Then
                    Dim oiLocked As Object = Row("iLocked")
                    If Not IsDBNull(oiLocked) AndAlso oiLocked >= 1 Then
                        Row.RowError = "Dòng này bị khóa: Cấm xóa"
                        Exit Sub
                    End If
                End If
                Me.DeleteRow(sender.RowIndex)
            Case "mnuDel2"
                If Me.OptionsBehavior.ReadOnly = True Then Exit Sub
                If Me.OptionsBehavior.Editable = False Then Exit Sub
                ' The JS_GridRowDel dialog receives this view and the grid's data source, and the
                ' user chooses the rows to delete there.
                Dim _DelRows As New JS_GridRowDel
                With _DelRows
                    .GridView = Me
                    .DataList = Me.GridControl.DataSource
                    .ShowDialog()
                End With
            Case "mnuCopy1"
                CopyRow(sender, 1)
            Case "mnuCopy2"
                Dim _nRows As Int16 = 0
                ' The count comes from an input box that defaults to 1; input that Convert.ToInt16
                ' cannot convert raises an exception here.
                _nRows = Convert.ToInt16(JS_InputBox("Nhập số dòng muốn sao chép", "Sao chép nhiều dòng", 1))
                'Xử lý
                CopyRow(sender, _nRows)
            Case "mnuExcel"
                'ClientApp vua them ngay 26/4/2023
                Dim saveFileDialog As New SaveFileDialog
                With saveFileDialog
                    .Filter = "Excel File: *.xlsx|*.xlsx"
                    .FileName = Me.Name + ".xlsx"
                    If .ShowDialog = DialogResult.OK Then
                        Me.ExportToXlsx(.FileName)
                    End If
                End With
            Case "mnuPdf"
                'ClientApp vua them ngay 26/4/2023
                Dim saveFileDialog As New SaveFileDialog
                With saveFileDialog
                    .Filter = "Pdf File: *.pdf|*.pdf"
                    .FileName = Me.Name + ".pdf"
                    If .ShowDialog = DialogResult.OK Then
                        Me.ExportToPdf(.FileName)
                    End If
                End With
            Case "mnuGrid" 'Biên tập Grid
                ' The editor receives both the key and this live view, so it can act on the grid
                ' directly.
                Dim _IP As New AD_frmGridEditor
                With _IP
                    .GridID = GridID
                    .GridView = Me
                    .ShowDialog()
                End With
            Case "mnuHide" 'Ẩn hiện cột
                ' Only the key is passed; if the dialog saved, the user is told the setting
                ' applies from the next session, which requires the host form to be a JS_Form.
                Dim _Hide As New AD_frmGridHide
                With _Hide
                    .GridID = GridID
                    .ShowDialog()
                    If .IsSaved Then JS_ShowAlert(CType(Me.GridControl.FindForm(), JS_Form), "Thiết lập ẩn/hiện cột chỉ có hiệu lực cho phiên làm việc kế tiếp.", "Thông báo . . .")
                End With
            Case "mnuCell" 'Xử lý sub ngoài
            Case "mnuSum" 'Xử lý sub ngoài
            Case Else
                RaiseEvent MenuClick(sender, e) 'Sự kiện bên ngoài
        End Select
    End Sub
    '<- Từ SqlSvr

    Private Sub CopyRow(sender As Object, _nRow As Integer)
        If Me.OptionsBehavior.ReadOnly = True Then Exit Sub
        If Me.OptionsBehavior.Editable = False Then Exit Sub
        If sender.RowIndex < 0 Then Exit Sub
        '--> Xử lý copy dòng
        Dim DTable As DataTable = Nothing
        If TypeOf Me.DataSource Is DataTable Then
            DTable = CType(Me.DataSource, DataTable)
        ElseIf TypeOf Me.DataSource Is DataView Then
            Dim DView As DataView = CType(Me.DataSource, DataView)
            DTable = DView.Table
        ElseIf TypeOf Me.DataSource Is BindingSource Then
            Dim bindSource As BindingSource = CType(Me.DataSource, BindingSource)
            If TypeOf bindSource.DataSource Is DataTable Then
                DTable = CType(bindSource.DataSource, DataTable)
            ElseIf TypeOf bindSource.DataSource Is DataView Then
                Dim nView As DataView = CType(bindSource.DataSource, DataView)
                DTable = nView.Table
            End If
        End If
        If DTable Is Nothing Then Exit Sub
        ' The source row comes from the view handle, but the insert position uses its index in the
        ' table, so copies land right after it in the table even when the view is sorted.
        Dim OneRow As DataRow = Me.GetDataRow(sender.RowIndex)
        Dim DataRow As DataRow = Nothing
        For n As Integer = 1 To _nRow
            DataRow = DTable.NewRow
            For nField As Integer = 0 To DTable.Columns.Count - 1
                ' Columns are matched by exact, case-sensitive name; RowID and KeyID get fresh
                ' values from JS_NewID and JS_KeyID, and every other column copies the source
                ' value.
                If DTable.Columns(nField).ColumnName.Equals("RowID") Then
                    DataRow(nField) = JS_NewID()
                ElseIf DTable.Columns(nField).ColumnName.Equals("KeyID") Then
                    DataRow(nField) = JS_KeyID()
                Else
                    DataRow(nField) = OneRow(nField)
                End If
            Next
            ' Each copy goes after the previous one; e.g. a source at index 4 with 3 copies gives
            ' inserts at 5, 6 and 7.
            DTable.Rows.InsertAt(DataRow, DTable.Rows.IndexOf(OneRow) + n)
            ' Commits the whole table after each insert, so the copies and any earlier pending
            ' edits end up Unchanged rather than Added or Modified.
            DTable.AcceptChanges()
            RaiseEvent RowCopied(DataRow, New EventArgs())
        Next
    End Sub

    ''' <summary>
    ''' Moves the focused row one place down by removing it and reinserting it, and proceeds only
    ''' when DataSource is a DataTable; the focused handle is used directly as the table index.
    ''' </summary>
    Public Sub MoveDown()
        If Me.OptionsBehavior.ReadOnly = True Then Exit Sub
        If Me.FocusedRowHandle < 0 Then Exit Sub
        If TypeOf Me.DataSource IsNot DataTable AndAlso TypeOf Me.DataSource IsNot BindingSource Then Exit Sub
        If TypeOf Me.DataSource IsNot DataTable Then Exit Sub
        Dim DTable As DataTable = Nothing
        If TypeOf Me.DataSource Is DataTable Then
            DTable = CType(Me.DataSource, DataTable)
        ElseIf TypeOf Me.DataSource Is DataView Then
            Dim DView As DataView = CType(Me.DataSource, DataView)
            DTable = DView.Table
        ElseIf TypeOf Me.DataSource Is BindingSource Then
            Dim bindSource As BindingSource = CType(Me.DataSource, BindingSource)
            If TypeOf bindSource.DataSource Is DataTable Then
                DTable = CType(bindSource.DataSource, DataTable)
            ElseIf TypeOf bindSource.DataSource Is DataView Then
                Dim nView As DataView = CType(bindSource.DataSource, DataView)
                DTable = nView.Table
            End If
        End If
        If DTable Is Nothing Then Exit Sub
        ' Commits pending changes before the row is detached and reinserted, so the moved row's
        ' earlier edits are no longer tracked as changes.
        DTable.AcceptChanges()
        Dim _nRowIndex As Integer = Me.FocusedRowHandle
        Dim OneRow As DataRow = Me.GetDataRow(_nRowIndex)
        DTable.Rows.Remove(OneRow)
        ' Focused handle 2 is reinserted at 3, swapping it with the row below; for the last row
        ' the index passes the row count, so InsertAt appends it and it stays last.
        DTable.Rows.InsertAt(OneRow, _nRowIndex + 1)
    End Sub
End Class
