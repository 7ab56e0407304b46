' Extends a DevExpress lookup editor. Its columns come from definition rows matched by ComboID.
' Its data table is keyed on the value member. Its keyboard shortcuts and context menu raise
' events so the host form can reload, add or find data. Assigning DataSource drives the setup in
' order: it loads the columns if none exist, rebuilds the default menu, then sets the primary key
' that ItemRow relies on. F2, F5 and the data and add menu items raise AftRefresh after their own
' event.
Option Compare Text
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils
<ToolboxItem(True)> Public Class JS_Combo
    Inherits LookUpEdit
    Public Delegate Sub OnAftRefresh()
    Public Delegate Sub OnDataAdd()
    Public Delegate Sub OnDataFind()
    Public Delegate Sub OnDataRefresh()
    Public Delegate Sub OnMenuItemClick(ByVal Sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Selects which column definition rows ColumnLoad reads; while it is empty no columns are
    ''' generated.
    ''' </summary>
    Public Property ComboID As String = ""
    ''' <summary>
    ''' When empty, F2 does nothing.
    ''' </summary>
    Public Property MenuID As String = ""
    Public Property IsCanEdit As Boolean
    ''' <summary>
    ''' When set, the default context menu is not rebuilt on DataSource assignment.
    ''' </summary>
    Public Property IsMenuHide As Boolean
    ''' <summary>
    ''' Counts rows only when the source is a DataTable; any other source, or none, yields 0.
    ''' </summary>
    Public Overloads ReadOnly Property ItemCount As Integer
        Get
            Dim tbl As DataTable
            If TypeOf (Properties.DataSource) Is DataTable Then
                tbl = TryCast(Properties.DataSource, DataTable) : If Not tbl Is Nothing Then Return tbl.Rows.Count Else Return 0
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Rows.Find needs the primary key that the DataSource setter puts on the ValueMember column,
    ''' so lookups by key text work only after that assignment.
    ''' </summary>
    Default Public Overloads ReadOnly Property ItemRow(ByVal KeyID As String) As DataRow
        Get
            Dim tbl As DataTable
            If TypeOf (Properties.DataSource) Is DataTable Then
                tbl = TryCast(Properties.DataSource, DataTable) : If Not tbl Is Nothing Then Return tbl.Rows.Find(KeyID) Else Return Nothing
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public Overloads Property DataSource As Object
        Get
            Return MyBase.Properties.DataSource
        End Get
        Set(value As Object)
            ' Columns must exist before the source is bound, because ColumnLoad also picks the
            ' first column as the value member used for the key below.
            ColumnLoad()
            MenuItemAdd()
            MyBase.Properties.DataSource = value
            If TypeOf value Is DataTable AndAlso Not value Is Nothing Then
                ' Keys the table on ValueMember, so a duplicate value in that column makes this
                ' assignment fail.
                value.PrimaryKey = New DataColumn() {value.Columns(MyBase.Properties.ValueMember)}
            End If
        End Set
    End Property
    ''' <summary>
    ''' _Member is compared with String.Equals, which is case-sensitive even under Option Compare
    ''' Text. Any value other than Display, Value or Member only adds the column. Calling this
    ''' before DataSource is set makes ColumnLoad skip its own columns.
    ''' </summary>
    Public Sub ColumnAdd(ByVal _ColField As String, ByVal _ColCaption As String, ByVal _ColWidth As Integer, Optional ByVal _Member As String = "")
        Dim _Column As New LookUpColumnInfo
        With _Column
            .FieldName = _ColField
            .Caption = _ColCaption
            .Width = _ColWidth
        End With
        Me.Properties.Columns.Add(_Column)
        If _Member.Equals("Display") Then
            Properties.DisplayMember = _ColField
        ElseIf _Member.Equals("Value") Then
            Properties.ValueMember = _ColField
        ElseIf _Member.Equals("Member") Then
            Properties.DisplayMember = _ColField
            Properties.ValueMember = _ColField
        End If
    End Sub
    Private Sub ColumnLoad()
        If IsDesignMode Then Exit Sub
        If JS_IsNull(ComboID, "").Equals("") Then Exit Sub
        ' Columns are generated only once, and manually added columns take precedence.
        If Properties.Columns.Count > 0 Then Exit Sub
        Dim _Rows1 = From row In JS_cbData Where row.Field(Of String)("ComboID").Equals(ComboID, StringComparison.CurrentCultureIgnoreCase) Select row
        Dim _Rows = From row In _Rows1 Select row
        ' The width is reset so that CreatCol can sum the column widths; for example, widths 80
        ' and 120 give a popup of 200.
        Properties.PopupWidth = 0
        Properties.Columns.Clear()
        For Each _R As DataRow In _Rows.AsDataView.ToTable.Rows
            CreatCol(_R)
        Next
        If Properties.Columns.Count > 0 Then
            With Properties
                ' The first defined column serves as both the shown and the stored value.
                .DisplayMember = .Columns(0).FieldName
                .ValueMember = .Columns(0).FieldName
            End With
        End If
    End Sub
    Private Sub CreatCol(ByVal _Row As DataRow)
        Dim _Column As New LookUpColumnInfo
        With _Column
            .FieldName = _Row("ColField") : .Caption = _Row("ColCaption") : .Width = _Row("ColWidth")
            ' Format settings apply only when a format string is given. Type 3 means date, type 2
            ' means right-aligned number, and anything else uses a custom format.
            If Not _Row("ColFormat").Equals("") Then
                Select Case _Row("ColType")
                    Case 3 : .FormatType = FormatType.DateTime
                    Case 2 : .Alignment = HorzAlignment.Far : .FormatType = FormatType.Numeric
                    Case Else : .FormatType = FormatType.Custom
                End Select
                .FormatString = _Row("ColFormat")
            End If
        End With
        With Me.Properties
            .Columns.Add(_Column)
            .PopupWidth += _Column.Width
        End With
    End Sub
    Sub New()
        MyBase.New()
        IsCanEdit = False : IsMenuHide = False : Text = ""
        Properties.Mask.BeepOnError = False : Me.EnterMoveNextControl = True
        Properties.AcceptEditorTextAsNewValue = DefaultBoolean.False
        Properties.AllowDropDownWhenReadOnly = DefaultBoolean.True
        Properties.AllowMouseWheel = True : Properties.AllowNullInput = DefaultBoolean.True
        ' Typed text is upper-cased, and the drop-down filters rows as the user types, showing at
        ' most 10 rows.
        Properties.CharacterCasing = CharacterCasing.Upper
        Properties.CaseSensitiveSearch = False : Properties.SearchMode = SearchMode.AutoFilter
        Properties.UseDropDownRowsAsMaxCount = True : Properties.DropDownRows = 10
        Me.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged
        Font = New Font("Tahoma", 9, FontStyle.Regular, GraphicsUnit.Point, 0)
        IsCanEdit = False : IsMenuHide = False
    End Sub
    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
        MyBase.OnGotFocus(e)
        Me.SelectAll()
    End Sub
    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        If e.Control Then
            If e.KeyCode = Keys.V Then
                ' Pasting sets the value directly, so the text must match a key to select a row.
                EditValue = Clipboard.GetText()
            ElseIf e.KeyCode = Keys.C Then
                If EditValue IsNot Nothing AndAlso Not IsDBNull(EditValue) AndAlso CStr(EditValue) <> "" Then Clipboard.SetText(EditValue)
            End If
        Else
            Select Case e.KeyCode
                Case Keys.Delete
                    ' Clearing goes through the Text setter, so a single data binding receives the
                    ' empty value at once.
                    Text = "" : DoClosePopup(PopupCloseMode.Immediate)
                Case Keys.F6
                    ' Only users with a role of 9 or higher can open the column editor for this
                    ' ComboID.
                    If JS_Common.Js_UserRoles < 9 Then Exit Sub
                    Using _frm As New AD_frmComboEditor With {.ComboID = Me.ComboID}
                        _frm.ShowDialog()
                    End Using
                Case Keys.F2
                    If MenuID.Equals("") Then Exit Sub
                    ' AftRefresh follows DataAdd so that listeners can reload after an add.
                    RaiseEvent DataAdd() : RaiseEvent AftRefresh()
                Case Keys.F3
                    RaiseEvent DataFind()
                Case Keys.F5
                    RaiseEvent DataRefresh() : RaiseEvent AftRefresh()
            End Select
        End If
    End Sub
    Public Sub ReLoad()
        ' Unlike F5, this does not raise AftRefresh.
        RaiseEvent DataRefresh()
    End Sub
    Public Overloads Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            Dim _Old As Object = Me.EditValue
            Me.EditValue = value
            ' With exactly one binding, a changed value is written to the source at once (as JS_TextBox does).
            If Me.DataBindings.Count = 1 AndAlso Not Equals(_Old, Me.EditValue) Then Me.DataBindings(0).WriteValue()
        End Set
    End Property
    Public Shadows Event DataAdd As OnDataAdd
    Public Shadows Event DataFind As OnDataFind
    Public Shadows Event DataRefresh As OnDataRefresh
    Public Shadows Event AftRefresh As OnAftRefresh
    Dim _MenuStrip As ContextMenuStrip
    Public Event MenuItemClick As OnMenuItemClick
    'sự kiện khi click vào menu
    Private Sub MenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Every item reports through MenuItemClick, and only the data and add items then raise
        ' AftRefresh. The sender's Name is late-bound.
        RaiseEvent MenuItemClick(sender, e)
        If sender.Name.Equals("mnuData") OrElse sender.Name.Equals("mnuAdd") Then RaiseEvent AftRefresh()
    End Sub
    Public Sub MenuItemClear()
        If _MenuStrip Is Nothing Then Exit Sub
        _MenuStrip.Items.Clear()
    End Sub
    Private Sub MenuItemAdd()
        If IsMenuHide Then Exit Sub
        ' Existing items, including custom ones, are removed before the three defaults are added.
        MenuItemClear()
        MenuItemAdd("mnuData", "Cập nhật lại dữ liệu (F5)", "mnuData", My.Resources.pagenext_16x16)
        MenuItemAdd("mnuAdd", "Thêm mới dữ liệu (F2)", "mnuAdd", My.Resources.Apply_16x16)
        MenuItemAdd("mnuFind", "Tìm kiếm dữ liệu (F3)", "mnuFind", My.Resources.Apply_16x16)
    End Sub
    Public Sub MenuItemAdd(ByVal _Name As String, ByVal _Text As String, ByVal _Tag As String, Optional _Image As Image = Nothing)
        ' The strip is created lazily and is reassigned to the control on every add.
        If _MenuStrip Is Nothing Then _MenuStrip = New ContextMenuStrip
        Dim itm0 As New ToolStripMenuItem
        With itm0
            .Name = _Name : .Text = _Text : .Tag = _Tag : .Image = _Image
        End With
        _MenuStrip.Items.Add(itm0) : AddHandler itm0.Click, AddressOf MenuItem_Click
        Me.ContextMenuStrip = _MenuStrip
    End Sub
End Class
