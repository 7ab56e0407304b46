' A memo editor that starts empty and non-wrapping on Enter, selects all its text on focus, trims
' text both when reading and writing, and pushes bound values to the data source at once.
Option Compare Text
Imports DevExpress.XtraEditors

<System.ComponentModel.ToolboxItem(True)>
Public Class JS_MemoText
    Inherits MemoEdit
    Public Sub New()
        MyBase.New

        Me.Text = ""
        Me.Properties.Mask.BeepOnError = False
        Me.EnterMoveNextControl = False

        Me.DataBindings.DefaultDataSourceUpdateMode = System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged
        Me.Font = New System.Drawing.Font("Tahoma", 9, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsCanEdit = False
    End Sub

    Public Property IsCanEdit As Boolean

    Protected Overrides Sub OnValidating(e As System.ComponentModel.CancelEventArgs)
        MyBase.OnValidating(e)
    End Sub

    ''' <summary>
    ''' Selects all text before base focus handling, so typing replaces the whole contents.
    ''' </summary>
    Protected Overrides Sub OnGotFocus(e As System.EventArgs)
        MyBase.SelectAll()
        MyBase.OnGotFocus(e)
    End Sub

    Public Overloads Property Text As Object
        Get
            Return MyBase.Text.ToString.Trim()
        End Get
        Set(value As Object)
            ' Nothing and DBNull both become "", and strings are trimmed before storing.
            If value Is Nothing OrElse value Is DBNull.Value Then value = ""
            If value.GetType.Name = "String" Then value = value.Trim
            Dim _Old As String = MyBase.Text
            MyBase.Text = value
            ' With exactly one binding, a changed value is pushed to the source at once rather than on
            ' validation (as JS_TextBox does).
            If Me.DataBindings.Count = 1 AndAlso Not MyBase.Text.Equals(_Old) Then
                Me.DataBindings(0).WriteValue()
            End If
        End Set
    End Property

End Class
