' A DevExpress button editor preset to Tahoma 9, with Enter moving focus onward and no mask beep.
' OnKeyPress filters keystrokes, and with IsASCII set, validation strips spaces and some
' punctuation and folds Vietnamese accented letters to plain ones. The shadowing Text trims values
' and writes each change to a single binding.
Option Compare Text

Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraEditors

<System.ComponentModel.ToolboxItem(True)>
Public Class JS_TextButton
    Inherits DevExpress.XtraEditors.ButtonEdit

    Sub New()
        Me.Text = ""
        ' The cast reaches the Mask settings that the button-edit properties inherit from the
        ' text-edit ones.
        DirectCast(Me.Properties, RepositoryItemTextEdit).Mask.BeepOnError = False
        Me.EnterMoveNextControl = True
        Me.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged
        Me.Font = New Font("Tahoma", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        IsCanEdit = False
        IsASCII = False
    End Sub

    Public Property IsCanEdit As Boolean
    Public Property IsASCII As Boolean

    Private Sub ACSII()
        If Me.IsASCII Then
            ' Each Replace assigns Me.Text through the shadowing setter below, so with one binding
            ' every changed step is written to the source.
            Me.Text = Replace(Me.Text, " ", "")
            Me.Text = Replace(Me.Text, "!", "")
            Me.Text = Replace(Me.Text, "%", "")
            Me.Text = Replace(Me.Text, "&", "")
            Me.Text = Replace(Me.Text, "'", "")
            Me.Text = Replace(Me.Text, """", "")
            Me.Text = Replace(Me.Text, "?", "")

            Dim Key As String
            ' The bound is taken once and stays valid because each fold swaps one character for
            ' one; Replace changes every copy at once, so "ĐàNẵng" becomes "dàNẵng" at index 0,
            ' "daNẵng" at 1 and "daNang" at 3.
            For i As Integer = 0 To Me.Text.Length - 1
                Key = Me.Text.Substring(i, 1)
                ' ToLower lets an upper-case letter match too; the cases compare as characters, by code (a text
                ' comparison under Mono takes "a" for "ẳ").
                Select Case CChar(Key.ToLower)
                    Case "đ", "ð" : Me.Text = Replace(Me.Text, Key, "d")
                    Case "á", "à", "ả", "ã", "ạ", "â", "ă", "ấ", "ầ", "ẩ", "ẫ", "ậ", "ắ", "ằ", "ẳ", "ẵ", "ặ" : Me.Text = Replace(Me.Text, Key, "a")
                    Case "é", "è", "ẻ", "ẽ", "ẹ", "ê", "ế", "ề", "ể", "ễ", "ệ" : Me.Text = Replace(Me.Text, Key, "e")
                    Case "ó", "ò", "ỏ", "õ", "ọ", "ô", "ố", "ồ", "ổ", "ỗ", "ộ", "ớ", "ơ", "ờ", "ở", "ỡ", "ợ" : Me.Text = Replace(Me.Text, Key, "o")
                    Case "ú", "ù", "ủ", "ũ", "ụ", "ư", "ứ", "ừ", "ử", "ữ", "ự" : Me.Text = Replace(Me.Text, Key, "u")
                    Case "í", "ì", "ỉ", "ĩ", "ị" : Me.Text = Replace(Me.Text, Key, "i")
                    Case "ý", "ỳ", "ỷ", "ỹ", "ỵ" : Me.Text = Replace(Me.Text, Key, "y")
                End Select
            Next
        End If
    End Sub

    ''' <summary>
    ''' Cleanup runs after the base validation, so it acts on the finished entry, not on each
    ''' keystroke.
    ''' </summary>
    Protected Overrides Sub OnValidating(e As System.ComponentModel.CancelEventArgs)
        MyBase.OnValidating(e)
        Call ACSII()
    End Sub

    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        If e.KeyChar.Equals("'"c) Then e.KeyChar = ""
        MyBase.OnKeyPress(e)

        ' In ASCII mode a further set of symbols is blocked as typed; space, % and the double
        ' quote are removed only at validation.
        If Me.IsASCII Then
            Select Case e.KeyChar.ToString
                Case "!", "$", "^", "&", "{", "}", "[", "]", "`", "~", "+", "?"
                    e.KeyChar = ""
            End Select
        Else
            If e.KeyChar.Equals("'"c) Then e.KeyChar = ""
        End If
    End Sub

    Protected Overrides Sub OnGotFocus(e As System.EventArgs)
        Me.SelectAll()
        MyBase.OnGotFocus(e)
    End Sub

    Public Shadows Property Text
        Get
            Return MyBase.Text.ToString.Trim
        End Get
        Set(ByVal value)
            ' Nothing and DBNull become an empty string; only String values are trimmed, since
            ' Text is untyped.
            If value Is Nothing OrElse value Is DBNull.Value Then value = ""
            If value.GetType.Name = "String" Then value = value.Trim
            Dim _Old As String = MyBase.Text
            MyBase.Text = value

            ' With exactly one binding, a changed value is pushed to the source at once (as JS_TextBox does).
            If Me.DataBindings.Count = 1 AndAlso Not MyBase.Text.Equals(_Old) Then
                Me.DataBindings(0).WriteValue()
            End If
        End Set
    End Property

End Class
