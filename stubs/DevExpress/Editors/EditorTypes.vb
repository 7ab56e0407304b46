' Stand-in for DevExpress.XtraEditors.Controls and the editors' repository items in
' DevExpress.XtraEditors.Repository (not the vendor's code): editor buttons, look-up columns, radio items, the
' enums the designers set, and one RepositoryItem per editor (settings + CreateEditor + display text).
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors.Controls
    Public Enum ButtonPredefines
        Glyph = -6
        Close = -5
        Right = -4
        Left = -3
        Up = -2
        Down = -1
        Ellipsis = 0
        Delete = 1
        OK = 2
        Plus = 3
        Minus = 4
        Redo = 5
        Undo = 6
        Combo = 7
        SpinUp = 8
        SpinDown = 9
        SpinLeft = 10
        SpinRight = 11
        DropDown = 12
        Search = 13
        Clear = 14
        Separator = 15
    End Enum
    Public Enum TextEditStyles
        Standard = 0
        HideTextEditor = 1
        DisableTextEditor = 2
    End Enum
    Public Enum CameraMenuItemVisibility
        Auto = 0
        Always = 1
        Never = 2
    End Enum
    Public Enum PictureSizeMode
        Clip = 0
        Stretch = 1
        Zoom = 2
        Squeeze = 3
        StretchHorizontal = 4
        StretchVertical = 5
    End Enum
    Public Enum PictureStoreMode
        [Default] = 0
        [Object] = 1
        ByteArray = 2
        Image = 3
    End Enum
    Public Enum SearchMode
        OnlyInPopup = 0
        AutoComplete = 1
        AutoFilter = 2
        AutoSearch = 3
    End Enum
    Public Enum SpinStyles
        Horizontal = 0
        Vertical = 1
    End Enum
    Public Enum CheckStyles
        Standard = 0
        Radio = 1
    End Enum
    Public Enum BestFitMode
        None = 0
        BestFit = 1
        BestFitResizePopup = 2
    End Enum

    Public Class EditorButtonImageOptions
        Inherits ImageOptions
        Public Property Location As ImageLocation = ImageLocation.MiddleCenter
    End Class

    ''' <summary>A button of a ButtonEdit (and of the editors built on it).</summary>
    Public Class EditorButton
        Public Event Changed As EventHandler
        Private fVisible As Boolean = True, fEnabled As Boolean = True, fCaption As String = ""
        Public Sub New()
        End Sub
        Public Sub New(kind As ButtonPredefines)
            Me.Kind = kind
        End Sub
        Public Sub New(kind As ButtonPredefines, caption As String)
            Me.Kind = kind : Me.Caption = caption
        End Sub
        ' Designer form: (kind, caption, width, enabled, visible, isLeft, imageLocation, image, shortcut, appearance, toolTip, tag, superTip, toolTipAnchor)
        Public Sub New(kind As ButtonPredefines, caption As String, width As Integer, enabled As Boolean, visible As Boolean, isLeft As Boolean,
                       imageLocation As ImageLocation, image As Image, shortcut As KeyShortcut, appearance As AppearanceObject,
                       toolTip As String, tag As Object, superTip As SuperToolTip, toolTipAnchor As ToolTipAnchor)
            Me.Kind = kind : Me.Caption = caption : Me.Width = width : Me.Enabled = enabled : Me.Visible = visible : Me.IsLeft = isLeft
            ImageOptions.Location = imageLocation : ImageOptions.Image = image : Me.Shortcut = shortcut
            Me.Appearance.Assign(appearance) : Me.ToolTip = toolTip : Me.Tag = tag : Me.SuperTip = superTip
        End Sub
        ' Designer form: (kind, caption, width, enabled, visible, isLeft, imageOptions, shortcut, 4 appearances, toolTip, tag, superTip, toolTipAnchor)
        Public Sub New(kind As ButtonPredefines, caption As String, width As Integer, enabled As Boolean, visible As Boolean, isLeft As Boolean,
                       imageOptions As EditorButtonImageOptions, shortcut As KeyShortcut, appearance As AppearanceObject,
                       appearanceHovered As AppearanceObject, appearancePressed As AppearanceObject, appearanceDisabled As AppearanceObject,
                       toolTip As String, tag As Object, superTip As SuperToolTip, toolTipAnchor As ToolTipAnchor)
            Me.Kind = kind : Me.Caption = caption : Me.Width = width : Me.Enabled = enabled : Me.Visible = visible : Me.IsLeft = isLeft
            If imageOptions IsNot Nothing Then Me.ImageOptions = imageOptions
            Me.Shortcut = shortcut : Me.Appearance.Assign(appearance) : Me.ToolTip = toolTip : Me.Tag = tag : Me.SuperTip = superTip
        End Sub
        Public Property Kind As ButtonPredefines = ButtonPredefines.Ellipsis
        Public Property Caption As String
            Get
                Return fCaption
            End Get
            Set(value As String)
                fCaption = If(value, "") : OnChanged()
            End Set
        End Property
        Public Property Width As Integer = -1
        Public Property Enabled As Boolean
            Get
                Return fEnabled
            End Get
            Set(value As Boolean)
                fEnabled = value : OnChanged()
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return fVisible
            End Get
            Set(value As Boolean)
                fVisible = value : OnChanged()
            End Set
        End Property
        Private fIsLeft As Boolean
        Public Property IsLeft As Boolean
            Get
                Return fIsLeft
            End Get
            Set(value As Boolean)
                fIsLeft = value : OnChanged()
            End Set
        End Property
        Public Property Tag As Object
        Public Property ToolTip As String = ""
        Public Property SuperTip As SuperToolTip
        Public Property Shortcut As KeyShortcut
        Public Property IsDefaultButton As Boolean
        Public ReadOnly Property Appearance As New AppearanceObject
        Private WithEvents fImageOptions As New EditorButtonImageOptions
        ''' <summary>The button's image; a new image shows at once (e.g. the show/hide password icon).</summary>
        Public Property ImageOptions As EditorButtonImageOptions
            Get
                Return fImageOptions
            End Get
            Set(value As EditorButtonImageOptions)
                fImageOptions = value : OnChanged()
            End Set
        End Property
        Private Sub ImageOptionsChanged(sender As Object, e As EventArgs) Handles fImageOptions.Changed
            OnChanged()
        End Sub
        Public Property Image As Image
            Get
                Return ImageOptions.Image
            End Get
            Set(value As Image)
                ImageOptions.Image = value : OnChanged()
            End Set
        End Property
        Public Property Index As Integer
        Private Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
        ''' <summary>Text drawn on the button: the caption, else a sign for the kind.</summary>
        Friend Function GlyphText() As String
            If fCaption <> "" Then Return fCaption
            If Image IsNot Nothing OrElse ImageOptions.SvgImage IsNot Nothing Then Return ""
            Select Case Kind
                Case ButtonPredefines.Combo, ButtonPredefines.DropDown, ButtonPredefines.Down, ButtonPredefines.SpinDown : Return ChrW(&H25BC)
                Case ButtonPredefines.Up, ButtonPredefines.SpinUp : Return ChrW(&H25B2)
                Case ButtonPredefines.Left, ButtonPredefines.SpinLeft : Return "<"
                Case ButtonPredefines.Right, ButtonPredefines.SpinRight : Return ">"
                Case ButtonPredefines.Delete, ButtonPredefines.Close, ButtonPredefines.Clear : Return "x"
                Case ButtonPredefines.OK : Return "OK"
                Case ButtonPredefines.Plus : Return "+"
                Case ButtonPredefines.Minus : Return "-"
                Case ButtonPredefines.Undo : Return ChrW(&H21B6)
                Case ButtonPredefines.Redo : Return ChrW(&H21B7)
                Case ButtonPredefines.Search : Return "?"
                Case Else : Return "..."
            End Select
        End Function
    End Class

    Public Class EditorButtonCollection
        Inherits System.Collections.ObjectModel.Collection(Of EditorButton)
        Public Event CollectionChanged As EventHandler
        Private Sub Changed()
            For i = 0 To Count - 1 : Me(i).Index = i : Next
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
        Private Sub ButtonChanged(sender As Object, e As EventArgs)
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As EditorButton)
            MyBase.InsertItem(index, item)
            AddHandler item.Changed, AddressOf ButtonChanged
            Changed()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            RemoveHandler Me(index).Changed, AddressOf ButtonChanged
            MyBase.RemoveItem(index)
            Changed()
        End Sub
        Protected Overrides Sub ClearItems()
            For Each b In Me : RemoveHandler b.Changed, AddressOf ButtonChanged : Next
            MyBase.ClearItems()
            Changed()
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As EditorButton)
            MyBase.SetItem(index, item)
            AddHandler item.Changed, AddressOf ButtonChanged
            Changed()
        End Sub
        ''' <summary>Set by the owning repository item: its default button is replaced by the first AddRange of a designer.</summary>
        Friend Owner As Repository.RepositoryItem, DefaultButton As EditorButton
        Public Sub AddRange(buttons As EditorButton())
            If buttons Is Nothing Then Return
            If Owner IsNot Nothing AndAlso Owner.IsLoading AndAlso Count = 1 AndAlso Me(0) Is DefaultButton Then Clear()
            For Each b In buttons : Add(b) : Next
        End Sub
        Public Sub Assign(src As EditorButtonCollection)
            Clear()
            If src IsNot Nothing Then AddRange(src.ToArray())
        End Sub
    End Class

    Public Class ButtonPressedEventArgs
        Inherits EventArgs
        Public Sub New(button As EditorButton)
            Me.Button = button
        End Sub
        Public ReadOnly Property Button As EditorButton
    End Class
    Public Delegate Sub ButtonPressedEventHandler(sender As Object, e As ButtonPressedEventArgs)

    Public Class CloseUpEventArgs
        Inherits EventArgs
        Public Sub New(value As Object, accept As Boolean)
            Me.Value = value : Me.AcceptValue = accept
        End Sub
        Public Property Value As Object
        Public Property AcceptValue As Boolean
    End Class
    Public Delegate Sub CloseUpEventHandler(sender As Object, e As CloseUpEventArgs)

    ''' <summary>A column of a LookUpEdit's drop-down list.</summary>
    Public Class LookUpColumnInfo
        Public Sub New()
        End Sub
        Public Sub New(fieldName As String)
            Me.FieldName = fieldName
        End Sub
        Public Sub New(fieldName As String, caption As String)
            Me.FieldName = fieldName : Me.Caption = caption
        End Sub
        Public Sub New(fieldName As String, caption As String, width As Integer)
            Me.New(fieldName, caption) : Me.Width = width
        End Sub
        Public Sub New(fieldName As String, caption As String, width As Integer, formatType As FormatType, formatString As String, visible As Boolean, alignment As HorzAlignment)
            Me.New(fieldName, caption, width)
            Me.FormatType = formatType : Me.FormatString = formatString : Me.Visible = visible : Me.Alignment = alignment
        End Sub
        Public Property FieldName As String = ""
        Public Property Caption As String = ""
        Public Property Width As Integer = 20
        Public Property Visible As Boolean = True
        Public Property Alignment As HorzAlignment = HorzAlignment.Default
        Public Property FormatType As FormatType = FormatType.None
        Public Property FormatString As String = ""
        Public Property SortOrder As Data.ColumnSortOrder
        Public Function FormatValue(v As Object) As String
            Return New FormatInfo With {.FormatType = FormatType, .FormatString = FormatString}.GetDisplayText(v)
        End Function
    End Class
    Public Class LookUpColumnInfoCollection
        Inherits DevExpress.Utils.AddRangeCollection(Of LookUpColumnInfo)
        Public Event CollectionChanged As EventHandler
        Protected Overrides Sub InsertItem(index As Integer, item As LookUpColumnInfo)
            MyBase.InsertItem(index, item) : RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index) : RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems() : RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
        Default Public Overloads ReadOnly Property Item(fieldName As String) As LookUpColumnInfo
            Get
                Return Me.FirstOrDefault(Function(c) String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
        Public ReadOnly Property VisibleCount As Integer
            Get
                Return Enumerable.Count(Me, Function(c) c.Visible)
            End Get
        End Property
    End Class

    ''' <summary>An item of a RadioGroup (value + description).</summary>
    Public Class RadioGroupItem
        Public Sub New()
        End Sub
        Public Sub New(value As Object, description As String)
            Me.Value = value : Me.Description = description
        End Sub
        Public Sub New(value As Object, description As String, enabled As Boolean)
            Me.New(value, description) : Me.Enabled = enabled
        End Sub
        Public Sub New(value As Object, description As String, enabled As Boolean, tag As Object)
            Me.New(value, description, enabled) : Me.Tag = tag
        End Sub
        Public Property Value As Object
        Public Property Description As String = ""
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
        Public Property Tag As Object
        Public Overrides Function ToString() As String
            Return Description
        End Function
    End Class
    Public Class RadioGroupItemCollection
        Inherits DevExpress.Utils.AddRangeCollection(Of RadioGroupItem)
        Public Event CollectionChanged As EventHandler
        Private Sub Changed()
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As RadioGroupItem)
            MyBase.InsertItem(index, item) : Changed()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index) : Changed()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems() : Changed()
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As RadioGroupItem)
            MyBase.SetItem(index, item) : Changed()
        End Sub
        Public Function GetItemIndexByValue(value As Object) As Integer
            For i = 0 To Count - 1
                If ValueMatches(Me(i).Value, value) Then Return i
            Next
            Return -1
        End Function
        Friend Shared Function ValueMatches(a As Object, b As Object) As Boolean
            If a Is Nothing OrElse b Is Nothing OrElse a Is DBNull.Value OrElse b Is DBNull.Value Then Return a Is b
            Return a.Equals(b) OrElse String.Equals(Convert.ToString(a), Convert.ToString(b), StringComparison.Ordinal)
        End Function
    End Class
End Namespace

Namespace DevExpress.XtraEditors
    Public Enum ImageLocation
        [Default] = 0
        TopLeft = 1
        TopCenter = 2
        TopRight = 3
        MiddleLeft = 4
        MiddleCenter = 5
        MiddleRight = 6
        BottomLeft = 7
        BottomCenter = 8
        BottomRight = 9
    End Enum
    Public Enum ImageAlignToText
        None = 0
        LeftTop = 1
        LeftCenter = 2
        LeftBottom = 3
        RightTop = 4
        RightCenter = 5
        RightBottom = 6
        TopLeft = 7
        TopCenter = 8
        TopRight = 9
        BottomLeft = 10
        BottomCenter = 11
        BottomRight = 12
    End Enum
    Public Enum PopupCloseMode
        Normal = 0
        Immediate = 1
        Cancel = 2
        CloseUpKey = 3
        ButtonClick = 4
    End Enum
    Public Enum RadioGroupItemsLayout
        [Default] = 0
        Column = 1
        Columns = 2
        Flow = 3
    End Enum
    Public Enum RadioItemHorzAlignment
        [Default] = 0
        Near = 1
        Center = 2
        Far = 3
    End Enum
End Namespace

Namespace DevExpress.XtraEditors.Repository
    Public Enum TimeEditStyle
        SpinButtons = 0
        TouchUI = 1
    End Enum

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem
        Public Property CharacterCasing As CharacterCasing
        Public Property MaxLength As Integer
        Public Property PasswordChar As Char
        Private fUseSystemPasswordChar As Boolean
        ''' <summary>Masks the text; a change applies to the editor at once (show/hide password).</summary>
        Public Property UseSystemPasswordChar As Boolean
            Get
                Return fUseSystemPasswordChar
            End Get
            Set(value As Boolean)
                fUseSystemPasswordChar = value : OnPropertiesChanged()
            End Set
        End Property
        Public Property ValidateOnEnterKey As Boolean
        Public Property AutoSelectAllInEditor As Boolean
        Public Overrides Function CreateEditor() As BaseEdit
            Return BindEditor(New TextEdit())
        End Function
        Public Overrides Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            Dim s = MyBase.GetDisplayText(format, editValue)
            ' An editor's own text stays plain (Text is the password); its text box masks what it shows.
            If OwnerEdit IsNot Nothing Then Return s
            If UseSystemPasswordChar Then Return New String("*"c, s.Length)
            If PasswordChar <> ChrW(0) Then Return New String(PasswordChar, s.Length)
            Return s
        End Function
    End Class

    Public Class RepositoryItemMemoEdit
        Inherits RepositoryItemTextEdit
        Public Property ScrollBars As ScrollBars = ScrollBars.Vertical
        Public Property WordWrap As Boolean = True
        Public Property AcceptsReturn As Boolean = True
        Public Property AcceptsTab As Boolean
        Public Property LinesCount As Integer
        Public Overrides Function CreateEditor() As BaseEdit
            Return BindEditor(New MemoEdit())
        End Function
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit
        Public Event ButtonClick As ButtonPressedEventHandler
        Public Event ButtonPressed As ButtonPressedEventHandler
        Public Sub New()
            AddHandler Buttons.CollectionChanged, Sub() OnPropertiesChanged()
            Buttons.Owner = Me : Buttons.DefaultButton = New EditorButton()
            Buttons.Add(Buttons.DefaultButton)
        End Sub
        Public ReadOnly Property Buttons As New EditorButtonCollection
        Private fStyle As TextEditStyles
        Public Property TextEditStyle As TextEditStyles
            Get
                Return fStyle
            End Get
            Set(value As TextEditStyles)
                fStyle = value : OnPropertiesChanged()
            End Set
        End Property
        Public Property ButtonsStyle As BorderStyles
        Public Overrides Function CreateEditor() As BaseEdit
            Return BindEditor(New ButtonEdit())
        End Function
        Public Sub RaiseButtonClick(sender As Object, e As ButtonPressedEventArgs)
            RaiseEvent ButtonClick(sender, e)
        End Sub
        Public Sub RaiseButtonPressed(sender As Object, e As ButtonPressedEventArgs)
            RaiseEvent ButtonPressed(sender, e)
        End Sub
    End Class

    Public Class RepositoryItemPopupBase
        Inherits RepositoryItemButtonEdit
        Public Event Popup As EventHandler
        Public Event QueryPopUp As CancelEventHandler
        Public Event CloseUp As CloseUpEventHandler
        Public Event Closed As EventHandler
        Public Sub New()
            Buttons(0).Kind = ButtonPredefines.Combo
        End Sub
        Public Property ShowPopupCloseButton As Boolean = True
        Public Property PopupSizeable As Boolean = True
        Public Property PopupFormSize As Size
        Public Property PopupFormMinSize As Size
        Public Property CloseUpKey As KeyShortcut
        Public Property ShowDropDown As Integer
        Public Property ImmediatePopup As Boolean
        Public Property AllowDropDownWhenReadOnly As DefaultBoolean = DefaultBoolean.Default
        Public ReadOnly Property AppearanceDropDown As New AppearanceObject
        Public Sub RaisePopup(sender As Object, e As EventArgs)
            RaiseEvent Popup(sender, e)
        End Sub
        Public Sub RaiseQueryPopUp(sender As Object, e As CancelEventArgs)
            RaiseEvent QueryPopUp(sender, e)
        End Sub
        Public Sub RaiseCloseUp(sender As Object, e As CloseUpEventArgs)
            RaiseEvent CloseUp(sender, e)
        End Sub
        Public Sub RaiseClosed(sender As Object, e As EventArgs)
            RaiseEvent Closed(sender, e)
        End Sub
    End Class

    Public Class RepositoryItemTimeEdit
        Inherits RepositoryItemButtonEdit
        Public Sub New()
            Buttons(0).Kind = ButtonPredefines.SpinDown
            DisplayFormat.FormatType = FormatType.DateTime : DisplayFormat.FormatString = "T"
            EditFormat.FormatType = FormatType.DateTime : EditFormat.FormatString = "T"
        End Sub
        Public Property TimeEditStyle As TimeEditStyle
        Public Property SpinStyle As SpinStyles = SpinStyles.Vertical
        Public Property TimeFormat As Integer
        Public Property HourFormat As Integer
        Public Overrides Function CreateEditor() As BaseEdit
            Return BindEditor(New TimeEdit())
        End Function
    End Class

    Public Class RepositoryItemDateEdit
        Inherits RepositoryItemPopupBase
        Public Sub New()
            DisplayFormat.FormatType = FormatType.DateTime : DisplayFormat.FormatString = "d"
            EditFormat.FormatType = FormatType.DateTime : EditFormat.FormatString = "d"
        End Sub
        Public ReadOnly Property CalendarTimeProperties As New RepositoryItemTimeEdit
        Public ReadOnly Property VistaTimeProperties As New RepositoryItemTimeEdit
        Public Property ShowClear As Boolean = True
        Public Property ShowToday As Boolean = True
        Public Property ShowOk As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowWeekNumbers As Boolean
        Public Property CalendarDateEditing As Boolean = True
        Public Property CalendarTimeEditing As DefaultBoolean = DefaultBoolean.Default
        Public Property VistaDisplayMode As DefaultBoolean = DefaultBoolean.Default
        Public Property VistaEditTime As DefaultBoolean = DefaultBoolean.Default
        Public Property MinValue As Date = Date.MinValue
        Public Property MaxValue As Date = Date.MinValue
        Public Property NullDate As Object
        Public Overrides Function CreateEditor() As BaseEdit
            Return BindEditor(New DateEdit())
        End Function
        ''' <summary>Date from a value: Date, or text in the mask/edit format or the current culture.</summary>
        Public Function ParseDate(value As Object, ByRef result As Date) As Boolean
            If value Is Nothing OrElse value Is DBNull.Value Then Return False
            If TypeOf value Is Date Then result = CDate(value) : Return True
            Dim s = Convert.ToString(value).Trim()
            If s = "" Then Return False
            Dim fmts As New List(Of String)
            If Mask.EditMask <> "" AndAlso Mask.EditMask.Length > 1 Then fmts.Add(Mask.EditMask)
            If EditFormat.FormatString.Length > 1 Then fmts.Add(EditFormat.FormatString)
            If DisplayFormat.FormatString.Length > 1 Then fmts.Add(DisplayFormat.FormatString)
            If fmts.Count > 0 AndAlso Date.TryParseExact(s, fmts.ToArray(), Globalization.CultureInfo.CurrentCulture, Globalization.DateTimeStyles.AllowWhiteSpaces, result) Then Return True
            Return Date.TryParse(s, result)
        End Function
        Public Overrides Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            Dim d As Date
            If TypeOf editValue Is String AndAlso ParseDate(editValue, d) Then editValue = d
            Return MyBase.GetDisplayText(format, editValue)
        End Function
    End Class

    Public Class RepositoryItemCalcEdit
        Inherits RepositoryItemPopupBase
        Public Sub New()
            DisplayFormat.FormatType = FormatType.Numeric : EditFormat.FormatType = FormatType.Numeric
        End Sub
        Public Property Precision As Integer = 6
        Public Property ShowCloseButton As Boolean
        Public Property IsFloatValue As Boolean = True
        Public Overrides Function CreateEditor() As BaseEdit
            Return BindEditor(New CalcEdit())
        End Function
        Public Overrides Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            If TypeOf editValue Is String Then
                Dim d As Decimal
                If Decimal.TryParse(CStr(editValue), d) Then editValue = d
            End If
            Return MyBase.GetDisplayText(format, editValue)
        End Function
    End Class

    Public Class RepositoryItemSpinEdit
        Inherits RepositoryItemButtonEdit
        Public Sub New()
            Buttons(0).Kind = ButtonPredefines.SpinUp
            DisplayFormat.FormatType = FormatType.Numeric : EditFormat.FormatType = FormatType.Numeric
        End Sub
        Public Property MinValue As Decimal
        Public Property MaxValue As Decimal
        Public Property Increment As Decimal = 1D
        Public Property IsFloatValue As Boolean = True
        Public Property SpinStyle As SpinStyles = SpinStyles.Vertical
        Public Overrides Function CreateEditor() As BaseEdit
            Return BindEditor(New SpinEdit())
        End Function
    End Class

    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem
        Private fCaption As String = "Check"
        Public Property Caption As String
            Get
                Return fCaption
            End Get
            Set(value As String)
                fCaption = If(value, "") : OnPropertiesChanged()
            End Set
        End Property
        Public Property ValueChecked As Object = True
        Public Property ValueUnchecked As Object = False
        Public Property ValueGrayed As Object
        Public Property AllowGrayed As Boolean
        Public Property AutoWidth As Boolean
        Public Property GlyphAlignment As HorzAlignment = HorzAlignment.Default
        Public Property CheckStyle As CheckStyles
        Public Property CheckBoxOptions As New AppearanceOptions
        Public Overrides Function CreateEditor() As BaseEdit
            Return BindEditor(New CheckEdit())
        End Function
        ''' <summary>Checked (True), unchecked (False) or grayed (Nothing) for a value.</summary>
        Public Function ValueToCheckState(value As Object) As CheckState
            If RadioGroupItemCollection.ValueMatches(value, ValueChecked) Then Return CheckState.Checked
            If RadioGroupItemCollection.ValueMatches(value, ValueUnchecked) Then Return CheckState.Unchecked
            If TypeOf ValueChecked Is Boolean AndAlso value IsNot Nothing AndAlso value IsNot DBNull.Value Then
                Try
                    Return If(Convert.ToBoolean(value), CheckState.Checked, CheckState.Unchecked)
                Catch ex As Exception
                End Try
            End If
            Return If(AllowGrayed, CheckState.Indeterminate, CheckState.Unchecked)
        End Function
        Public Function CheckStateToValue(state As CheckState) As Object
            Select Case state
                Case CheckState.Checked : Return ValueChecked
                Case CheckState.Unchecked : Return ValueUnchecked
                Case Else : Return ValueGrayed
            End Select
        End Function
        Public Overrides Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            Return If(ValueToCheckState(editValue) = CheckState.Checked, "Checked", If(ValueToCheckState(editValue) = CheckState.Unchecked, "Unchecked", ""))
        End Function
    End Class

    Public Class RepositoryItemRadioGroup
        Inherits RepositoryItem
        Public Sub New()
            AddHandler Items.CollectionChanged, Sub() OnPropertiesChanged()
        End Sub
        Public ReadOnly Property Items As New RadioGroupItemCollection
        Public Property Columns As Integer
        Public Property ItemsLayout As RadioGroupItemsLayout
        Public Property GlyphAlignment As HorzAlignment
        Public Property ItemHorzAlignment As RadioItemHorzAlignment
        Public Property EnableFocusRect As Boolean
        Public Overrides Function CreateEditor() As BaseEdit
            Return BindEditor(New RadioGroup())
        End Function
        Public Overrides Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            Dim i = Items.GetItemIndexByValue(editValue)
            Return If(i >= 0, Items(i).Description, MyBase.GetDisplayText(format, editValue))
        End Function
    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem
        Public Property SizeMode As PictureSizeMode = PictureSizeMode.Clip
        Public Property PictureStoreMode As PictureStoreMode
        Public Property PictureAlignment As ContentAlignment = ContentAlignment.MiddleCenter
        Public Property ShowMenu As Boolean = True
        Public Property ShowCameraMenuItem As CameraMenuItemVisibility
        Public Property ShowScrollBars As Boolean
        Public Property ShowZoomSubMenu As DefaultBoolean
        Public Property ShowEditMenuItem As DefaultBoolean
        Public Overrides Function CreateEditor() As BaseEdit
            Return BindEditor(New PictureEdit())
        End Function
        Public Overrides Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            Return ""
        End Function
    End Class

    Public Class RepositoryItemProgressBar
        Inherits RepositoryItem
        Public Property Minimum As Integer
        Public Property Maximum As Integer = 100
        Public Property PercentView As Boolean = True
        Public Property ShowTitle As Boolean
        Public Property [Step] As Integer = 10
        Public Overrides Function CreateEditor() As BaseEdit
            Return BindEditor(New ProgressBarControl())
        End Function
        Public Overrides Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            If editValue Is Nothing OrElse editValue Is DBNull.Value Then Return ""
            Dim v As Decimal
            If Not Decimal.TryParse(Convert.ToString(editValue), v) Then Return ""
            If PercentView AndAlso Maximum > Minimum Then Return Math.Round((v - Minimum) * 100D / (Maximum - Minimum)).ToString() & "%"
            Return v.ToString()
        End Function
    End Class

    ''' <summary>Data-bound list settings shared by look-up editors: rows come from DataSource (DataTable,
    ''' DataView, BindingSource or a list), shown by DisplayMember, stored by ValueMember.</summary>
    Public Class RepositoryItemLookUpEditBase
        Inherits RepositoryItemPopupBase
        Private fSource As Object, fDisplay As String = "", fValue As String = ""
        Public Overridable Property DataSource As Object
            Get
                Return fSource
            End Get
            Set(value As Object)
                fSource = value : OnPropertiesChanged()
            End Set
        End Property
        Public Property DisplayMember As String
            Get
                Return fDisplay
            End Get
            Set(value As String)
                fDisplay = If(value, "") : OnPropertiesChanged()
            End Set
        End Property
        Public Property ValueMember As String
            Get
                Return fValue
            End Get
            Set(value As String)
                fValue = If(value, "") : OnPropertiesChanged()
            End Set
        End Property
        Public Property AcceptEditorTextAsNewValue As DefaultBoolean = DefaultBoolean.Default
        Public Property CaseSensitiveSearch As Boolean
        Public Property SearchMode As SearchMode = SearchMode.AutoComplete
        Public Property DropDownRows As Integer = 7
        Public Property UseDropDownRowsAsMaxCount As Boolean
        Public Property PopupWidth As Integer
        Public Property ShowHeader As Boolean = True
        Public Property ShowFooter As Boolean = True
        Public Property ShowLines As Boolean = True
        Public Property BestFitMode As BestFitMode
        Public Property AutoSearchColumnIndex As Integer
        ''' <summary>Makes the data source usable (kept for callers; rows are read on demand).</summary>
        Public Sub ActivateDataSource()
        End Sub
        ''' <summary>The rows of the data source (DataRowView items for tables).</summary>
        Public Function GetRows() As IList
            If fSource Is Nothing Then Return New ArrayList()
            Try
                Dim l = ListBindingHelper.GetList(fSource, "")
                Return If(TryCast(l, IList), New ArrayList())
            Catch ex As Exception
                Return New ArrayList()
            End Try
        End Function
        Public Shared Function GetFieldValue(row As Object, field As String) As Object
            If row Is Nothing Then Return Nothing
            If String.IsNullOrEmpty(field) Then Return row
            Dim drv = TryCast(row, DataRowView)
            If drv IsNot Nothing Then
                If drv.DataView.Table.Columns.Contains(field) Then Return drv(field)
                Return Nothing
            End If
            Dim dr = TryCast(row, DataRow)
            If dr IsNot Nothing Then Return If(dr.Table.Columns.Contains(field), dr(field), Nothing)
            Dim p = TypeDescriptor.GetProperties(row).Find(field, True)
            Return If(p Is Nothing, Nothing, p.GetValue(row))
        End Function
        Public Function GetKeyValue(row As Object) As Object
            Return GetFieldValue(row, If(fValue = "", fDisplay, fValue))
        End Function
        Public Function GetDisplayValue(row As Object) As Object
            Return GetFieldValue(row, If(fDisplay = "", fValue, fDisplay))
        End Function
        ''' <summary>Index of the row whose ValueMember equals the value, or -1.</summary>
        Public Function FindRowIndexByValue(value As Object) As Integer
            If value Is Nothing OrElse value Is DBNull.Value Then Return -1
            Dim rows = GetRows()
            For i = 0 To rows.Count - 1
                If KeyEquals(GetKeyValue(rows(i)), value) Then Return i
            Next
            Return -1
        End Function
        Friend Shared Function KeyEquals(a As Object, b As Object) As Boolean
            If a Is Nothing OrElse b Is Nothing OrElse a Is DBNull.Value OrElse b Is DBNull.Value Then Return False
            If a.Equals(b) Then Return True
            Dim sa = Convert.ToString(a), sb = Convert.ToString(b)
            Return String.Equals(sa.TrimEnd(), sb.TrimEnd(), StringComparison.OrdinalIgnoreCase)
        End Function
        Public Function GetDataSourceRowByKeyValue(keyValue As Object) As Object
            Dim i = FindRowIndexByValue(keyValue)
            Return If(i < 0, Nothing, GetRows()(i))
        End Function
        Public Function GetDataSourceValue(fieldName As String, rowIndex As Integer) As Object
            Dim rows = GetRows()
            If rowIndex < 0 OrElse rowIndex >= rows.Count Then Return Nothing
            Return GetFieldValue(rows(rowIndex), fieldName)
        End Function
        Public Function GetKeyValueByDisplayText(text As String) As Object
            Dim rows = GetRows()
            For Each r In rows
                If String.Equals(Convert.ToString(GetDisplayValue(r)), text, If(CaseSensitiveSearch, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)) Then Return GetKeyValue(r)
            Next
            Return Nothing
        End Function
        Public Overrides Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            If editValue Is Nothing OrElse editValue Is DBNull.Value Then Return ""
            Dim row = GetDataSourceRowByKeyValue(editValue)
            If row Is Nothing Then Return If(fSource Is Nothing, Convert.ToString(editValue), "")
            Return Convert.ToString(GetDisplayValue(row))
        End Function
    End Class

    Public Class RepositoryItemLookUpEdit
        Inherits RepositoryItemLookUpEditBase
        Public Sub New()
            AddHandler Columns.CollectionChanged, Sub() OnPropertiesChanged()
        End Sub
        Public ReadOnly Property Columns As New LookUpColumnInfoCollection
        Public Property HeaderClickMode As Integer
        Public Property SortColumnIndex As Integer
        Public Overrides Function CreateEditor() As BaseEdit
            Return BindEditor(New LookUpEdit())
        End Function
    End Class
End Namespace
