' Edits per-row read and write permission flags for the menu chosen in optMenu. Grid configures
' the view and hooks header painting and mouse clicks, then DataLoad loads List for that menu and
' binds its ListBind to both the grid and the action bar. Action bar buttons switch to edit,
' reload, save then reload, or print, and StatusChanged derives the grid's read-only state from
' iStatus. The flags _IsRead and _IsWrite are shared by the header click handler, which writes
' them to every row, and the header painter, which draws them as checkboxes.
Option Compare Text

Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo

Public Class CL_frmUserAllow
    Private Property List As New CL_clsUserAllow
    Private _CheckEdit As New RepositoryItemCheckEdit
    ''' <summary>
    ''' These header checkbox states start False and flip on each header click. DataLoad never
    ''' resets them, so after a reload they can differ from the row values.
    ''' </summary>
    Private _IsRead As Boolean = False
    Private _IsWrite As Boolean = False
    Private Sub Grid()
        dgcList.Dock = DockStyle.Fill

        With New JS_GridLayout
            .GridID = MenuAllow.MenuID
            .GridView = dgvList
            .GridLayout()
        End With

        With dgvList
            .OptionsBehavior.AllowAddRows = DefaultBoolean.False
            .OptionsBehavior.AllowDeleteRows = DefaultBoolean.False

            .OptionsBehavior.EditingMode = GridEditingMode.Inplace
            .OptionsBehavior.EditorShowMode = EditorShowMode.Default

            .OptionsSelection.MultiSelect = True
            .OptionsSelection.MultiSelectMode = GridMultiSelectMode.CellSelect

            .OptionsCustomization.AllowSort = True
        End With

        ' These handlers are attached here rather than through Handles, so Grid must run only
        ' once. A second call would attach them twice, and each click would toggle the flags
        ' twice.
        AddHandler dgvList.CustomDrawColumnHeader, AddressOf CustomDrawColumnHeader
        AddHandler dgvList.MouseDown, AddressOf dgvList_MouseDown
    End Sub

    Private Sub DataLoad()

        ' optMenu.EditValue must not be Nothing here, because ToString would throw.
        List.MenuID = optMenu.EditValue.ToString
        List.ListGet()

        dgcList.DataSource = List.ListBind
        JS_ActionBar1.DataSource = List.ListBind

        dgvList.BestFitColumns()

        ' Every load ends in View status, so Undo and a successful Save both leave edit mode.
        iStatus = JS_Status.View
    End Sub

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        Grid()
        DataLoad()
    End Sub

    Private Sub dgvList_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles dgvList.CellValueChanged
        With dgvList
            ' Writing always implies reading. For example, with IsRead False, checking IsWrite
            ' sets IsRead True, and that nested change re-enters this handler but stops at once
            ' because IsRead is already True.
            Select Case e.Column.Name
                Case "IsWrite"
                    If CBool(.GetRowCellValue(e.RowHandle, "IsWrite")) Then .SetRowCellValue(e.RowHandle, "IsRead", True)
                Case "IsRead"
                    If Not .GetRowCellValue(e.RowHandle, "IsRead") Then .SetRowCellValue(e.RowHandle, "IsWrite", False)
            End Select
        End With
    End Sub

    Private Sub JS_ActionBar1_ClickEdit(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickEdit
        iStatus = JS_Status.Edit
    End Sub

    Private Sub JS_ActionBar1_ClickUndo(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickUndo
        DataLoad()
    End Sub

    Private Sub JS_ActionBar1_ClickSave(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSave
        ' The grid reloads only after a successful save, so edits that failed to save stay on
        ' screen.
        If List.ListSave() Then
            DataLoad()
        End If
    End Sub

    Private Sub JS_ActionBar1_ClickPrint(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickPrint
        List.ListPrint()
    End Sub

    Private Sub JS_ActionBar1_StatusChanged(sender As Object, e As EventArgs) Handles JS_ActionBar1.StatusChanged
        optMenu.Enabled = CanClose

        With dgvList
            ' Any status above View makes the grid editable. Sorting is disabled and cleared on
            ' every status change, which overrides the AllowSort set in Grid.
            .OptionsBehavior.ReadOnly = IIf(iStatus > JS_Status.View, False, True)
            .OptionsView.ShowAutoFilterRow = True
            .OptionsCustomization.AllowSort = False
            .ClearSorting()
        End With

    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click

        Using _from As New CL_frmUserCopy

        With _from
            ' The copy form receives a clone of MenuAllow with its MenuID set to the currently
            ' loaded menu.
            .MenuAllow = MenuAllow.Clone
            .MenuAllow.MenuID = List.MenuID

            If .ShowDialog(Me) = DialogResult.OK Then
                DataLoad()
                JS_SetStatus("Đã sao chép quyền danh mục thành công.")
            End If

        End With
        End Using
    End Sub

    Private Sub dgvList_MouseDown(sender As Object, e As MouseEventArgs)
        Dim _view As GridView = CType(sender, GridView)

        ' Bulk toggling works only while the grid is editable.
        If _view.OptionsBehavior.ReadOnly Then Return

        Dim _posMouse As Point = _view.GridControl.PointToClient(Control.MousePosition)
        Dim _info As GridHitInfo = _view.CalcHitInfo(_posMouse)
        If _info.InColumn Then

            _view.InvalidateColumnHeader(_info.Column)
            Select Case _info.Column.Name
                Case "IsRead"
                    _IsRead = Not _IsRead

                    ' Each write raises CellValueChanged, so setting every row's IsWrite to True
                    ' also sets each row's IsRead to True, without changing _IsRead.
                    For i = 0 To _view.RowCount - 1
                        _view.SetRowCellValue(i, _info.Column.Name, _IsRead)
                    Next

                Case "IsWrite"
                    _IsWrite = Not _IsWrite
                    For i = 0 To _view.RowCount - 1
                        _view.SetRowCellValue(i, _info.Column.Name, _IsWrite)
                    Next
                Case Else
                    Return
            End Select

        End If
    End Sub

    Private Sub CustomDrawColumnHeader(sender As Object, e As ColumnHeaderCustomDrawEventArgs)
        If e.Column Is Nothing Then Return

        Dim _ischeck As Boolean

        Select Case e.Column.Name
            Case "IsRead"
                _ischeck = _IsRead
            Case "IsWrite"
                _ischeck = _IsWrite
            Case Else
                Return
        End Select

        ' InnerElements are cleared so the default glyphs are not drawn. Handled then stops the
        ' default header painting.
        CType(e.Info, HeaderObjectInfoArgs).InnerElements.Clear()
        e.Painter.DrawObject(e.Info)
        e.Handled = True

        ' The checkbox fills a 20-pixel strip at the header's right edge. For example, with X=100
        ' and Width=80, it spans 160 to 180.
        Dim _rec As Rectangle = New Rectangle(e.Bounds.X + e.Bounds.Width - 20, e.Bounds.Y, 20, e.Bounds.Height)
        dgvList.DrawCheckBox(e.Graphics, _rec, _ischeck, _CheckEdit)

    End Sub

End Class
