''' <summary>
''' A DevExpress group control that applies Tahoma 9 to its control, body and caption fonts, and
''' keeps a byte Value whose setter raises ValueChanged on every assignment, even when the byte is
''' unchanged.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class JS_GroupControl
    Inherits DevExpress.XtraEditors.GroupControl

    Sub New()
        MyBase.New
        Me.Font = New Font("Tahoma", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.Appearance.Font = Me.Font
        Me.AppearanceCaption.Font = Me.Font
        ' This raises ValueChanged before any handler can be attached.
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
