''' <summary>
''' A DevExpress panel set to Tahoma 9 that stores a byte Value and raises ValueChanged on each
''' assignment, even an unchanged one; the constructor's own assignment fires before any handler is
''' attached.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class JS_PanelControl
    Inherits DevExpress.XtraEditors.PanelControl

    Sub New()
        Me.Font = New Font("Tahoma", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Value = 0
        IsCanEdit = False
    End Sub

    Public Property IsCanEdit As Boolean
    Private _Value As Byte

    Public Delegate Sub OnValueChanged(Sender As Object, e As System.EventArgs)
    Public Event ValueChanged As OnValueChanged

    Public Property Value As Byte
        Get
            Return _Value
        End Get
        Set(value As Byte)
            _Value = value
            RaiseEvent ValueChanged(Me, New EventArgs)
        End Set
    End Property

End Class
