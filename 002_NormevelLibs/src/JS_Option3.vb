' A three-choice radio group inside the grb container, with one Byte value, a title and three
' option captions. The setters pass straight through to the inner controls. When either the radio
' group or grb reports a change, the control raises a single ValueChanged event with itself as
' sender. On load its height is fixed at 54.
Imports DevExpress.XtraEditors.Controls

Public Class JS_Option3
    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A fixed height here overrides any height set in the designer or by callers before load.
        Me.Height = 54
    End Sub

    Public Property ItemsLayout As RadioGroupItemsLayout
        Get
            Return opt.Properties.ItemsLayout
        End Get
        Set(ByVal value As RadioGroupItemsLayout)
            opt.Properties.ItemsLayout = value
        End Set
    End Property
    Public Property TextTitle As String
        Get
            Return grb.Text
        End Get
        Set(ByVal value As String)
            grb.Text = value
        End Set
    End Property
    ''' <summary>
    ''' TextOpt1 to TextOpt3 read items 0, 1 and 2 directly, so the radio group must hold at least
    ''' three items.
    ''' </summary>
    Public Property TextOpt1 As String
        Get
            Return opt.Properties.Items(0).Description
        End Get
        Set(ByVal value As String)
            opt.Properties.Items(0).Description = value
        End Set
    End Property

    Public Property TextOpt2 As String
        Get
            Return opt.Properties.Items(1).Description
        End Get
        Set(ByVal value As String)
            opt.Properties.Items(1).Description = value
        End Set
    End Property

    Public Property TextOpt3 As String
        Get
            Return opt.Properties.Items(2).Description
        End Get
        Set(ByVal value As String)
            opt.Properties.Items(2).Description = value
        End Set
    End Property

    Public Property Value As Byte
        Get
            ' EditValue is an Object and is converted to Byte when it is returned.
            Return opt.EditValue
        End Get
        Set(ByVal value As Byte)
            ' Both controls are written so they hold the same value. Each of the two handlers
            ' below raises ValueChanged, so one assignment may notify subscribers more than once.
            opt.EditValue = value
            grb.Value = value
        End Set
    End Property

    Public Delegate Sub OnValueChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event ValueChanged As OnValueChanged

    ''' <summary>
    ''' Both handlers pass Me as sender, so subscribers never see the inner controls.
    ''' </summary>
    Private Sub grb_ValueChanged(sender As Object, e As EventArgs) Handles grb.ValueChanged
        RaiseEvent ValueChanged(Me, New EventArgs)
    End Sub

    Private Sub opt_EditValueChanged(sender As Object, e As EventArgs) Handles opt.EditValueChanged
        RaiseEvent ValueChanged(Me, New EventArgs)
    End Sub
End Class
