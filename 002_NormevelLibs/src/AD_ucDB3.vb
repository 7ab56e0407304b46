' Lists users from AD_clsOnline in a grid and adds each user's connection details, fetched for the
' current customer from a separate server through SV.SqlSytatia. On load the grid layout is
' applied first, then the list is loaded and merged, and UC_Load repeats the load and merge.
' Option Compare Text makes the UserID match text-based rather than binary when both values are
' strings.
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Public Class AD_ucDB3
    '-------------------------------------------------------------
    'Object
    '-------------------------------------------------------------
    Sub UC_Load()
        OnlineLoad()
    End Sub

#Region "Load & Data"
    '-------------------------------------------------------------
    'Load & Data
    '-------------------------------------------------------------
    Private Sub OnlineGrid()
        dgcOnline.Dock = System.Windows.Forms.DockStyle.Fill

        Dim objGrid As New JS_GridLayout
        With objGrid
            .GridID = "ADUO"
            .GridView = dgvOnline
            .GridLayout()
        End With
        objGrid = Nothing
    End Sub

    Private Sub OnlineLoad()
        Dim objOnline As New AD_clsOnline
        objOnline.ListLoad()

        Dim objConnect As Data.DataTable = SvrLoginGet()
        ' A failed connection returns Nothing, so the method exits before binding and the grid
        ' keeps its previous data source.
        If objConnect Is Nothing Then Exit Sub

        ' For each listed user only the first server row with the same UserID is copied, and users
        ' without a match keep their existing values.
        For Each dr As DataRow In objOnline.ListData.Rows
            For Each con As DataRow In objConnect.Rows
                If dr("UserID") <> con("UserID") Then Continue For
                dr("Connect_time") = con("LoginDate")
                dr("AppDate") = con("AppDate")
                dr("LineID") = con("LineID")
                Exit For
            Next
        Next
        ' The copied values are committed, so the rows show no pending edits.
        objOnline.ListData.AcceptChanges()
        dgcOnline.DataSource = objOnline.ListData
    End Sub

    Private Function SvrLoginGet() As Data.DataTable
        Dim objSytatia As New SV.SqlSytatia With {.CustomerID = JS_Common.Js_Svr.CustomerID}
        With objSytatia
            .Svr.IsCfgSave = False
            If .SytatiaConnectionTry = False Then Return Nothing

            Dim sqlPara As New List(Of SqlParameter)
            sqlPara.Add(New SqlParameter("@CustomerID", JS_Common.Js_Svr.CustomerID))

            ' Normevel_User_Get receives only the current customer's ID as its parameter.
            Return .SytatiaReturnDataTable(sqlPara, "Normevel_User_Get")
        End With
    End Function
#End Region

#Region "Control"
    '-------------------------------------------------------------
    'Control Events
    '-------------------------------------------------------------
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If JS_Common.JS_DesignMode = True Then Return
        OnlineGrid()
        OnlineLoad()
    End Sub
#End Region
End Class
