''' <summary>
''' Dialog that asks for one number. The caller sets Title, Msg, Value and the optional limits
''' before showing it. Load copies them into the controls, and the edit action writes the entered
''' number back to Value and closes with OK.
''' </summary>
Public Class JS_InputShow
    Property Title As String
    Property Msg As String
    Property Value As Decimal
    Property MinValue As Integer = -1
    Property MaxValue As Integer = -1

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        Text = Title
        grbTitle.Text = Msg
        nudValue.Value = Value
        ' The -1 defaults are passed to the control as they are when the caller sets no limits.
        nudValue.MinValue = MinValue
        nudValue.MaxValue = MaxValue
        JS_ActionBar1.EditEnable = True
        JS_ActionBar1.CloseEnable = True
    End Sub

    Private Sub JS_ActionBar1_ClickEdit(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickEdit
        Value = nudValue.Value
        DialogResult = DialogResult.OK
    End Sub
End Class
