' Lets the user pick an accounting period from a combo, which then fills a from/to date pair from
' that period's row. The dates can still be edited by hand, with each edit checked to keep Date1
' on or before Date2. DataLoad must run first so the combo has rows; it then selects the current
' period, and the resulting text change fills both dates. PeriodID1 and PeriodID2 map the edited
' dates back to period IDs through JS_Funs.
Imports Normevel.Svr
Public Class JS_PeriodDate
    ''' <summary>
    ''' Passed to the list loader in DataLoad, so it must be set before DataLoad is called to take
    ''' effect.
    ''' </summary>
    Public Property iPeriodic As Byte = 0

    ''' <summary>
    ''' Hidden from the designer and its serialization so runtime dates are not stored in the form's
    ''' generated code.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Date1() As DateTime
        Get
            Return Me.cldDate1.DateTime
        End Get
        Set(ByVal value As DateTime)
            Me.cldDate1.DateTime = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Date2() As DateTime
        Get
            Return Me.cldDate2.DateTime
        End Get
        Set(ByVal value As DateTime)
            Me.cldDate2.DateTime = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property PeriodID() As String
        Get
            Return Me.cmbPeriodID.Text
        End Get
        Set(ByVal value As String)
            Me.cmbPeriodID.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Derived from Date1 rather than the combo, so after a manual date edit it can differ from
    ''' PeriodID.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property PeriodID1() As String
        Get
            Return JS_Funs.JS_GetPeriodID(Me.Date1)
        End Get
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property PeriodID2() As String
        Get
            Return JS_Funs.JS_GetPeriodID(Me.Date2)
        End Get
    End Property

    Public Property PeriodIDEnable() As Boolean
        Get
            Return Me.cmbPeriodID.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.cmbPeriodID.Enabled = value
        End Set
    End Property

    Public Property Date1Enable() As Boolean
        Get
            Return Me.cldDate1.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.cldDate1.Enabled = value
        End Set
    End Property

    Public Property Date2Enable() As Boolean
        Get
            Return Me.cldDate2.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.cldDate2.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Delegates the check of the period combo to JS_Funs.JS_ErrorValidate and returns its result.
    ''' </summary>
    Public Function IsErrorValidate() As Boolean
        Return JS_Funs.JS_ErrorValidate(Me.cmbPeriodID, "")
    End Function
    Public Sub DataLoad()
        Dim obj As New AD_cmbPeriodList
        With obj
            .Combo = Me.cmbPeriodID
            .iPeriodic = iPeriodic
            .DataLoad()
        End With

        ' Setting the text fires cmbPeriodID_TextChanged, which copies the selected period's Date1
        ' and Date2 into the date editors.
        Me.cmbPeriodID.Text = JS_Common.JS_PeriodID
        Me.cmbPeriodID.Focus()
    End Sub

    Private Sub cmbPeriodID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPeriodID.TextChanged
        ' Reads the Date1 and Date2 columns of the combo row that matches the current text, so the
        ' list source must supply both columns.
        Me.cldDate1.DateTime = CDate(Me.cmbPeriodID.GetColumnValue("Date1"))
        Me.cldDate2.DateTime = CDate(Me.cmbPeriodID.GetColumnValue("Date2"))
        ' Re-raises the change as this control's own TextChanged so a host can react to a new
        ' period.
        Me.OnTextChanged(e)
    End Sub

    Private Sub cldDate1_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cldDate1.Validated
        ' Compares whole days only. With Date2 on the 10th and Date1 changed to the 15th, DateDiff
        ' gives -5, so Date2 is pulled forward to the 15th; the same day at different times gives
        ' 0 and leaves both unchanged.
        If DateDiff(DateInterval.Day, cldDate1.DateTime, cldDate2.DateTime) < 0 Then
            Me.cldDate2.DateTime = Me.cldDate1.DateTime
        End If
    End Sub

    Private Sub cldDate2_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cldDate2.Validated
        ' Mirror of the Date1 rule: moving Date2 before Date1 pulls Date1 back to Date2, keeping
        ' the range non-negative.
        If DateDiff(DateInterval.Day, cldDate1.DateTime, cldDate2.DateTime) < 0 Then
            Me.cldDate1.DateTime = Me.cldDate2.DateTime
        End If
    End Sub
End Class
