''' <summary>
''' Settings form that loads two period IDs, a main store ID and a return-day count from a shared
''' AD_clsSetup, lets the user edit them, and writes them back. On load it fills both period combos
''' and the store combo first, then calls DataLoad so the stored values can land on existing items.
''' The two TextChanged handlers keep the first period from sitting later in the list than the
''' second. Save runs BefSave, copies the controls into AD_Setup, and closes with OK only if
''' DataSave succeeds; Undo reloads the stored values.
''' </summary>
Public Class AD_frmSetup
    Private Property AD_Setup As New AD_clsSetup

#Region " Hàm liên quan đến dữ liệu "
    Private Sub DataLoad()
        AD_Setup.DataGet()
        cmbPeriodID1.Text = AD_Setup.PeriodID1
        cmbPeriodID2.Text = AD_Setup.PeriodID2
        cmbMStoreID.Text = AD_Setup.MStoreID
        nudReturnDay.Value = AD_Setup.ReturnDay
        cmbPeriodID1.Focus()
        iStatus = 1
    End Sub

    Private Function BefSave() As Boolean
        JS_Common.JS_ErrorPro.Clear()
        ' A True result from JS_ErrorValidate is treated as a failure, and VB's non-short-circuit
        ' Or means all three combos are still checked after the first failure.
        Dim BolOK As Boolean = JS_Funs.JS_ErrorValidate(cmbPeriodID1, "")
        BolOK = BolOK Or JS_Funs.JS_ErrorValidate(cmbPeriodID2, "")
        If BolOK Or JS_Funs.JS_ErrorValidate(cmbMStoreID, "") Then
            Return False
        End If
        Return True
    End Function
#End Region
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim FuncCmb As New AD_cmbPeriodList
        With FuncCmb
            .Combo = cmbPeriodID1
            .iPeriodic = 1
            .DataLoad()
        End With
        FuncCmb = Nothing


        FuncCmb = New AD_cmbPeriodList
        With FuncCmb
            .Combo = cmbPeriodID2
            .iPeriodic = 1
            .DataLoad()
        End With
        FuncCmb = Nothing

        Dim FuncCmbStore As New CL_cmbStoreList
        With FuncCmbStore
            .Combo = cmbMStoreID
            ' Only unlocked stores of kind '2TC' are offered as the main store.
            .Where = " WHERE ((S.IsLocked=0) AND (KindID='2TC'))"
            .DataLoad()
        End With
        FuncCmbStore = Nothing

        DataLoad()
    End Sub

    Private Sub cmbPeriodID1_TextChanged(sender As Object, e As EventArgs) Handles cmbPeriodID1.TextChanged
        ' If the first period is at index 5 and the second at 3, the second is moved to the
        ' first's text.
        If cmbPeriodID1.ItemIndex > cmbPeriodID2.ItemIndex Then
            cmbPeriodID2.Text = cmbPeriodID1.Text
        End If
    End Sub

    Private Sub cmbPeriodID2_TextChanged(sender As Object, e As EventArgs) Handles cmbPeriodID2.TextChanged
        If cmbPeriodID1.ItemIndex > cmbPeriodID2.ItemIndex Then
            cmbPeriodID1.Text = cmbPeriodID2.Text
        End If
    End Sub

    Private Sub JS_ActionBar1_ClickEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEdit
        iStatus = 3
    End Sub

    Private Sub JS_ActionBar1_ClickSave(ByVal sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSave
        If Not BefSave() Then
            Exit Sub
        End If
        AD_Setup.PeriodID1 = cmbPeriodID1.Text
        AD_Setup.PeriodID2 = cmbPeriodID2.Text
        AD_Setup.MStoreID = cmbMStoreID.Text
        ' Convert.ToByte throws if the spinner's value falls outside 0–255.
        AD_Setup.ReturnDay = Convert.ToByte(nudReturnDay.Value)
        ' On a failed save the form stays open with the edited values.
        If Not AD_Setup.DataSave() Then Exit Sub
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub JS_ActionBar1_ClickUndo(ByVal sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickUndo
        DataLoad()
    End Sub
End Class
