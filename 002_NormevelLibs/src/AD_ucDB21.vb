' Shows the rows returned by the AD_spUserList_DBA stored procedure for a chosen date range in a
' grid, with the range edited in a flyout panel. On load the range defaults to the first of the
' current month through today, the saved grid layout is applied, and the data is fetched. Clicking
' OK refetches and closes the panel, and UC_Load refetches with whatever dates are currently set.
Imports System.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Public Class AD_ucDB21 
    '-------------------------------------------------------------
    'Object
    '-------------------------------------------------------------
    Sub UC_Load()
        DataLoad()
    End Sub

#Region "Load & Data"
    '-------------------------------------------------------------
    'Load & Data
    '-------------------------------------------------------------
    Private Sub Grid()
        dgcDetail.Dock = System.Windows.Forms.DockStyle.Fill

        Dim objGrid As New JS_GridLayout
        With objGrid
            .GridID = "ADUD"
            .GridView = dgvDetail
            .GridLayout()
        End With
        objGrid = Nothing
    End Sub

    Private Sub DataLoad()
        With JS_Common.Js_Svr
            .SqlCmdType = Data.CommandType.StoredProcedure
            .SqlText = "AD_spUserList_DBA"
            .SqlParaClear()
            ' Both pickers are passed as full DateTime values, so any time part they carry goes to
            ' the procedure unchanged.
            .SqlParaAdd("@Date1", cldDate1.DateTime)
            .SqlParaAdd("@Date2", cldDate2.DateTime)

            Dim objData As New Data.DataTable
            objData = .ReturnDataTable()
            dgcDetail.DataSource = objData
        End With
    End Sub
#End Region


#Region "Control"
    Public Sub ShowOption()
        ' Outer-click closing is switched off only while the popup is toggled, and is switched
        ' back on afterwards.
        FlyoutPanel1.Options.CloseOnOuterClick = False

        If FlyoutPanel1.IsPopupOpen Then
            FlyoutPanel1.HidePopup()
        Else
            FlyoutPanel1.ShowPopup()
        End If

        FlyoutPanel1.Options.CloseOnOuterClick = True
    End Sub

    '-------------------------------------------------------------
    'Control Events
    '-------------------------------------------------------------
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' In the designer setup stops here, so no server query runs.
        If JS_Common.JS_DesignMode = True Then Return
        FlyoutPanel1.ParentForm = Me.ParentForm
        ' For example, on day 15 of a month the range becomes day 1 to day 15 of that month.
        cldDate1.DateTime = New DateTime(Today.Year, Today.Month, 1)
        cldDate2.DateTime = Today()

        ' The layout is applied before the first data binding.
        Grid()
        DataLoad()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        DataLoad()
        FlyoutPanel1.HidePopup()
    End Sub

    Private Sub cldDate2_DateTimeChanged(sender As Object, e As EventArgs) Handles cldDate2.DateTimeChanged
        ' DateDiff counts day boundaries from the start to the end date, so a negative count means
        ' the end was moved before the start, and the start is pulled forward to it. Only changes
        ' to cldDate2 are checked this way.
        Dim Val As Long = DateDiff(DateInterval.Day, cldDate1.DateTime, cldDate2.DateTime)
        If Val < 0 Then cldDate1.DateTime = cldDate2.DateTime
    End Sub
#End Region
End Class
