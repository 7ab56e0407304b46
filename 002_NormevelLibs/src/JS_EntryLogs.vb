' A user control that shows two grids for one record, picked by MenuID and MRowID: its audit log
' entries and the entries that refer to it. Callers set MenuID and MRowID, then call DataLoad. The
' first call sets up the grids once. Each later call runs the selected stored procedures through
' the shared Js_Svr object and binds each result to its grid. Double-clicking a row in the
' reference grid opens that row's menu and entry through JS_MenuMdi.
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo

Public Class JS_EntryLogs
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Property MenuID() As String
    Public Property MRowID() As String

    ''' <summary>
    ''' IsLogs and IsInherit choose which queries DataLoad runs. They work apart from IsTabLogs and
    ''' IsTabInherit, which only show or hide the tab pages.
    ''' </summary>
    Public Property IsLogs As Boolean = True
    Public Property IsInherit As Boolean = True
    ''' <summary>
    ''' Guards Grids, so the layout and selection setup runs only on the first DataLoad.
    ''' </summary>
    Private Property IsLoaded As Boolean = False
    Private Property LogsData As New DataTable
    Private Property RefData As New DataTable

    Public Property IsTabLogs As Boolean
        Get
            Return pageLogs.PageVisible
        End Get
        Set(ByVal value As Boolean)
            pageLogs.PageVisible = value
        End Set
    End Property
    Public Property IsTabInherit As Boolean
        Get
            Return pageInherit.PageVisible
        End Get
        Set(ByVal value As Boolean)
            pageInherit.PageVisible = value
        End Set
    End Property
    Private Sub Grids()
        dgcLogs.Dock = DockStyle.Fill
        dgcInhr.Dock = DockStyle.Fill

        Dim lay As New JS_GridLayout With {.GridID = "ADL",
            .GridView = dgvLogs}
        lay.GridLayout()
        With dgvLogs
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.MultiSelectMode = GridMultiSelectMode.CellSelect
        End With

        Dim lay_inh As New JS_GridLayout With {.GridID = "ADIH",
            .GridView = dgvInhr}
        lay_inh.GridLayout()
        With dgvInhr
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.MultiSelectMode = GridMultiSelectMode.CellSelect
        End With
        ' Set after both grids are set up, so later DataLoad calls only refresh the data.
        IsLoaded = True
    End Sub
    Public Sub DataLoad()
        If IsLoaded = False Then Grids()

        If IsLogs Then
            With Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "AD_spAuditLogs_Get"
                ' Js_Svr is shared, so its parameters are cleared before each call to drop any
                ' left from an earlier query.
                .SqlParaClear()
                .SqlParaAdd("@MenuID", MenuID)
                .SqlParaAdd("@MRowID", MRowID)
                LogsData = .ReturnDataTable
            End With

            dgcLogs.DataSource = LogsData
            dgvLogs.BestFitColumns()
        End If
        If IsInherit Then
            With Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "AD_spEntryInfo_Ref"
                .SqlParaClear()
                ' This procedure takes the control's MenuID under the name @TransID.
                .SqlParaAdd("@TransID", MenuID)
                .SqlParaAdd("@MRowID", MRowID)
                RefData = .ReturnDataTable
            End With

            dgcInhr.DataSource = RefData
            dgvInhr.BestFitColumns()
        End If
    End Sub
    Private Sub RowCellClick(ByVal sender As Object, ByVal e As RowCellClickEventArgs) Handles dgvInhr.RowCellClick
        ' Only double-clicks open an entry; a single click leaves normal cell selection alone.
        If e.Clicks > 1 Then
            Dim men As New JS_MenuAllow

            With men
                .MenuID = dgvInhr.GetRowCellValue(e.RowHandle, "TransID")
                .ParaFR.EntryID = dgvInhr.GetRowCellValue(e.RowHandle, "EntryID")
            End With

            ' A row whose TransID matches this control's own MenuID is not opened.
            If Not MenuID.Equals(men.MenuID) Then
                JS_MenuMdi(men)
            End If
        End If
    End Sub
End Class
