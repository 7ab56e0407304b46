' Wraps a radio-choice editor (opt) and a companion control (grb) as one control that exposes a
' byte value, a title and two option captions. Value writes go to both inner controls, and a
' change in either one is re-raised as this control's own ValueChanged event, so a host needs only
' one handler.
Imports DevExpress.XtraEditors

Public Class JS_Option2
    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fixes the height at load time, overriding whatever height the designer or host set.
        Me.Height = 54
    End Sub

    Public Property ItemsLayout() As RadioGroupItemsLayout
        Get
            Return Me.opt.Properties.ItemsLayout
        End Get
        Set(ByVal value As RadioGroupItemsLayout)
            Me.opt.Properties.ItemsLayout = value
        End Set
    End Property

    Public Property TextTitle() As String
        Get
            Return Me.grb.Text
        End Get
        Set(ByVal value As String)
            Me.grb.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Items(0) and Items(1) must already exist in the designer-built item list, or these accessors
    ''' throw.
    ''' </summary>
    Public Property TextOpt1() As String
        Get
            Return Me.opt.Properties.Items(0).Description
        End Get
        Set(ByVal value As String)
            Me.opt.Properties.Items(0).Description = value
        End Set
    End Property

    Public Property TextOpt2() As String
        Get
            Return Me.opt.Properties.Items(1).Description
        End Get
        Set(ByVal value As String)
            Me.opt.Properties.Items(1).Description = value
        End Set
    End Property

    Public Property Value As Byte
        Get
            ' CByte converts the editor's object value, so each item's value must fit in 0–255.
            Return CByte(Me.opt.EditValue)
        End Get
        Set(ByVal value As Byte)
            ' Both inner controls get the value, and each one's change handler can raise
            ' ValueChanged, so a single set may fire the event twice.
            Me.opt.EditValue = value
            Me.grb.Value = value
        End Set
    End Property
    ''' <summary>
    ''' Either inner control can raise this, which lets hosts react without knowing which one
    ''' changed.
    ''' </summary>
    Public Event ValueChanged As OnValueChanged
    Private Sub grb_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grb.ValueChanged
        RaiseEvent ValueChanged(Me, New EventArgs())
    End Sub
    Private Sub opt_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt.EditValueChanged
        RaiseEvent ValueChanged(Me, New EventArgs)
    End Sub
    Public Delegate Sub OnValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
End Class
