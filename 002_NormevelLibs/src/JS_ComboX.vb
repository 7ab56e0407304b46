' A lookup-editor repository item whose columns come from rows in a shared combo-definition table
' matching ComboID, plus shortcut keys and a context menu that raise refresh, add and find events.
' Setting DataSource first loads columns, then rebuilds the default menu unless IsMenuHide is set,
' and only then passes the data to the base. The key handler records the editor that raised the
' key, and EditValue reads and writes go through that editor. Before any key press, EditValue
' returns an empty string and ignores writes.
Option Compare Text
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls

<ToolboxItem(False)> Public Class JS_ComboX
    Inherits DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Public Property ComboID As String = ""
    Public Property MenuID As String = ""
    Public Property IsMenuHide As Boolean = False
    Private Property LookUpEdit As LookUpEdit
    ''' <summary>
    ''' Works only on the editor captured in Me_KeyDown; until one is captured, the getter returns
    ''' "" and the setter does nothing.
    ''' </summary>
    Public Property EditValue As Object
        Get
            If LookUpEdit Is Nothing Then Return ""
            Return LookUpEdit.EditValue
        End Get
        Set(value As Object)
            If LookUpEdit Is Nothing Then Return
            LookUpEdit.EditValue = value
        End Set
    End Property
    ''' <summary>
    ''' Shadows the base property, so this ordering runs only when DataSource is set through a
    ''' JS_ComboX reference.
    ''' </summary>
    Public Shadows Property DataSource As Object
        Get
            Return MyBase.DataSource
        End Get
        Set(value As Object)
            ColumnLoad()
            MenuItemAdd()
            MyBase.DataSource = value
        End Set
    End Property
    ''' <summary>
    ''' _Member is compared ordinally. "Display" or "Value" binds one member, "Member" binds both,
    ''' and any other text leaves them unchanged.
    ''' </summary>
    Public Sub ColumnAdd(_ColField As String, _ColCaption As String, _ColWidth As Integer, Optional _Member As String = "")
        Dim col As New LookUpColumnInfo
        With col
            .FieldName = _ColField
            .Caption = _ColCaption
            .Width = _ColWidth
        End With
        MyBase.Columns.Add(col)
        If _Member.Equals("Display") Then
            Me.DisplayMember = _ColField
        ElseIf _Member.Equals("Value") Then
            Me.ValueMember = _ColField
        ElseIf _Member.Equals("Member") Then
            Me.DisplayMember = _ColField
            Me.ValueMember = _ColField
        End If
    End Sub
    ''' <summary>
    ''' Returns early in design mode, with an empty ComboID, or when columns already exist. This
    ''' keeps ColumnAdd columns and stops repeated DataSource sets from duplicating columns.
    ''' </summary>
    Private Sub ColumnLoad()
        If Me.IsDesignMode Then Return
        If JS_Funs.JS_IsNull(Me.ComboID, "").Equals("") Then Return
        If MyBase.Columns.Count > 0 Then Return
        ' Matches ComboID ignoring case; columns are added in the table's row order.
        Dim dtcol = From row In JS_Common.JS_cbData Where row.Field(Of String)("ComboID").Equals(Me.ComboID, StringComparison.CurrentCultureIgnoreCase) Select row
        MyBase.Columns.Clear()
        ' PopupWidth is rebuilt as the sum of column widths, e.g. widths 80 and 120 give 200.
        Me.PopupWidth = 0
        For Each dr As DataRow In dtcol.AsDataView.ToTable.Rows
            CreatCol(dr)
        Next
        ' The first column serves as both display and value member by default.
        If MyBase.Columns.Count > 0 Then
            Me.DisplayMember = MyBase.Columns(0).FieldName
            Me.ValueMember = MyBase.Columns(0).FieldName
        End If
    End Sub
    ''' <summary>
    ''' Format settings apply only when ColFormat is not an empty string. ColType 3 formats as date,
    ''' 2 as right-aligned numeric, and any other value as custom.
    ''' </summary>
    Private Sub CreatCol(_Row As DataRow)
        Dim col As New LookUpColumnInfo
        With col
            .FieldName = _Row("ColField")
            .Caption = _Row("ColCaption")
            .Width = _Row("ColWidth")
            If Not _Row("ColFormat").Equals("") Then
                Select Case _Row("ColType")
                    Case 3
                        .FormatType = FormatType.DateTime
                    Case 2
                        .Alignment = HorzAlignment.Far
                        .FormatType = FormatType.Numeric
                    Case Else
                        .FormatType = FormatType.Custom
                End Select
                .FormatString = _Row("ColFormat")
            End If
        End With
        MyBase.Columns.Add(col)
        Me.PopupWidth += col.Width
    End Sub
    Public Sub New()
        MyBase.New
        Me.Mask.BeepOnError = False
        Me.AllowMouseWheel = True

        Me.TextEditStyle = TextEditStyles.Standard
        Me.AcceptEditorTextAsNewValue = DefaultBoolean.False

        Me.AllowDropDownWhenReadOnly = DefaultBoolean.True
        Me.AllowNullInput = DefaultBoolean.True
        Me.CharacterCasing = CharacterCasing.Upper
        Me.CaseSensitiveSearch = False
        Me.SearchMode = SearchMode.AutoFilter

        ActivateDataSource()
        Me.UseDropDownRowsAsMaxCount = True
        Me.DropDownRows = 10
        Me.IsMenuHide = False
        Me.NullText = ""
    End Sub

    Public Event DataAdd As OnDataAdd
    Public Event DataFind As OnDataFind
    Public Event DataRefresh As OnDataRefresh
    Public Delegate Sub OnDataAdd()
    Public Delegate Sub OnDataFind()
    Public Delegate Sub OnDataRefresh()

    Public Sub ReLoad()
        RaiseEvent DataRefresh()
    End Sub

    Private Sub Me_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' A sender that is not a LookUpEdit sets this to Nothing, which disables EditValue again.
        LookUpEdit = TryCast(sender, LookUpEdit)
        If e.Control Then
            If e.KeyCode = Keys.V Then
                ' Ctrl+V puts the raw clipboard text in as the value.
                EditValue = Clipboard.GetText()
            End If
        Else
            If e.KeyCode = Keys.Delete Then
                EditValue = ""
            ElseIf e.KeyCode = Keys.F6 Then
                ' The combo editor opens only for a user role of 9 or more.
                If JS_Common.Js_UserRoles < 9 Then Return
                Dim frmCbEdit = New AD_frmComboEditor With {.ComboID = Me.ComboID}
                frmCbEdit.ShowDialog()
                frmCbEdit.Dispose()
            ElseIf e.KeyCode = Keys.F2 Then
                ' F2 raises DataAdd only when a MenuID is set.
                If Me.MenuID.Equals("") Then Return
                RaiseEvent DataAdd()
            ElseIf e.KeyCode = Keys.F3 Then
                RaiseEvent DataFind()
            ElseIf e.KeyCode = Keys.F5 Then
                RaiseEvent DataRefresh()
            End If
        End If
    End Sub
    Public Event MenuItemClick As OnMenuItemClick
    Private _MenuStrip As ContextMenuStrip
    Public Delegate Sub OnMenuItemClick(Sender As Object, e As EventArgs)
    ''' <summary>
    ''' Forwards any menu item's click; the sender is the ToolStripMenuItem, and its Tag tells the
    ''' items apart.
    ''' </summary>
    Private Sub MenuItem_Click(sender As Object, e As EventArgs)
        RaiseEvent MenuItemClick(sender, e)
    End Sub
    Public Sub MenuItemClear()
        If _MenuStrip Is Nothing Then Return
        _MenuStrip.Items.Clear()
    End Sub
    ''' <summary>
    ''' The default items only raise MenuItemClick; they do not raise DataRefresh, DataAdd or
    ''' DataFind themselves.
    ''' </summary>
    Private Sub MenuItemAdd()
        If IsMenuHide Then Return
        MenuItemClear()
        MenuItemAdd("mnuData", "Cập nhật lại dữ liệu (F5)", "mnuData", My.Resources.pagenext_16x16)
        MenuItemAdd("mnuAdd", "Thêm mới dữ liệu (F2)", "mnuAdd", My.Resources.Apply_16x16)
        MenuItemAdd("mnuFind", "Tìm kiếm dữ liệu (F3)", "mnuFind", My.Resources.Apply_16x16)
    End Sub
    Public Sub MenuItemAdd(_Name As String, _Text As String, _Tag As String, Optional _Image As Image = Nothing)
        ' The strip is created on first use and reassigned to ContextMenuStrip on every add.
        If _MenuStrip Is Nothing Then _MenuStrip = New ContextMenuStrip()
        Dim item As New ToolStripMenuItem
        With item
            .Name = _Name : .Text = _Text : .Tag = _Tag : .Image = _Image
        End With
        _MenuStrip.Items.Add(item)
        AddHandler item.Click, AddressOf MenuItem_Click
        Me.ContextMenuStrip = _MenuStrip
    End Sub
End Class
