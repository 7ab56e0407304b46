' A form for viewing and editing the column definitions of one combo, identified by ComboID, which
' the caller sets before the form loads. On load it sets edit rights, then DataLoad fills an
' AD_clsComboEditor and binds its ListBind to the tree list and the action bar. DataBind then ties
' the editor controls to that same ListBind, so they follow the selected row. The action bar's
' add, delete, save and undo events run through Combo, and a successful delete or save reloads the
' list.
Imports Normevel.Libs.JS_Funs
Imports Normevel.Libs.JS_Common

Public Class AD_frmComboEditor
    Inherits JS_Form
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Private Property Combo As New AD_clsComboEditor
    Public Property ComboID As String
    ''' <summary>
    ''' Refreshes the rows from Combo; it runs on load, after a successful save or delete, and on
    ''' undo.
    ''' </summary>
    Private Sub DataLoad()
        Combo.ComboID = ComboID
        Combo.ListLoad()
        With TreeList1
            .OptionsView.AutoWidth = False
            .OptionsBehavior.ReadOnly = True
            .KeyFieldName = "RowID"
            ' The tree nests rows by matching each row's ComboID against another row's RowID.
            .ParentFieldName = "ComboID"
            .DataSource = Combo.ListBind
        End With
        TreeList1.Columns("ColField").Width = 150
        TreeList1.Columns("ColCaption").Width = 300
        JS_ActionBar1.DataSource = Combo.ListBind
        TreeList1.ExpandAll()
        ' Sets status 1 when any rows were loaded and 0 when the list is empty.
        iStatus = IIf(Combo.ListCount() > 0, 1, 0)
    End Sub
    Private Sub DataBind()
        txtColField.DataBindings.Add(New Binding("Text", Combo.ListBind, "ColField", True))
        txtColCaption.DataBindings.Add(New Binding("Text", Combo.ListBind, "ColCaption", True))
        nudColIndex.DataBindings.Add(New Binding("Value", Combo.ListBind, "ColIndex", True))
        nudColWidth.DataBindings.Add(New Binding("Value", Combo.ListBind, "ColWidth", True))
        txtColFormat.DataBindings.Add(New Binding("Text", Combo.ListBind, "ColFormat", True))
        nudColType.DataBindings.Add(New Binding("Value", Combo.ListBind, "ColType", True))
    End Sub
    Private Function BefSave() As Boolean
        JS_ErrorPro.Clear()
        ' Or, unlike OrElse, runs all three checks even after one fails.
        If JS_ErrorValidate(txtColField, "") Or JS_ErrorValidate(txtColCaption, "") Or JS_ErrorValidate(nudColIndex, "") Then Return False
        Return True
    End Function
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If MenuAllow Is Nothing Then MenuAllow = New JS_MenuAllow
        ' Add, delete and edit are allowed only when the user role equals 9.
        MenuAllow.IsAdd = Js_UserRoles = 9
        MenuAllow.IsDel = Js_UserRoles = 9
        MenuAllow.IsEdit = Js_UserRoles = 9
        DataLoad()
        DataBind()
        nudColIndex.MinValue = 0
        nudColIndex.MaxValue = 50
        nudColWidth.MinValue = 0
        nudColIndex.MaxValue = 50
        nudColType.MinValue = 0
        nudColType.MaxValue = 4
    End Sub
    Private Sub JS_ActionBar1_ClickAdd(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickAdd
        iStatus = JS_Status.Add
        Combo.ListData.Rows.Add()
        ' The new row is appended, so with 3 rows the count becomes 4 and the position moves to
        ' index 3.
        JS_ActionBar1.Position = Combo.ListCount() - 1
        txtColField.Focus()
        ' The new row's ColIndex defaults to the row count, 4 in that example.
        nudColIndex.Value = Combo.ListCount()
        nudColType.Value = 4
    End Sub
    Private Sub JS_ActionBar1_ClickDel(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickDel
        With Combo
            ' Delete picks the row by the ColField text shown for the current record.
            .ColField = txtColField.Text
            If .ListDel Then DataLoad()
        End With
    End Sub
    Private Sub JS_ActionBar1_ClickEdit(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEdit
        iStatus = JS_Status.Edit
    End Sub
    Private Sub JS_ActionBar1_ClickSave(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSave
        If Not BefSave() Then Return
        With Combo
            .ComboID = ComboID
            .ColField = txtColField.Text
            .ColCaption = txtColCaption.Text
            .ColWidth = nudColWidth.Value
            .ColIndex = nudColIndex.Value
            .ColType = nudColType.Value
            .ColFormat = txtColFormat.Text
            ' Reloads only when ListSave reports success, so failed edits stay on screen.
            If .ListSave Then DataLoad()
        End With
    End Sub
    Private Sub JS_ActionBar1_ClickUndo(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickUndo
        DataLoad()
    End Sub
    Private Sub JS_ActionBar1_StatusChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.StatusChanged
        TreeList1.Enabled = CanClose
    End Sub

End Class
