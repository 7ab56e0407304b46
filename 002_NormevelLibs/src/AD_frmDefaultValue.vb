''' <summary>
''' Grid form for viewing and editing the default values that AD_clsDefaultValue loads for the
''' caller's TransID. On load it sets MenuID to "ADV", lays out the grid under that ID, then binds
''' the same table to the grid and the action bar. Edit, Save and Undo drive iStatus, which decides
''' whether the grid is read-only. A successful save reloads both the rows and the shared defaults
''' list.
''' </summary>
Public Class AD_frmDefaultValue
    Inherits JS_Form
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Replaced on every DataLoad, and DefaultSave acts on this instance.
    ''' </summary>
    Private Property List() As New AD_clsDefaultValue
    ''' <summary>
    ''' Must be set before the form loads, because Me_Load passes it to DefaultGet.
    ''' </summary>
    Public Property TransID() As String
    Private Sub Grid()
        dgcList.Dock = DockStyle.Fill
        With New JS_GridLayout
            .GridID = MenuAllow.MenuID
            .GridView = dgvList
            .GridLayout()
        End With
        With dgvList
            .OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.False
            .OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.False
            .OptionsBehavior.EditingMode = DevExpress.XtraGrid.Views.Grid.GridEditingMode.Inplace
            .OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.Default
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
            .OptionsCustomization.AllowSort = False
        End With
    End Sub
    Private Sub DataLoad()
        List = New AD_clsDefaultValue
        List.DefaultGet(TransID)
        dgcList.DataSource = List.ListData
        JS_ActionBar1.DataSource = List.ListData
    End Sub
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Must come before Grid(), which uses MenuID as the layout ID.
        MenuAllow.MenuID = "ADV"
        MenuAllow.IsEdit = True
        Grid()
        DataLoad()
    End Sub

    Private Sub dgvList_DataSourceChanged(sender As Object, e As EventArgs) Handles dgvList.DataSourceChanged
        ' Status becomes 1 when rows exist and 0 when the table is empty. Both values leave the
        ' grid read-only.
        iStatus = IIf(List.ListData.Rows.Count > 0, 1, 0)
    End Sub

    Private Sub JS_ActionBar1_ClickEdit(Sender As System.Object, e As System.EventArgs) Handles JS_ActionBar1.ClickEdit
        iStatus = 3
    End Sub

    Private Sub JS_ActionBar1_ClickSave(Sender As System.Object, e As System.EventArgs) Handles JS_ActionBar1.ClickSave
        With List
            If .DefaultSave() Then
                DataLoad()
                JS_Common.JS_Defaults.ListLoad()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Undo throws away unsaved edits by refetching the rows.
    ''' </summary>
    Private Sub JS_ActionBar1_ClickUndo(Sender As System.Object, e As System.EventArgs) Handles JS_ActionBar1.ClickUndo
        DataLoad()
    End Sub

    Private Sub JS_ActionBar1_StatusChanged(Sender As Object, e As System.EventArgs) Handles JS_ActionBar1.StatusChanged
        With dgvList
            ' Only a status above 1, such as the 3 set by Edit, makes cells editable. Sorting is
            ' turned back on here even though Grid() switched it off.
            .OptionsBehavior.ReadOnly = IIf(iStatus > 1, False, True)
            .OptionsView.ShowAutoFilterRow = True
            .OptionsCustomization.AllowSort = True
        End With
    End Sub
End Class
