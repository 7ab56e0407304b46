' A form that edits the stored column layout of one grid, chosen by GridID, through an
' AD_clsGridEditor whose ListBind feeds the tree, the action bar and every edit control, so all of
' them follow one current row. Load sets up the tree, fills the list, then binds the fields.
' Action bar events set iStatus: 2 on add, 3 on edit, otherwise 1 or 0 depending on whether rows
' exist. Undo and the ColName handler read that status. Save, reindex and auto-fill each write
' through the list and then call DataLoad again.
Option Compare Text
Imports DevExpress.Utils
Imports System.Windows.Forms

Public Class AD_frmGridEditor : Inherits JS_Form
    ''' <summary>
    ''' Shared by every handler below. Its ListBind is the single source of position for the tree
    ''' and the bound controls.
    ''' </summary>
    Private Property List As New AD_clsGridEditor
    Public Property GridID As String
    ''' <summary>
    ''' Late-bound, so btnAuto reads DataSource at run time. When it is Nothing, auto-fill does
    ''' nothing.
    ''' </summary>
    Public Property GridView As Object
#Region "Local"
    ''' <summary>
    ''' The tree is read-only and only navigates and drags rows. Values are changed in the bound
    ''' controls.
    ''' </summary>
    Private Sub IniTree()
        With TreeList1
            .OptionsSelection.KeepSelectedOnClick = False
            .OptionsView.AutoWidth = False
            .OptionsBehavior.ReadOnly = True
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.MultiSelectMode = DevExpress.XtraTreeList.TreeListMultiSelectMode.RowSelect
            .OptionsDragAndDrop.DragNodesMode = DevExpress.XtraTreeList.DragNodesMode.Multiple
            .OptionsDragAndDrop.DropNodesMode = DevExpress.XtraTreeList.DropNodesMode.Default
        End With
    End Sub
    ''' <summary>
    ''' GridID must be set before ListLoad. iRowID as key and GridID as parent field let DevExpress
    ''' nest a row under the row whose iRowID equals its GridID.
    ''' </summary>
    Private Sub DataLoad()
        List.GridID = GridID
        List.ListLoad()
        JS_ActionBar1.DataSource = List.ListBind
        With TreeList1
            .BeginUpdate()
            .DataSource = List.ListBind
            .KeyFieldName = "iRowID"
            .ParentFieldName = "GridID"
            ' Select Case compares under Option Compare Text, so these field names match
            ' regardless of case. Grid-level fields are hidden and the rest are fitted.
            For n As Integer = 0 To .Columns.Count - 1
                Select Case .Columns(n).FieldName
                    Case "GridName", "IsReadOnly", "IsCount", "IsFilterRow", "IsGroupPanel", "IsShowFooter"
                        .Columns(n).Visible = False
                    Case "ColCount"
                        .Columns(n).Visible = False
                    Case Else
                        .Columns(n).BestFit()
                End Select
            Next n
            .Columns("ColCaption").Width = 200
            .ExpandAll()
            .BestFitColumns()
            ' Closes the BeginUpdate above, so the tree redraws once after all column changes.
            .EndUpdate()
            .ResumeLayout(False)
        End With
        ' Sets status 1 when rows exist and 0 when the list is empty.
        iStatus = IIf(List.ListCount > 0, 1, 0)
    End Sub
    ''' <summary>
    ''' Must run only once, after DataLoad, because WinForms rejects a second binding to the same
    ''' control property.
    ''' </summary>
    Private Sub DataBind()
        txtGridName.DataBindings.Add(New Binding("Text", List.ListBind, "GridName", True))
        chkIsReadOnly.DataBindings.Add(New Binding("Checked", List.ListBind, "IsReadOnly", True))
        chkIsCount.DataBindings.Add(New Binding("Checked", List.ListBind, "IsCount", True))
        chkIsFilterRow.DataBindings.Add(New Binding("Checked", List.ListBind, "IsFilterRow", True))
        chkIsGroupPanel.DataBindings.Add(New Binding("Checked", List.ListBind, "IsGroupPanel", True))
        chkIsShowFooter.DataBindings.Add(New Binding("Checked", List.ListBind, "IsShowFooter", True))
        txtColCount.DataBindings.Add(New Binding("Text", List.ListBind, "ColCount", True))

        ' Keeps the row key bound so its value follows navigation. Load shrinks this control to
        ' zero width.
        nudiRowID.DataBindings.Add(New Binding("Value", List.ListBind, "iRowID", True))
        txtColName.DataBindings.Add(New Binding("Text", List.ListBind, "ColName", True))
        txtColField.DataBindings.Add(New Binding("Text", List.ListBind, "ColField", True))
        txtColCaption.DataBindings.Add(New Binding("Text", List.ListBind, "ColCaption", True))

        nudColWidth.DataBindings.Add(New Binding("Value", List.ListBind, "ColWidth", True))
        nudColType.DataBindings.Add(New Binding("Value", List.ListBind, "ColType", True))
        nudColEditor.DataBindings.Add(New Binding("Value", List.ListBind, "ColEditor", True))
        txtColFormat.DataBindings.Add(New Binding("Text", List.ListBind, "ColFormat", True))
        nudColIndex.DataBindings.Add(New Binding("Value", List.ListBind, "ColIndex", True))
        txtColTips.DataBindings.Add(New Binding("Text", List.ListBind, "ColTips", True))
        nudNumMin.DataBindings.Add(New Binding("Value", List.ListBind, "NumMin", True))
        nudNumMax.DataBindings.Add(New Binding("Value", List.ListBind, "NumMax", True))
        chkIsSum.DataBindings.Add(New Binding("Checked", List.ListBind, "IsSum", True))
        chkIsGroup.DataBindings.Add(New Binding("Checked", List.ListBind, "IsGroup", True))
        chkIsMerge.DataBindings.Add(New Binding("Checked", List.ListBind, "IsMerge", True))
        chkIsAllowEdit.DataBindings.Add(New Binding("Checked", List.ListBind, "IsAllowEdit", True))
        chkIsFixed.DataBindings.Add(New Binding("Checked", List.ListBind, "IsFixed", True))
        chkIsFixedWidth.DataBindings.Add(New Binding("Checked", List.ListBind, "IsFixedWidth", True))
        chkIsVisible.DataBindings.Add(New Binding("Checked", List.ListBind, "IsVisible", True))
    End Sub
    ''' <summary>
    ''' Every call is joined with Or, which does not short-circuit, so all empty required fields are
    ''' marked in one pass. A True result from JS_ErrorValidate means that field failed.
    ''' </summary>
    Private Function BefSave() As Boolean
        JS_ErrorPro.Clear()
        List.ListWrite()
        If JS_ErrorValidate(txtGridName, "") Or JS_ErrorValidate(txtColName, "") Or JS_ErrorValidate(txtColField, "") Or JS_ErrorValidate(txtColCaption, "") _
            Or JS_ErrorValidate(nudColType, "") Or JS_ErrorValidate(nudColIndex, "") Or JS_ErrorValidate(txtColTips, "") Then
            Return False
        End If
        ' ColCount is required only when counting is switched on.
        If chkIsCount.Checked Then
            If JS_ErrorValidate(txtColCount, "") Then Return False
        End If
        ' Runs after the empty-field checks, so a duplicate is reported only once the required
        ' fields are filled.
        If List.ListExists Then
            JS_ErrorPro.SetIconAlignment(txtColName, ErrorIconAlignment.MiddleLeft)
            JS_ErrorPro.SetError(txtColName, "Column Name bị trùng.")
            Return False
        End If
        Return True
    End Function
#End Region
#Region "Form"
    ''' <summary>
    ''' The order matters: DataLoad fills ListBind before DataBind binds to it. Add, delete and edit
    ''' rights are granted only for role 9.
    ''' </summary>
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If MenuAllow Is Nothing Then MenuAllow = New JS_MenuAllow
        txtGridID.Text = GridID
        MenuAllow.IsAdd = Js_UserRoles = 9
        MenuAllow.IsDel = Js_UserRoles = 9
        MenuAllow.IsEdit = Js_UserRoles = 9
        Call IniTree()
        Call DataLoad()
        Call DataBind()
        nudColType.MinValue = 0
        nudColType.MaxValue = 50
        nudColWidth.MinValue = 0
        nudColWidth.MaxValue = 500
        nudColIndex.MinValue = 0
        nudColIndex.MaxValue = 500
        nudiRowID.Width = 0
    End Sub
    ''' <summary>
    ''' Status is set to 2 before ListAdd. When the new row is the only one, it is the grid row and
    ''' the grid name gets focus. Otherwise it is a column, defaulted to visible and not editable.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickAdd(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickAdd
        iStatus = 2
        List.ListAdd()
        If List.ListCount = 1 Then
            txtGridName.Focus()
        Else
            chkIsAllowEdit.Checked = False
            chkIsVisible.Checked = True
            txtColName.Focus()
        End If
    End Sub
    ''' <summary>
    ''' AcceptChanges after RemoveAt stops the removal from staying pending, so a later
    ''' RejectChanges cannot bring the row back. Example: with one row left and PositionOld 2, Count
    ''' 1 &lt; 2, so it moves to the last row.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickDel(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickDel
        With List
            If .ListDel Then
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges()
                iStatus = IIf(.ListCount > 0, 1, 0)
                If List.ListBind.Count < JS_ActionBar1.PositionOld Then
                    List.ListBind.MoveLast()
                Else
                    List.ListBind.Position = JS_ActionBar1.PositionOld
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Only switches status. Edits go straight into the bound controls and can be reverted by Undo.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickEdit(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEdit
        iStatus = 3
    End Sub
    ''' <summary>
    ''' Needs a non-empty GridID and a passing BefSave. A successful ListSave reloads the list,
    ''' which also resets the status.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickSave(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSave
        If JS_IsNull(GridID, "").Equals("") Then Exit Sub
        If BefSave() = False Then Exit Sub
        With List
            .GridID = GridID
            If .ListSave() Then
                Call DataLoad()
            End If
        End With
    End Sub
    ''' <summary>
    ''' In add mode the unsaved new row is removed. In edit mode RejectChanges reverts every unsaved
    ''' change in the table. Any other status only restores the position.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickUndo(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickUndo
        Select Case iStatus
            Case 2
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges()
                iStatus = IIf(List.ListCount > 0, 1, 0)
            Case 3
                List.ListData.RejectChanges()
                iStatus = 1
        End Select
        If List.ListBind.Position <> JS_ActionBar1.PositionOld Then
            List.ListBind.Position = JS_ActionBar1.PositionOld
        End If
    End Sub
    ''' <summary>
    ''' Both controls are driven by the same CanClose value, so the tree and the tooltip box are
    ''' never usable at the same time.
    ''' </summary>
    Private Sub JS_ActionBar1_StatusChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.StatusChanged
        With TreeList1
            .Enabled = CanClose
        End With
        txtColTips.Enabled = Not CanClose
    End Sub
    ''' <summary>
    ''' TreeList1.Nodes holds only root nodes, so only top-level rows are numbered, 1, 2, 3… in
    ''' their current display order. Example: dragging the third root to the top gives it 1.
    ''' </summary>
    Private Sub btnIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIndex.Click
        Dim SeqID As Integer = 0
        For Each tSelect As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeList1.Nodes
            SeqID = SeqID + 1
            With List
                .ListIndex(CInt(tSelect.Item("iRowID")), SeqID)
            End With
        Next
        Call DataLoad()
    End Sub
    ''' <summary>
    ''' Only while adding or editing (status above 1) does the typed name copy into ColField. Values
    ''' arriving from navigation while browsing leave it alone.
    ''' </summary>
    Private Sub txtColName_TextChanged(sender As Object, e As EventArgs) Handles txtColName.TextChanged
        If iStatus <= 1 Then Exit Sub
        txtColField.Text = txtColName.Text
    End Sub
    Private Sub btnTooltipbtnFill_Click(sender As Object, e As EventArgs) Handles btnTooltip.Click
        txtColTips.Text = txtColCaption.Text
    End Sub
    ''' <summary>
    ''' The DataTable is resolved from a DataTable, a DataView, or a BindingSource wrapping either
    ''' one. Any other source leaves dt as Nothing and exits. Columns whose names contain RowID,
    ''' KeyID or View are skipped.
    ''' </summary>
    Private Sub btnAuto_Click(sender As Object, e As EventArgs) Handles btnAuto.Click
        If GridView Is Nothing Then Exit Sub
        If GridView.DataSource Is Nothing Then Exit Sub
        Dim dt As DataTable = Nothing
        If TypeOf GridView.DataSource Is DataTable Then
            dt = TryCast(GridView.DataSource, DataTable)
        ElseIf TypeOf GridView.DataSource Is DataView Then
            Dim view As DataView
            view = TryCast(GridView.DataSource, DataView)
            dt = view.Table
        ElseIf TypeOf GridView.DataSource Is BindingSource Then
            Dim source As BindingSource
            source = TryCast(GridView.DataSource, BindingSource)
            If TypeOf source.DataSource Is DataTable Then
                dt = TryCast(source.DataSource, DataTable)
            ElseIf TypeOf source.DataSource Is DataView Then
                Dim view As DataView
                view = TryCast(source.DataSource, DataView)
                dt = view.Table
            End If
        End If
        If dt Is Nothing Then Exit Sub
        For Each dc As DataColumn In dt.Columns
            If dc.ColumnName.Contains("RowID") Then Continue For
            If dc.ColumnName.Contains("KeyID") Then Continue For
            If dc.ColumnName.Contains("View") Then Continue For
            With List
                .GridID = GridID
                Dim strFLD As String = dc.ColumnName
                Dim intWDT As Integer = 100
                Dim bytTYP As Byte
                Dim bytEDT As Byte
                Dim strCFM As String
                Dim boIsMRG As Boolean
                ' Qty is tested first, so "QtyBaseAmt" gets format Q. Example: "BaseAmtTotal"
                ' gives type 2, format "B" and merge on. A name with no match becomes type 4 with
                ' an empty format. Every column gets width 100 and editor 0.
                If dc.ColumnName.Contains("Qty") Then
                    bytTYP = 2 ' Decimal
                    strCFM = "Q"
                    boIsMRG = True
                ElseIf dc.ColumnName.Contains("Base") AndAlso dc.ColumnName.Contains("Amt") Then
                    bytTYP = 2 ' Decimal
                    strCFM = "B"
                    boIsMRG = True
                ElseIf dc.ColumnName.Contains("Orgl") AndAlso dc.ColumnName.Contains("Amt") Then
                    bytTYP = 2 ' Decimal
                    strCFM = "O"
                    boIsMRG = True
                Else
                    bytTYP = 4 ' String
                    strCFM = ""
                    boIsMRG = False
                End If
                bytEDT = 0
                .ListAuto(strFLD, intWDT, bytTYP, bytEDT, strCFM, boIsMRG)
            End With
        Next
        Call DataLoad()
    End Sub
    ''' <summary>
    ''' Runs once the form is first displayed, so the height matches the main form's height at that
    ''' moment.
    ''' </summary>
    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Me.Height = JS_MainForm.Height
    End Sub
#End Region
End Class
