<System.ComponentModel.ToolboxItem(True)>
Public Class JS_RadioGroup
    Inherits DevExpress.XtraEditors.RadioGroup

    Sub New()
        Me.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged
        Me.Font = New Font("Tahoma", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.EnterMoveNextControl = True
        IsCanEdit = False
        ' Starts as an Int16 zero instead of Nothing, so EditValue has that type before any
        ' selection.
        Me.EditValue = CType(0, Int16)    '//Gán lại giá trị để hàm jsGetRadioGroup to chạy được thuiy ạ
    End Sub

    Public Property IsCanEdit As Boolean

End Class
