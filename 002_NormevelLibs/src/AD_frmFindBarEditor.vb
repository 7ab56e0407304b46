' Edits the rows of one search definition, loaded for FindID, in a master-detail form where the
' tree list, the action bar and the detail controls all share List.ListBind, so moving in either
' list changes the row being edited. iStatus holds the mode: 0 with no rows, 1 browsing, 2 adding,
' 3 editing. Add, edit, undo and delete set it, and a successful save, auto-fill or reindex
' reloads everything through DataLoad. Load runs DataLoad before DataBind, so the bindings attach
' to the list loaded for FindID.
Option Compare Text

Imports DevExpress.Utils
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes

Public Class AD_frmFindBarEditor
    Inherits JS_Form

    Private Property List As New AD_clsFindBarEditor
    Public Property FindID As String
#Region "Functions"
    Private Sub ComboFunc()
        With cmbDataFunc
            .ComboID = ""
            .ColumnAdd("DataFunc", "Func", .Width, "")
            .Properties.DisplayMember = "DataFunc"
            .Properties.ValueMember = "DataFunc"
            .IsCanEdit = True
            .DataSource = JS_Common.JS_cbFindFunc.Copy
        End With
    End Sub
    Private Sub DataLoad()
        List.FindID = FindID
        List.ListLoad()
        With TreeList1
            .OptionsView.AutoWidth = False
            .OptionsBehavior.ReadOnly = True
            .OptionsDragAndDrop.DragNodesMode = DragNodesMode.Single
            .OptionsDragAndDrop.DropNodesMode = DropNodesMode.Default
            ' A row whose FindID equals another row's iRowID is shown as that row's child; the
            ' other rows become roots.
            .KeyFieldName = "iRowID"
            .ParentFieldName = "FindID"
            .DataSource = List.ListBind
        End With

        For i = 0 To TreeList1.Columns.Count - 1
            Select Case TreeList1.Columns(i).FieldName
                Case "DataValue"
                    TreeList1.Columns(i).Visible = False
                Case Else
                    TreeList1.Columns(i).BestFit()
            End Select
        Next
        TreeList1.Columns("DataCaption").Width = 300
        JS_ActionBar1.DataSource = List.ListBind
        TreeList1.ExpandAll()
        ' With no rows the form stays in mode 0; otherwise it browses in mode 1.
        iStatus = IIf(List.ListCount() > 0, 1, 0)
    End Sub
    Private Sub DataBind()
        nudiRowID.DataBindings.Add(New Binding("Value", List.ListBind, "iRowID", True))
        txtDataFind.DataBindings.Add(New Binding("Text", List.ListBind, "DataFind", True))
        txtDataField.DataBindings.Add(New Binding("Text", List.ListBind, "DataField", True))
        txtDataCaption.DataBindings.Add(New Binding("Text", List.ListBind, "DataCaption", True))
        nudDataType.DataBindings.Add(New Binding("Value", List.ListBind, "DataType", True))
        cmbDataFunc.DataBindings.Add(New Binding("Text", List.ListBind, "DataFunc", True))
        nudiRow.DataBindings.Add(New Binding("Value", List.ListBind, "iRow", True))
    End Sub
    ''' <summary>
    ''' Returns False when any validation reports an error. Or, not OrElse, runs every check, so all
    ''' empty fields get marked at once rather than only the first.
    ''' </summary>
    Private Function BefSave() As Boolean
        JS_Common.JS_ErrorPro.Clear()
        List.ListWrite()
        If JS_Funs.JS_ErrorValidate(txtDataFind, "") Or JS_Funs.JS_ErrorValidate(txtDataField, "") Or JS_Funs.JS_ErrorValidate(txtDataCaption, "") Or
            JS_Funs.JS_ErrorValidate(cmbDataFunc, "") Or JS_Funs.JS_ErrorValidate(nudDataType, "") Or JS_Funs.JS_ErrorValidate(nudiRow, "") Then
            Return False
        End If
        Return True
    End Function
#End Region

    Private Sub Me_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        If MenuAllow Is Nothing Then MenuAllow = New JS_MenuAllow
        ' Only users whose role is 9 may add, delete or edit.
        MenuAllow.IsAdd = JS_Common.Js_UserRoles = 9
        MenuAllow.IsDel = JS_Common.Js_UserRoles = 9
        MenuAllow.IsEdit = JS_Common.Js_UserRoles = 9
        txtFindID.Text = FindID
        ComboFunc()
        DataLoad()
        DataBind()
        nudiRow.MinValue = 0
        nudiRow.MaxValue = 50
        nudDataType.MinValue = 0
        nudDataType.MaxValue = 50
        ' A width of zero hides the row-ID box, but it stays bound to iRowID.
        nudiRowID.Width = 0
    End Sub

    Private Sub txtDataFind_Validated(sender As Object, e As System.EventArgs) Handles txtDataFind.Validated
        ' Derives the field name only while adding or editing. For example, "t.Name" gives "Name"
        ' and "a.b.c" gives "b.c", because only the text after the first dot is kept; text with no
        ' dot is copied whole.
        If iStatus <= 1 Then Return
        If txtDataFind.Text.ToString.Contains(".") Then
            Dim iPoint As Integer = txtDataFind.Text.ToString.IndexOf(".")
            txtDataField.Text = txtDataFind.Text.ToString.Substring(iPoint + 1, txtDataFind.Text.ToString.Length - iPoint - 1)
        Else
            txtDataField.Text = txtDataFind.Text
        End If
    End Sub
    Private Sub JS_ActionBar1_ClickAdd(Sender As Object, e As System.EventArgs) Handles JS_ActionBar1.ClickAdd
        iStatus = 2
        List.ListAdd()
        txtDataFind.Focus()
    End Sub
    Private Sub JS_ActionBar1_ClickDel(Sender As Object, e As System.EventArgs) Handles JS_ActionBar1.ClickDel
        With List
            ' When ListDel succeeds, the current row is removed from the binding and AcceptChanges
            ' clears its pending state in ListData.
            If .ListDel Then
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges()
                iStatus = IIf(List.ListCount() > 0, 1, 0)
            End If
        End With
    End Sub
    Private Sub JS_ActionBar1_ClickEdit(Sender As Object, e As System.EventArgs) Handles JS_ActionBar1.ClickEdit
        iStatus = 3
        txtDataFind.Focus()
    End Sub
    Private Sub JS_ActionBar1_ClickSave(Sender As Object, e As System.EventArgs) Handles JS_ActionBar1.ClickSave
        If Not BefSave() Then Return
        With List
            If .ListSave Then DataLoad()
        End With

    End Sub
    Private Sub JS_ActionBar1_ClickUndo(Sender As Object, e As System.EventArgs) Handles JS_ActionBar1.ClickUndo
        ' Undoing an add drops the new row, while undoing an edit rejects every unsaved change in
        ' ListData. Either way, the row position returns to the one the action bar recorded before
        ' the action.
        Select Case iStatus
            Case 2
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges()
                iStatus = IIf(List.ListCount() > 0, 1, 0)
            Case 3
                List.ListData.RejectChanges()
                iStatus = 1
        End Select
        If List.ListBind.Position <> JS_ActionBar1.PositionOld Then
            List.ListBind.Position = JS_ActionBar1.PositionOld
        End If
    End Sub
    Private Sub JS_ActionBar1_StatusChanged(Sender As Object, e As System.EventArgs) Handles JS_ActionBar1.StatusChanged
        ' The tree can only be used while CanClose is True.
        TreeList1.Enabled = CanClose
    End Sub
    Private Sub btnAuto_Click(sender As Object, e As System.EventArgs) Handles btnAuto.Click
        List.ListAuto()
        DataLoad()
    End Sub
    ''' <summary>
    ''' Numbers only the top-level nodes, in display order, so three roots get 1, 2 and 3. Child
    ''' rows keep their iRow, and the reload then shows the new order.
    ''' </summary>
    Private Sub btnIndex_Click(sender As Object, e As System.EventArgs) Handles btnIndex.Click
        Dim i As Integer = 0
        For Each node As TreeListNode In TreeList1.Nodes
            i += 1
            With List
                .ListIndex(node.Item("iRowID"), i)
            End With
        Next
        DataLoad()
    End Sub
End Class
