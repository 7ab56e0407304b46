''' <summary>
''' Lets the logged-in user see and change their start entry: on load it fills cmbMenuID, reads the
''' user's row through List for JS_LoginID and shows its StartID and UserName, while Save passes the
''' combo text to StartSave.
''' </summary>
Public Class AD_frmUserStart
    Inherits JS_Form

#Region "ĐỊNH NGHĨA THUỘC TÍNH/HÀM  "
    Private Property List As New AD_clsUserList
    Private Property UserRow As DataRow

    Private Sub DataGet()
        With New AD_cmbTransList
            .Combo = cmbMenuID
            .DataLoad()
        End With
        List.UserID = JS_LoginID
        UserRow = List.ListGet()

        cmbMenuID.Text = UserRow("StartID")
        txtUserName.Text = UserRow("UserName")
    End Sub


#End Region  ' ĐỊNH NGHĨA THUỘC TÍNH/HÀM  

#Region "Events Form Main"
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        DataGet()
        JS_ActionBar1.SaveEnable = True
        JS_ActionBar1.CloseEnable = True
    End Sub

    Private Sub cmbMenuID_TextChanged(sender As Object, e As EventArgs) Handles cmbMenuID.TextChanged
        txtMenuName.Text = cmbMenuID.GetColumnValue("TransName")
    End Sub

#End Region ' Events Form Main



#Region "Events Click ActionBar"


    Private Sub JS_ActionBar1_ClickSave(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSave
        With List
            .UserID = JS_LoginID
            If .StartSave(cmbMenuID.Text) Then
                ' Set only when StartSave returns True; otherwise the form stays open.
                DialogResult = DialogResult.OK
            End If
        End With
    End Sub

#End Region ' Events Click ActionBar


End Class
