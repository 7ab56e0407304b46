Option Compare Text
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
<System.ComponentModel.ToolboxItem(True)> Public Class JS_TextBox
    Inherits TextEdit
    Public Property IsCanEdit As Boolean
    ''' <summary>
    ''' When True, OnKeyPress blocks a set of symbols as they are typed and ACSII strips spaces,
    ''' some punctuation and Vietnamese diacritics when the control is validated.
    ''' </summary>
    Public Property IsASCII As Boolean

    Public Sub New()
        Text = ""
        Me.Properties.Mask.BeepOnError = False
        Me.EnterMoveNextControl = True
        Me.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged
        Me.Font = New Font("Tahoma", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        IsCanEdit = False
        IsASCII = False
    End Sub

    ''' <summary>
    ''' Works through the overloaded Text property, so each assignment trims the value and, with
    ''' exactly one binding, may write it back to the data source.
    ''' </summary>
    Private Sub ACSII()
        If IsASCII Then
            ' These removals run before the loop. Each replacement inside the loop swaps one
            ' character for one, so Text.Length stays fixed and index i stays valid.
            Text = Replace(Text, " ", "")
            Text = Replace(Text, "!", "")
            Text = Replace(Text, "%", "")
            Text = Replace(Text, "&", "")
            Text = Replace(Text, "'", "")
            Text = Replace(Text, """", "")
            Text = Replace(Text, "?", "")

            Dim _MyChar As String
            For i = 0 To Text.Length - 1
                _MyChar = Text.Substring(i, 1)
                ' The cases compare as characters, by code: a text comparison under Mono takes "a" for "ẳ".
                Select Case CChar(_MyChar.ToLower)
                    Case "đ", "ð"
                        ' Replace swaps every occurrence of the exact original character, whatever
                        ' its case, for a lowercase letter. For example, "Đà Nẵng" becomes
                        ' "ĐàNẵng", then "dàNẵng", then "daNẵng", and finally "daNang".
                        Text = Replace(Text, _MyChar, "d")

                    Case "á", "à", "ả", "ã", "ạ", "â", "ă", "ấ", "ầ", "ẩ", "ẫ", "ậ", "ắ", "ằ", "ẳ", "ẵ", "ặ"
                        Text = Replace(Text, _MyChar, "a")

                    Case "é", "è", "ẻ", "ẽ", "ẹ", "ê", "ế", "ề", "ể", "ễ", "ệ"
                        Text = Replace(Text, _MyChar, "e")

                    Case "ó", "ò", "ỏ", "õ", "ọ", "ô", "ố", "ồ", "ổ", "ỗ", "ộ", "ớ", "ơ", "ờ", "ở", "ỡ", "ợ"
                        Text = Replace(Text, _MyChar, "o")

                    Case "ú", "ù", "ủ", "ũ", "ụ", "ư", "ứ", "ừ", "ử", "ữ", "ự"
                        Text = Replace(Text, _MyChar, "u")

                    Case "í", "ì", "ỉ", "ĩ", "ị"
                        Text = Replace(Text, _MyChar, "i")

                    Case "ý", "ỳ", "ỷ", "ỹ", "ỵ"
                        Text = Replace(Text, _MyChar, "y")

                End Select
            Next

        End If

    End Sub
    Protected Overrides Sub OnValidating(e As System.ComponentModel.CancelEventArgs)
        MyBase.OnValidating(e)
        ' Stripping runs after the base validation, when focus leaves the control, so bound data
        ' receives the cleaned text.
        ACSII()
    End Sub

    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        ' Setting KeyChar to Nothing turns the key into the null character, so the apostrophe
        ' never reaches the text. The typed list below differs from the list ACSII strips: a
        ' space, "%" or a double quote can still be typed, but is removed at validation.
        If e.KeyChar.Equals("'"c) Then e.KeyChar = Nothing
        MyBase.OnKeyPress(e)
        If IsASCII Then
            Select Case e.KeyChar.ToString
                Case "!", "$", "^", "&", "{", "}", "[", "]", "`", "~", "+", "?"
                    e.KeyChar = Nothing

            End Select
        Else
            If e.KeyChar.Equals("'"c) Then e.KeyChar = Nothing
        End If

    End Sub
    Protected Overrides Sub OnGotFocus(e As EventArgs)
        ' Selecting before the base handler runs means the first keystroke after entering the
        ' control replaces the whole text.
        SelectAll()
        MyBase.OnGotFocus(e)
    End Sub

#Region "Member"
    ''' <summary>
    ''' Shadows the base Text. Reads come back trimmed, and writes accept Nothing, DBNull or any
    ''' object.
    ''' </summary>
    Public Overloads Property Text() As Object
        Get
            Return MyBase.Text.ToString.Trim
        End Get
        Set(ByVal Value As Object)
            If Value Is Nothing Then Value = ""
            If Value Is DBNull.Value Then Value = ""
            ' Only string values are trimmed. Other types are passed to the base Text unchanged.
            If Value.GetType.Name = "String" Then Value = Value.Trim
            ' Only a changed text is written back: writing during the binding's own push would push again (no end under Mono).
            Dim _Old As String = MyBase.Text
            MyBase.Text = Value
            If (Me.DataBindings.Count = 1) AndAlso Not MyBase.Text.Equals(_Old) Then Me.DataBindings(0).WriteValue()
        End Set
    End Property
#End Region

End Class


<System.ComponentModel.ToolboxItem(True)> Public Class JS_CalcEdit
    Inherits CalcEdit
    Public Property IsCanEdit As Boolean
    ''' <summary>
    ''' A value of -1 means no bound, so -1 itself cannot serve as a limit. Any other negative
    ''' number is a real bound.
    ''' </summary>
    Public Property MinValue As Decimal
    Public Property MaxValue As Decimal
    ''' <summary>
    ''' Setting this keeps the display and edit formats the same, so the number looks identical
    ''' while editing and while showing.
    ''' </summary>
    Public Property FormatString() As String
        Get
            Return Me.Properties.DisplayFormat.FormatString
        End Get

        Set(ByVal Value As String)
            Me.Properties.DisplayFormat.FormatString = Value
            Me.Properties.EditFormat.FormatString = Value
        End Set
    End Property

    Public Sub New()
        Me.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.Properties.DisplayFormat.FormatString = "N2"

        Me.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.Properties.EditFormat.FormatString = "N2"

        Me.EnterMoveNextControl = True
        Me.Properties.ShowCloseButton = True
        ' Moves the first editor button to the left edge.
        Me.Properties.Buttons(0).IsLeft = True

        Me.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.False


        Me.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged
        Me.Font = New Font("Tahoma", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        MinValue = -1
        MaxValue = -1
        Value = 0
        IsCanEdit = False
    End Sub


    ''' <summary>
    ''' Clamps each new value into [MinValue, MaxValue] and then pushes it to the single binding, if
    ''' there is one.
    ''' </summary>
    Protected Overrides Sub OnEditValueChanged()
        MyBase.OnEditValueChanged()
        ' A minimum above a non-negative maximum is dropped. For example, with Min 10 and Max 5,
        ' Min becomes -1 and only the upper clamp applies.
        If MinValue > MaxValue AndAlso Not MaxValue < 0 Then MinValue = -1
        ' With Min 0 and Max 100, entering 150 sets Value to 100. If that raises the event again,
        ' the second pass finds the value in range and changes nothing.
        If MinValue <> -1 AndAlso Value < MinValue Then Value = MinValue
        If MaxValue <> -1 AndAlso Value > MaxValue Then Value = MaxValue
        If (Me.DataBindings.Count = 1) Then Me.DataBindings(0).WriteValue()
    End Sub
End Class
''' <summary>
''' A grid repository item that applies the same clamping. Its bounds are shared by every cell
''' editor created from it, and it writes to no binding.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> Public Class JS_CalcEditX
    Inherits RepositoryItemCalcEdit

    Public Property MinValue As Decimal
    Public Property MaxValue As Decimal

    Public Property FormatString() As String
        Get
            Return Me.EditFormat.FormatString
        End Get

        Set(ByVal Value As String)

            Me.EditFormat.FormatString = Value
        End Set
    End Property
    Public Sub New()
        Me.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.EditFormat.FormatString = "N2"

        Me.ShowCloseButton = True
        Me.Buttons(0).IsLeft = True

        ' Shows 0 in place of an empty cell.
        Me.NullText = 0
        Me.AllowNullInput = DevExpress.Utils.DefaultBoolean.False
        MinValue = -1
        MaxValue = -1

    End Sub
    Private Sub Me_EditValueChanged(sender As Object, e As EventArgs) Handles Me.EditValueChanged
        ' The event's sender is the in-place CalcEdit the grid created, not this repository item.
        ' Any other sender is ignored.
        Dim _Edit As CalcEdit = TryCast(sender, CalcEdit)
        If _Edit Is Nothing Then Exit Sub
        If MinValue > MaxValue AndAlso Not MaxValue < 0 Then MinValue = -1
        If MinValue <> -1 AndAlso _Edit.Value < MinValue Then _Edit.Value = MinValue
        If MaxValue <> -1 AndAlso _Edit.Value > MaxValue Then _Edit.Value = MaxValue
    End Sub

End Class
<System.ComponentModel.ToolboxItem(True)> Public Class JS_DateEdit
    Inherits DateEdit

    Public Property IsCanEdit As Boolean


    Public Sub New()
        Me.Font = New Font("Tahoma", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged
        Me.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.Properties.DisplayFormat.FormatString = "d"
        Me.Properties.ShowClear = True
        Me.Properties.ShowToday = True
        Me.Properties.ShowOk = DevExpress.Utils.DefaultBoolean.True

        Me.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTimeAdvancingCaret
        Me.EnterMoveNextControl = True
        ' Starts as today, both as EditValue text and as DateTime, so a new control never shows an
        ' empty date.
        Me.EditValue = Today.ToShortDateString
        Me.DateTime = Today
        UpdateDisplayText()
        IsCanEdit = False
    End Sub

    Protected Overrides Sub OnValidating(e As System.ComponentModel.CancelEventArgs)
        MyBase.OnValidating(e)

        ' Text here is the overloaded property read from EditValue. Anything IsDate rejects,
        ' including an empty value, is replaced by today.
        If Not IsDate(Text) Then
            MyBase.Text = Today
            Me.EditValue = Today
            Me.DateTime = Today
        End If
    End Sub

#Region "Member DataTime VietNam"
    ''' <summary>
    ''' The setter never leaves the control empty: any value that is not a date becomes today.
    ''' </summary>
    Public Overloads Property Text() As String
        Get
            Return JS_Funs.JS_IsNull(Me.EditValue, "")
        End Get
        Set(ByVal Value As String)
            If IsDate(Value) Then
                MyBase.Text = Value
                Me.EditValue = Value
                Me.DateTime = CDate(Value)
            Else
                MyBase.Text = Today
                Me.EditValue = Today
                Me.DateTime = Today
            End If
            ' Pushes the date to the data source at once when exactly one binding exists.
            If (Me.DataBindings.Count = 1) Then Me.DataBindings(0).WriteValue()
        End Set
    End Property

#End Region

End Class


<System.ComponentModel.ToolboxItem(True)> Public Class JS_Button
    Inherits DevExpress.XtraEditors.DropDownButton

    Public Property IsCanEdit As Boolean

    Public Sub New()
        Me.Font = New Font("Tahoma", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.Text = ""
    End Sub

    Public ShowArrowButton As Boolean
    ''' <summary>
    ''' The wait cursor covers the synchronous Click handlers that the base call runs.
    ''' </summary>
    Protected Overrides Sub OnClick(e As System.EventArgs)
        Me.Cursor = Cursors.WaitCursor
        MyBase.OnClick(e)
        Me.Cursor = Cursors.Default
    End Sub
    Protected Overrides Sub OnArrowClick()
        Me.Cursor = Cursors.WaitCursor
        MyBase.OnArrowClick()
        If MenuStrip IsNot Nothing Then
            ' The point (0, Height) is the button's bottom-left corner. Converting it to screen
            ' coordinates makes the menu open directly below the button.
            Dim _MenuPoint As Point = New Point(0, Me.Height)
            _MenuPoint = Me.PointToScreen(_MenuPoint)
            MenuStrip.Show(_MenuPoint)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Public Property MenuStrip As System.Windows.Forms.ContextMenuStrip
    Public Delegate Sub OnMenuItemClick(sender As Object, e As EventArgs)
    Public Event MenuItemClick As OnMenuItemClick

    ''' <summary>
    ''' Re-raises the clicked ToolStripMenuItem as sender, so subscribers can read its Name or Tag.
    ''' </summary>
    Private Sub MenuItem_Click(sender As Object, e As EventArgs)

        RaiseEvent MenuItemClick(sender, e)
    End Sub
    ''' <summary>
    ''' Creates the menu strip on the first add. Each item is routed to MenuItemClick, and the
    ''' button switches to a split style so the arrow can open the menu.
    ''' </summary>
    Public Sub MenuItemAdd(ByVal _Name As String, ByVal _Text As String, ByVal _Tag As String, Optional _Image As Image = Nothing)
        If MenuStrip Is Nothing Then MenuStrip = New ContextMenuStrip()
        Dim _ToolItem As New ToolStripMenuItem()
        With _ToolItem
            .Name = _Name
            .Text = _Text
            .Tag = _Tag
            .Image = _Image
        End With
        MenuStrip.Items.Add(_ToolItem)
        AddHandler _ToolItem.Click, AddressOf MenuItem_Click
        ShowArrowButton = True
        Me.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.SplitButton
    End Sub
    ''' <summary>
    ''' Keeps the strip and the split-button style, so the arrow then opens an empty menu.
    ''' </summary>
    Public Sub MenuItemClear()
        If MenuStrip Is Nothing Then Exit Sub
        MenuStrip.Items.Clear()
    End Sub
    ''' <summary>
    ''' Goes through the same path as a real arrow click, including the base handler and the wait
    ''' cursor.
    ''' </summary>
    Public Sub MenuItemShow()
        OnArrowClick()
    End Sub
End Class
