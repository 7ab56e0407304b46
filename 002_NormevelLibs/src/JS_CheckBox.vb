''' <summary>
''' A DevExpress check editor preset to Tahoma 9, auto width, height 20 and Enter moving focus
''' onward; Value and IsCanEdit are stored for callers and not read here.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class JS_CheckBox
    Inherits DevExpress.XtraEditors.CheckEdit

    Sub New()
        Me.EnterMoveNextControl = True
        Me.Properties.AutoHeight = False
        Me.Properties.AutoWidth = True
        Me.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged
        Me.Font = New Font("Tahoma", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.Height = 20
        Value = 0
        IsCanEdit = False
    End Sub

    Public Property IsCanEdit As Boolean
    Public Property Value As Integer

    ''' <summary>
    ''' Overloads hides the base Checked, so the write-back below runs only when the setter is
    ''' called through a JS_CheckBox reference.
    ''' </summary>
    Public Overloads Property Checked As Boolean
        Get
            Return MyBase.Checked
        End Get
        Set(ByVal value As Boolean)
            ' Only a change is written (as JS_TextBox does).
            Dim _Old As Boolean = MyBase.Checked
            MyBase.Checked = value

            If Me.DataBindings.Count = 1 AndAlso _Old <> value Then
                Me.DataBindings(0).WriteValue()
            End If
        End Set
    End Property

End Class
