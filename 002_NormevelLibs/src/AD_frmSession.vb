''' <summary>
''' Session dialog where the user chooses a working branch, period and date. On load it lists the
''' unlocked branches and the periods, then Defaults restores the last saved branch and sets the
''' current date and its period. On save it checks that the date falls inside the chosen period,
''' copies branch, date and period into the shared JS_Common values, saves the branch and refreshes
''' FR_Info.
''' </summary>
Public Class AD_frmSession
    Inherits JS_Form
    Private Property Config As AD_clsConfig

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        IsCenter = False
        iStatus = 3

        Dim oBranchList As AD_cmbBranchList
        Dim oPeriodList As AD_cmbPeriodList

        oBranchList = New AD_cmbBranchList
        With oBranchList
            .MenuID = "ADB"
            .Combo = cmbBranchID
            .IsAllow = False

            .Where = " WHERE (IsLocked=0)"

            .DataLoad()
        End With
        cmbBranchID.Text = JS_Common.JS_BranchID

        oPeriodList = New AD_cmbPeriodList
        With oPeriodList
            .Combo = cmbPeriodID
            .iPeriodic = 1

            .DataLoad()
        End With

        JS_ActionBar1.SaveEnable = True
        ' Close is disabled when at least one branch is listed, so the user must confirm a
        ' session; with no branches it stays open as the only way out.
        If cmbBranchID.ItemCount > 0 Then
            JS_ActionBar1.CloseEnable = False
        Else
            JS_ActionBar1.CloseEnable = True

        End If

        ' Runs after both combos are loaded, so the restored branch and period can match listed
        ' items.
        Defaults()
    End Sub

    Private Sub Defaults()
        Config = New AD_clsConfig
        Config.CustomerID = JS_Common.Js_Svr.CustomerID
        Config.LastGet()

        cmbBranchID.EditValue = Config.BranchID

        cldCurrentDate.DateTime = JS_Common.JS_CurrentDate
        cmbPeriodID.Text = JS_Funs.JS_GetPeriodID(JS_Common.JS_CurrentDate)
    End Sub

    Private Sub JS_ActionBar1_ClickSave(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSave
        JS_Common.JS_ErrorPro.Clear()

        ' Or evaluates both checks, so both combos get flagged at once.
        If JS_Funs.JS_ErrorValidate(cmbPeriodID) Or JS_Funs.JS_ErrorValidate(cmbBranchID) Then Exit Sub

        Dim d1, d2 As Date

        d1 = cmbPeriodID.GetColumnValue("Date1")
        d2 = cmbPeriodID.GetColumnValue("Date2")

        ' A negative day count means the date lies before Date1; for example, Date1 on the 5th and
        ' a date of the 3rd give -2.
        If DateDiff(DateInterval.Day, d1, cldCurrentDate.EditValue) < 0 Then
            JS_Common.JS_ErrorPro.SetError(cldCurrentDate, "Ngày làm việc phải thuộc Kỳ làm việc.")
        ElseIf DateDiff(DateInterval.Day, cldCurrentDate.EditValue, d2) < 0 Then
            JS_Common.JS_ErrorPro.SetError(cldCurrentDate, "Ngày làm việc phải thuộc Kỳ làm việc.")
        Else
            JS_Common.JS_BranchID = cmbBranchID.EditValue
            JS_Common.JS_CurrentDate = cldCurrentDate.DateTime
            JS_Common.JS_PeriodID = cmbPeriodID.EditValue

            ' Config was created in Defaults during Load, and only the branch is stored.
            With Config
                .CustomerID = JS_Common.Js_Svr.CustomerID
                .BranchID = JS_Common.JS_BranchID

                .SessionSave()
            End With

            JS_Common.FR_Info.BranchID = JS_Common.JS_BranchID
            JS_Common.FR_Info.InfoGet()

            DialogResult = DialogResult.OK
        End If
    End Sub

End Class
