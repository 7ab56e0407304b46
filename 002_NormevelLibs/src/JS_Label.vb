''' <summary>
''' A DevExpress label whose font is set to Tahoma 9 points on construction.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class JS_Label
    Inherits DevExpress.XtraEditors.LabelControl

    Sub New()
        MyBase.New
        MyBase.Font = New Font("Tahoma", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
    End Sub

End Class
