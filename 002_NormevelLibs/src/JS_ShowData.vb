''' <summary>
''' Shows Msg and binds Data to a grid laid out through JS_GridLayout with GridID, then fits the
''' columns. The action bar is visible only when CanCancel is true, so only then can its edit button
''' close the dialog with OK.
''' </summary>
Public Class JS_ShowData
    Public Property GridID As String
    Public Property Msg As String
    Public Property Data As Object
    Public Property CanCancel As Boolean = False
    '------------------------------------------------
    Private Sub GridView()
        Dim GridLayout As New JS_GridLayout
        With GridLayout
            .GridID = GridID
            .GridView = dgvData
            .GridLayout()
        End With
    End Sub

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        GridView()
        txtMsg.Text = Msg
        dgcData.DataSource = Data
        dgvData.BestFitColumns()
        JS_ActionBar1.CloseEnable = True
        JS_ActionBar1.EditEnable = True
        JS_ActionBar1.Visible = CanCancel
    End Sub

    Private Sub JS_ActionBar1_ClickEdit(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickEdit
        DialogResult = DialogResult.OK
    End Sub
End Class
