' A search-bar user control that shows a grid of search fields, turns the function and value
' entered on each row into a SQL WHERE clause, and lets the host form run the query. FindLoad must
' be called first: it stores FindID, builds the menus, grid layout and function lookup, loads the
' field rows for that ID, and applies any defaults queued earlier through FindDefaultAdd. Find
' raises BefFindClick, rebuilds Where from the grid, then either shows a message or raises
' FindClick so the host can read Where. Text comparisons in Select Case here, such as "true"
' against "True", ignore case because of Option Compare Text.
Option Compare Text
Imports DevExpress.XtraEditors.Repository

Public Class JS_FindBar
    ''' <summary>
    ''' Per-instance copy of this FindID's field rows; it is the grid's data source, so cell edits
    ''' and applied defaults land here.
    ''' </summary>
    Private Property FieldList As New DataTable
    Private Property ItemDateEdit As New RepositoryItemDateEdit
    Private Property ItemCalcEdit As New RepositoryItemCalcEdit
    Private Property ItemCheckEdit As New RepositoryItemCheckEdit
    Private Property ItemTextEdit As New RepositoryItemTextEdit
    ''' <summary>
    ''' Defaults are applied only when AddDefault runs, from FindLoad, DefaultFind, the Default menu
    ''' item or after the Edit dialog, so they should be added before those calls.
    ''' </summary>
    Private Property FindDefault As New List(Of JS_Find)
    ''' <summary>
    ''' Set only when the parent form is a JS_Form; it is used to receive the F7/F8 keys.
    ''' </summary>
    Private Property PaForm As JS_Form

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property FindID As String = ""

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Excel As String = ""

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Where As String = ""

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Except As String = ""

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property IsLockNoneFind As Boolean = False

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Private Property IsNoneFindValue As Boolean = False

    Public Sub Msg(_Msg As String)
        lblMsg.Text = _Msg
    End Sub
    Public Property SelectedVisible As Boolean
        Get
            Return btnSelected.Visible
        End Get
        Set(value As Boolean)
            btnSelected.Visible = value
        End Set
    End Property
    Public Property IsCustomImp As Boolean = False
    Public Property IsUpdate As Boolean
    Public Property UpdateVisible As Boolean = True

    Public Delegate Sub OnBefFindClick(sender As Object, e As EventArgs)
    Public Delegate Sub OnFindClick(sender As Object, e As EventArgs)
    Public Delegate Sub OnMenuItemClick(sender As Object, e As EventArgs)
    Public Delegate Sub OnSelectedClick(sender As Object, e As EventArgs)

    Public Event BefFindClick As OnBefFindClick
    Public Event FindClick As OnFindClick
    Public Event SelectedClick As OnSelectedClick
    Public Event MenuItemClick As OnMenuItemClick
    ''' <summary>
    ''' Clears and rebuilds the Find menu, and removes the Edit and Excel items before re-adding
    ''' them, so that calling FindLoad again does not duplicate menu entries.
    ''' </summary>
    Private Sub SetLang()
        btnFind.MenuItemClear()
        btnFind.MenuItemAdd("btnDefault", "Tìm theo điều kiện mặc định.", "Default", My.Resources.ClearFillter)
        btnFind.MenuItemAdd("btnClear", "Xóa tất cả điều kiện tìm", "Clear", My.Resources.ClearFillter)
        btnFind.MenuItemAdd("btnSQL", "Hiển thị điều kiện tìm", "SQL", My.Resources.information)

        If btnTool.MenuStrip IsNot Nothing Then
            btnTool.MenuStrip.Items.RemoveByKey("btnEdit")
            btnTool.MenuStrip.Items.RemoveByKey("btnExcel")
        End If
        btnTool.MenuItemAdd("btnEdit", "Hiệu chỉnh Điều kiện tìm", "Edit", My.Resources.Notes2)
        btnTool.MenuItemAdd("btnExcel", "Nhận dữ liệu từ Excel", "Excel", My.Resources.Excel)
        btnTool.ShowArrowButton = False
        btnTool.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        btnTool.MenuStrip.Items("btnEdit").Visible = Js_UserRoles = 9
        ' The Excel item is shown when an import file is set or the host handles importing itself.
        btnTool.MenuStrip.Items("btnExcel").Visible = Not (JS_IsNull(Excel, "").Equals("")) OrElse (IsCustomImp)

        btnSelected.Visible = Me.FindForm.Modal
    End Sub
    Private Sub GridView()
        dgvList.IsRowHeader = False
        dgvList.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.False
        dgvList.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.True

        Dim _Layout As New JS_GridLayout
        With _Layout
            .GridID = "FindBar"
            .GridView = dgvList
            .GridLayout()
        End With
    End Sub
    Private Sub ComboFunc()
        Dim DataFuncColumn As New DevExpress.XtraEditors.Controls.LookUpColumnInfo
        With DataFuncColumn
            .FieldName = "DataFunc"
            .Caption = "Hàm"
            .Width = 80
        End With
        Dim the_RepositoryItemLookUpEdit As New RepositoryItemLookUpEdit

        With the_RepositoryItemLookUpEdit
            .DisplayMember = "DataFunc"
            .ValueMember = "DataFunc"
            .Columns.Add(DataFuncColumn)
            .DataSource = JS_cbFindFunc.Copy
        End With

        dgvList.Columns("DataFunc").ColumnEdit = the_RepositoryItemLookUpEdit
        dgvList.Columns("DataFunc").RealColumnEdit.ReadOnly = False

    End Sub
    ''' <summary>
    ''' Reloading replaces FieldList with a fresh table, which also drops every function and value
    ''' the user typed; the Clear menu item relies on this.
    ''' </summary>
    Public Sub FieldLoad()
        Dim _Query = From row In JS_cbFindBar Where row.Field(Of String)("FindID").Equals(FindID) Select row
        FieldList = _Query.AsDataView.ToTable.Copy
        dgcList.DataSource = FieldList

    End Sub
    Public Sub FindLoad(_FindID As String)
        FindID = _FindID
        SetLang()
        GridView()
        ComboFunc()
        FieldLoad()
        AddDefault()

    End Sub
    Public Sub DefaultFind()
        FieldLoad()
        Call AddDefault()
        Call Find()
    End Sub
    Public Sub FindDefaultAdd(_Default As JS_Find)
        FindDefault.Add(_Default)
    End Sub
    Public Sub FindDefaultClear()
        FindDefault.Clear()
    End Sub
    ''' <summary>
    ''' BefFindClick fires before GetWhere reads Except, so a handler can still change Except or the
    ''' grid values for this search.
    ''' </summary>
    Public Sub Find()
        RaiseEvent BefFindClick(btnFind, New EventArgs())
        Call GetWhere()
        ' The search is blocked only when locking is on and no accepted row carried a real value.
        If IsLockNoneFind AndAlso IsNoneFindValue Then
            lblMsg.Text = "Anh/Chị phải nhập điều kiện tìm kiếm. Để tối ưu lưu lượng dữ liệu phải tải về từ máy chủ."
            Exit Sub
        Else
            lblMsg.Text = ""
            RaiseEvent FindClick(btnFind, New EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Each row with a value becomes one parenthesised condition, and the conditions are joined
    ''' with AND. Example: Qty, "&gt;=", "10" and Name, "Like", "ab*" give " WHERE (Qty &gt;= 10)
    ''' AND (Name Like N'ab%')".
    ''' </summary>
    Private Sub GetWhere()
        Dim ws = "" 'Where Tong
        Dim sb = "" 'Where 1 field
        Dim df = "" 'DataField
        Dim fc = "" 'DataFunc
        Dim dv = "" 'DataValue
        ' Stays True unless some accepted row has a value other than "" or "*", so a lone "*" still counts
        ' as no condition for IsLockNoneFind.
        IsNoneFindValue = True
        With dgvList
            For i As Integer = 0 To .RowCount - 1 Step 1
                ' The column name comes from the DataFind display text, while AddDefault matches
                ' rows on DataField.
                df = .GetRowCellDisplayText(i, "DataFind")
                fc = .GetRowCellDisplayText(i, "DataFunc")
                dv = .GetRowCellDisplayText(i, "DataValue")
                ' Rows with a blank value add nothing and are not cleared.
                If JS_IsNull(dv, "").Equals("") Then Continue For
                Select Case .GetRowCellValue(i, "DataType")
                    ' Numeric types accept only the comparison operators, and the value is
                    ' inserted unquoted.
                    Case 1, 2
                        If IsNumeric(dv) Then
                            Select Case fc
                                Case "=", ">", ">=", "<", "<="
                                    sb = df
                                    sb += " " & fc
                                    sb += " " & dv
                                Case Else
                                    GoTo NextField
                            End Select
                        Else
                            GoTo NextField
                        End If
                    Case 3
                        ' Dates reject Like and Not Like and take any other function; the value is
                        ' formatted by JS_DateStr.
                        If IsDate(dv) Then
                            Select Case fc
                                Case "Like", "Not Like"
                                    GoTo NextField
                            End Select
                            sb = df
                            sb += " " & fc
                            sb += " " & JS_DateStr(CDate(dv))
                        Else
                            GoTo NextField
                        End If
                    Case 5
                        ' Booleans ignore the function and always compare with =, so "True" gives
                        ' "Flag=1".
                        Select Case dv
                            Case "0", "False"
                                sb = df
                                sb += "=0"
                            Case "1", "True"
                                sb = df
                                sb += "=1"
                            Case Else
                                GoTo NextField
                        End Select
                    Case Else
                        ' Other types are written as Unicode string literals with single quotes
                        ' doubled, so O'Brien becomes N'O''Brien'.
                        sb = df
                        sb &= " " & fc
                        sb &= " N'" & Replace(dv, "'", "''") & "'"
                End Select
                If Not sb.Equals("") Then
                    ' A value of only "*" still builds a condition but does not count as a real
                    ' search value.
                    If dv.Length > 0 AndAlso Not dv.Equals("*") Then
                        IsNoneFindValue = False
                    End If
                    sb = "(" & sb & ")"
                    If ws.Equals("") Then
                        ws = sb
                    Else
                        ws &= " AND " & sb
                    End If
                End If
                Continue For
' Reached for rows whose value does not fit their type or function; the value is erased in the
' grid so the user sees it was ignored.
NextField:
                sb = ""
                .SetRowCellValue(i, "DataValue", "")

            Next
        End With
        If Not ws.Equals("") Then
            ' Every asterisk in the grid conditions becomes the SQL wildcard "%", including those
            ' in values used with "=".
            ws = Replace(ws, "*", "%")
            ws = " WHERE " & ws
        End If
        If Not Except.Equals("") Then
            If ws.Equals("") Then
                ws = " WHERE " & Except
            Else
                ws &= " AND " & Except
            End If
        End If
        Where = ws
    End Sub
    Private Sub AddDefault()
        For Each _Default As JS_Find In FindDefault
            AddDefault(_Default)
        Next
    End Sub
    Private Sub AddDefault(_Default As JS_Find)
        ' Defaults without a field name are skipped; a field name with no matching row is ignored.
        If _Default.DataField.Equals("") Then Exit Sub
        For Each _row As DataRow In FieldList.Rows
            ' Only the first matching row gets the default function and value.
            If _row.Item("DataField").Equals(_Default.DataField) Then
                _row.Item("DataFunc") = _Default.DataFunc
                _row.Item("DataValue") = _Default.DataValue
                Exit For
            End If
        Next
    End Sub

    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        ' Commits the value still open in the active cell editor so GetWhere reads it from the
        ' grid.
        dgvList.CloseEditor()
        Call Find()
    End Sub
    Private Sub btnSelected_Click(sender As Object, e As EventArgs) Handles btnSelected.Click
        RaiseEvent SelectedClick(sender, e)
    End Sub
    Private Sub btnFind_MenuItemClick(Sender As Object, e As EventArgs) Handles btnFind.MenuItemClick
        Dim _Tag = Sender.Tag
        Select Case _Tag
            Case "Default"
                ' Resets the rows, applies the queued defaults and runs the search at once.
                Call FieldLoad()
                Call AddDefault()
                Call Find()
            Case "Clear"
                Call FieldLoad()
            Case "SQL"
                Call JS_MsgBox(Where, MsgBoxStyle.OkOnly, JS_MsgImage.Info, JS_MsgButton.OKOnly)
        End Select
    End Sub

    ''' <summary>
    ''' Attached to the parent form's KeyDown in Me_Load: F7 acts like the Select button only while
    ''' it is visible, and F8 runs the search.
    ''' </summary>
    Private Sub Me_KeyDown(sender As Object, e As KeyEventArgs)
        If Not Enabled Then Exit Sub
        If e.KeyCode = Keys.F7 Then
            If btnSelected.Visible Then
                RaiseEvent SelectedClick(sender, e)
            End If
        ElseIf e.KeyCode = Keys.F8 Then
            Call Find()
        End If
    End Sub

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim _Parent = ParentForm
        If _Parent Is Nothing Then Exit Sub
        ' Key handling is wired only when the hosting form is a JS_Form; otherwise F7 and F8 do
        ' nothing here.
        If Not TypeOf (_Parent) Is JS_Form Then Exit Sub
        PaForm = CType(_Parent, JS_Form)

        AddHandler PaForm.KeyDown, AddressOf Me_KeyDown
    End Sub

    Private Sub dgvList_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles dgvList.CustomDrawCell
        If Not e.Column.Name.Equals("DataValue") Then Exit Sub
        Select Case dgvList.GetRowCellValue(e.RowHandle, "DataType")
            Case 3
                If IsDate(e.CellValue) Then
                    ' Dates are shown in the current culture's short format, while the editor mask
                    ' below uses dd/MM/yyyy.
                    e.DisplayText = CDate(e.CellValue).ToShortDateString
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Chooses the value cell's editor from the row's DataType, using the same type groups as
    ''' GetWhere, so each cell gets an editor suited to the values that GetWhere will accept.
    ''' </summary>
    Private Sub dgvList_CustomRowCellEdit(sender As Object, e As DevExpress.XtraGrid.Views.Grid.CustomRowCellEditEventArgs) Handles dgvList.CustomRowCellEdit
        If Not e.Column.Name.Equals("DataValue") Then Exit Sub
        Select Case dgvList.GetRowCellValue(e.RowHandle, "DataType")
            Case 3
                With ItemDateEdit
                    .EditFormat.FormatString = "{0:dd/MM/yyyy}"
                    .DisplayFormat.FormatString = "{0:dd/MM/yyyy}"
                    .Mask.EditMask = "dd/MM/yyyy"
                    .Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTimeAdvancingCaret
                End With
                e.RepositoryItem = ItemDateEdit
            Case 1, 2
                e.RepositoryItem = ItemCalcEdit
            Case 5
                e.RepositoryItem = ItemCheckEdit
            Case Else
                e.RepositoryItem = ItemTextEdit
        End Select

    End Sub

    Private Sub btnTool_Click(sender As Object, e As EventArgs) Handles btnTool.Click
        If Not btnTool.MenuStrip Is Nothing Then
            ' Opens the tool menu just under the button's bottom-left corner, converted to screen
            ' coordinates.
            Dim _pPoint As New Point(0, btnTool.Height)
            _pPoint = btnTool.PointToScreen(_pPoint)
            btnTool.MenuStrip.Show(_pPoint, ToolStripDropDownDirection.BelowRight)
        End If
    End Sub
    Private Sub btnTool_MenuItemClick(sender As Object, e As EventArgs) Handles btnTool.MenuItemClick
        Dim _Tag = sender.Tag
        Select Case _Tag
            Case "Edit"
                With New AD_frmFindBarEditor
                    .FindID = FindID
                    .ShowDialog()
                End With
                ' After the editor dialog closes, the field rows are reloaded and defaults
                ' reapplied, which discards values typed earlier.
                FieldLoad()
                Call AddDefault()
            Case "Excel"
                ' With custom import the host handles the import entirely; otherwise the event
                ' fires only after the import dialog returns OK, once IsUpdate has been copied
                ' from it.
                If IsCustomImp Then
                    RaiseEvent MenuItemClick(sender, e)
                Else
                    With New JS_ImportExcel
                        .ExcelFile = Excel
                        .UpdateVisible = UpdateVisible
                        If .ShowDialog() = DialogResult.OK Then
                            IsUpdate = .IsUpdate
                            RaiseEvent MenuItemClick(sender, e)
                        End If
                    End With
                End If
            Case Else
                ' Items the host added through MenuItemAdd reach this branch and are passed on
                ' unchanged.
                RaiseEvent MenuItemClick(sender, e)

        End Select
    End Sub
    ''' <summary>
    ''' Lets the host add its own tool items; their clicks come back through MenuItemClick.
    ''' </summary>
    Public Sub MenuItemAdd(_Name As String, _Text As String, _Tag As String, Optional _Image As System.Drawing.Image = Nothing)
        btnTool.MenuItemAdd(_Name, _Text, _Tag, _Image)
        btnTool.ShowArrowButton = False
        btnTool.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
    End Sub
End Class
