' Stand-in for the DevExpress.XtraEditors editors (not the vendor's code): TextEdit, ButtonEdit, PopupBaseEdit,
' MemoEdit, DateEdit, CalcEdit, SpinEdit, TimeEdit, CheckEdit, RadioGroup, PictureEdit, LookUpEdit and
' ProgressBarControl, each a BaseEdit around a WinForms TextBox/CheckBox/RadioButtons/PictureBox/ListView.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization
Imports System.IO
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    ''' <summary>Single-line text editor (a TextBox inside). Typing updates EditValue at once.</summary>
    Public Class TextEdit
        Inherits BaseEdit
        Protected ReadOnly TextBox As TextBox
        Public Sub New()
            TextBox = CreateTextBox()
            AddHandler TextBox.TextChanged, Sub() OnInnerTextChanged()
            SetInnerControl(TextBox)
            OnPropertiesChanged()
        End Sub
        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemTextEdit()
        End Function
        ' The inner text box (MemoEdit makes a multi-line one).
        Protected Overridable Function CreateTextBox() As TextBox
            Return New TextBox With {.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle, .Dock = DockStyle.Fill}
        End Function
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemTextEdit
            Get
                Return TryCast(MyBase.Properties, RepositoryItemTextEdit)
            End Get
        End Property
        Protected Overrides Sub OnPropertiesChanged()
            If TextBox Is Nothing Then Return
            Dim p = Properties
            If p IsNot Nothing Then
                If TextBox.CharacterCasing <> p.CharacterCasing Then TextBox.CharacterCasing = p.CharacterCasing
                TextBox.MaxLength = If(p.MaxLength > 0, p.MaxLength, 32767)
                If TextBox.UseSystemPasswordChar <> p.UseSystemPasswordChar Then TextBox.UseSystemPasswordChar = p.UseSystemPasswordChar
                If TextBox.PasswordChar <> p.PasswordChar Then TextBox.PasswordChar = p.PasswordChar
            End If
            If MyBase.Properties.Appearance.Options.UseTextOptions Then TextBox.TextAlign = MyBase.Properties.Appearance.TextOptions.ToHorizontalAlignment()
            MyBase.OnPropertiesChanged()
        End Sub
        Protected Overrides Sub ApplyReadOnly(value As Boolean)
            TextBox.ReadOnly = value
        End Sub
        Protected Overrides Sub SetInnerText(text As String)
            If TextBox.Text <> text Then TextBox.Text = text
        End Sub
        Protected Overrides Function GetInnerText() As String
            Return TextBox.Text
        End Function
        Protected Overrides Function ParseEditText(text As String, ByRef ok As Boolean) As Object
            ok = True
            Select Case MyBase.Properties.Mask.MaskType
                Case Mask.MaskType.Numeric
                    If text.Trim() = "" Then Return Nothing
                    Dim d As Decimal
                    ok = Decimal.TryParse(text, NumberStyles.Any, CultureInfo.CurrentCulture, d)
                    Return d
                Case Mask.MaskType.DateTime, Mask.MaskType.DateTimeAdvancingCaret
                    If text.Trim() = "" Then Return Nothing
                    Dim d As Date
                    ok = Date.TryParse(text, d)
                    Return d
            End Select
            Return text
        End Function
        Public Sub SelectAll()
            TextBox.SelectAll()
        End Sub
        Public Sub DeselectAll()
            TextBox.DeselectAll()
        End Sub
        Public Overloads Sub [Select](start As Integer, length As Integer)
            TextBox.Select(Math.Max(0, Math.Min(start, TextBox.TextLength)), Math.Max(0, length))
        End Sub
        Public Property SelectionStart As Integer
            Get
                Return TextBox.SelectionStart
            End Get
            Set(value As Integer)
                TextBox.SelectionStart = value
            End Set
        End Property
        Public Property SelectionLength As Integer
            Get
                Return TextBox.SelectionLength
            End Get
            Set(value As Integer)
                TextBox.SelectionLength = value
            End Set
        End Property
        Public Property SelectedText As String
            Get
                Return TextBox.SelectedText
            End Get
            Set(value As String)
                TextBox.SelectedText = value
            End Set
        End Property
        Public Sub ScrollToCaret()
            TextBox.ScrollToCaret()
        End Sub
        Public ReadOnly Property MaskBox As TextBox
            Get
                Return TextBox
            End Get
        End Property
        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(100, 20)
            End Get
        End Property
    End Class

    ''' <summary>Text editor with buttons (Properties.Buttons) that raise ButtonClick.</summary>
    <DefaultEvent("ButtonClick")>
    Public Class ButtonEdit
        Inherits TextEdit
        Public Event ButtonClick As ButtonPressedEventHandler
        Public Event ButtonPressed As ButtonPressedEventHandler
        Private ReadOnly fButtonPanel As Panel
        Private fButtonsKey As String
        Public Sub New()
            fButtonPanel = New Panel With {.Dock = DockStyle.Right, .Width = 0}
            Controls.Add(fButtonPanel)
            OnPropertiesChanged()
        End Sub
        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemButtonEdit()
        End Function
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemButtonEdit
            Get
                Return TryCast(MyBase.Properties, RepositoryItemButtonEdit)
            End Get
        End Property
        Protected Overrides Sub OnPropertiesChanged()
            MyBase.OnPropertiesChanged()
            If fButtonPanel Is Nothing OrElse Properties Is Nothing Then Return
            Select Case Properties.TextEditStyle
                Case TextEditStyles.HideTextEditor : TextBox.Visible = False
                Case TextEditStyles.DisableTextEditor : TextBox.Visible = True : TextBox.ReadOnly = True
                Case Else : TextBox.Visible = True
            End Select
            RebuildButtons()
        End Sub
        Private Sub RebuildButtons()
            Dim key = String.Join("|", Properties.Buttons.Select(Function(b) $"{b.Kind},{b.GlyphText()},{b.Visible},{b.Enabled},{b.IsLeft},{b.Width},{b.ImageOptions.GetImage()?.GetHashCode()}"))
            If key = fButtonsKey Then Return
            fButtonsKey = key
            fButtonPanel.Controls.Clear()
            Dim x = 0
            For Each b In Properties.Buttons.Where(Function(eb) eb.Visible)
                Dim w = If(b.Width > 0, b.Width, If(b.GlyphText().Length > 2, 8 + b.GlyphText().Length * 7, 18))
                Dim btn As New Button With {.Text = b.GlyphText(), .Image = b.ImageOptions.GetImage(), .Enabled = b.Enabled, .TabStop = False,
                    .FlatStyle = FlatStyle.Flat, .Width = w, .Dock = DockStyle.Left, .Tag = b, .Margin = Padding.Empty, .Padding = Padding.Empty,
                    .Font = New Font(Font.FontFamily, Math.Max(6.0F, Font.Size - 2))}
                btn.FlatAppearance.BorderColor = Color.Silver
                If b.ToolTip <> "" Then TipProvider.SetToolTip(btn, b.ToolTip)
                AddHandler btn.Click, Sub(s, e) PerformButtonClick(DirectCast(DirectCast(s, Button).Tag, EditorButton))
                fButtonPanel.Controls.Add(btn)
                btn.BringToFront()
                x += w
            Next
            fButtonPanel.Width = x
            fButtonPanel.Dock = If(Properties.Buttons.Any(Function(b) b.Visible AndAlso b.IsLeft), DockStyle.Left, DockStyle.Right)
            fButtonPanel.SendToBack()
        End Sub
        ''' <summary>Clicks a button as the user would.</summary>
        Public Sub PerformButtonClick(button As EditorButton)
            If button Is Nothing OrElse Not button.Enabled Then Return
            If Not Focused AndAlso Not ContainsFocus AndAlso TextBox.CanFocus Then TextBox.Focus()
            OnClickButton(button)
        End Sub
        Protected Overridable Sub OnClickButton(button As EditorButton)
            Dim e As New ButtonPressedEventArgs(button)
            RaiseEvent ButtonPressed(Me, e)
            Properties?.RaiseButtonPressed(Me, e)
            RaiseEvent ButtonClick(Me, e)
            Properties?.RaiseButtonClick(Me, e)
        End Sub
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse Properties Is Nothing Then Return
            For Each b In Properties.Buttons
                If b.Shortcut IsNot Nothing AndAlso b.Shortcut.Key <> Keys.None AndAlso b.Shortcut.Key = e.KeyData Then
                    PerformButtonClick(b) : e.Handled = True : Return
                End If
            Next
        End Sub
    End Class

    ''' <summary>Borderless window showing an editor's drop-down control under the editor.</summary>
    Friend Class PopupWindow
        Inherits Form
        Public Sub New(content As Control)
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            StartPosition = FormStartPosition.Manual
            KeyPreview = True
            content.Dock = DockStyle.Fill
            Controls.Add(content)
            Padding = New Padding(1)
            BackColor = SystemColors.ControlDark
        End Sub
        Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    ''' <summary>Editor with a drop-down (ShowPopup/ClosePopup, Popup/CloseUp events). The Combo/DropDown
    ''' button, F4 and Alt+Down open it.</summary>
    Public Class PopupBaseEdit
        Inherits ButtonEdit
        Public Event Popup As EventHandler
        Public Event QueryPopUp As CancelEventHandler
        Public Event CloseUp As CloseUpEventHandler
        Public Event Closed As EventHandler
        Private fPopup As PopupWindow
        Private fAccept As Boolean
        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemPopupBase()
        End Function
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemPopupBase
            Get
                Return TryCast(MyBase.Properties, RepositoryItemPopupBase)
            End Get
        End Property
        Public ReadOnly Property IsPopupOpen As Boolean
            Get
                Return fPopup IsNot Nothing
            End Get
        End Property
        ''' <summary>The control shown in the drop-down (Nothing: no drop-down).</summary>
        Protected Overridable Function CreatePopupControl() As Control
            Return Nothing
        End Function
        ''' <summary>Called after the drop-down closed; accept is False when it was cancelled.</summary>
        Protected Overridable Sub OnPopupClosed(accept As Boolean)
        End Sub
        Protected Overridable Function PopupSize(content As Control) As Size
            Return New Size(Math.Max(Width, 180), 160)
        End Function
        Public Overridable Sub ShowPopup()
            If fPopup IsNot Nothing Then Return
            If MyBase.Properties.ReadOnly AndAlso (Properties Is Nothing OrElse Properties.AllowDropDownWhenReadOnly <> DefaultBoolean.True) Then Return
            Dim q As New CancelEventArgs()
            RaiseEvent QueryPopUp(Me, q)
            Properties?.RaiseQueryPopUp(Me, q)
            If q.Cancel Then Return
            Dim content = CreatePopupControl()
            If content Is Nothing Then Return
            fAccept = False
            fPopup = New PopupWindow(content)
            Dim sz = PopupSize(content)
            Dim pt = PointToScreen(New Point(0, Height))
            Dim scr = Screen.FromControl(Me).WorkingArea
            If pt.Y + sz.Height > scr.Bottom Then pt.Y = PointToScreen(Point.Empty).Y - sz.Height
            If pt.X + sz.Width > scr.Right Then pt.X = Math.Max(scr.Left, scr.Right - sz.Width)
            fPopup.Bounds = New Rectangle(pt, sz)
            Dim pw = fPopup
            AddHandler pw.KeyDown, Sub(s, e)
                                       If e.KeyCode = Keys.Escape Then DoClosePopup(PopupCloseMode.Cancel) : e.Handled = True
                                   End Sub
            AddHandler pw.Deactivate, Sub() If fPopup Is pw Then BeginInvoke(New Action(Sub() If fPopup Is pw Then DoClosePopup(PopupCloseMode.Cancel)))
            AddHandler pw.FormClosed, Sub() PopupFormClosed(pw)
            pw.Show(FindForm())
            content.Focus()
            RaiseEvent Popup(Me, EventArgs.Empty)
            Properties?.RaisePopup(Me, EventArgs.Empty)
        End Sub
        Private Sub PopupFormClosed(pw As PopupWindow)
            If fPopup IsNot pw Then Return
            fPopup = Nothing
            Dim accept = fAccept
            OnPopupClosed(accept)
            Dim e As New CloseUpEventArgs(EditValue, accept)
            RaiseEvent CloseUp(Me, e)
            Properties?.RaiseCloseUp(Me, e)
            RaiseEvent Closed(Me, EventArgs.Empty)
            Properties?.RaiseClosed(Me, EventArgs.Empty)
            If TextBox.CanFocus Then TextBox.Focus()
        End Sub
        Public Sub ClosePopup()
            DoClosePopup(PopupCloseMode.Normal)
        End Sub
        Public Sub CancelPopup()
            DoClosePopup(PopupCloseMode.Cancel)
        End Sub
        Protected Overridable Sub DoClosePopup(closeMode As PopupCloseMode)
            If fPopup Is Nothing Then Return
            fAccept = closeMode <> PopupCloseMode.Cancel
            fPopup.Close()
        End Sub
        Protected Overrides Sub OnClickButton(button As EditorButton)
            If button.Kind = ButtonPredefines.Combo OrElse button.Kind = ButtonPredefines.DropDown Then
                If IsPopupOpen Then ClosePopup() Else ShowPopup()
                Return
            End If
            MyBase.OnClickButton(button)
        End Sub
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            If e.KeyCode = Keys.F4 OrElse (e.Alt AndAlso e.KeyCode = Keys.Down) Then
                ShowPopup() : e.Handled = True
            End If
        End Sub
        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso fPopup IsNot Nothing Then fPopup.Close()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>Multi-line text editor.</summary>
    Public Class MemoEdit
        Inherits TextEdit
        Public Sub New()
            OnPropertiesChanged()
        End Sub
        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemMemoEdit()
        End Function
        Protected Overrides Function CreateTextBox() As TextBox
            Return New TextBox With {.Multiline = True, .AutoSize = False, .AcceptsReturn = True, .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle}
        End Function
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemMemoEdit
            Get
                Return TryCast(MyBase.Properties, RepositoryItemMemoEdit)
            End Get
        End Property
        Protected Overrides Sub OnPropertiesChanged()
            MyBase.OnPropertiesChanged()
            If TextBox Is Nothing OrElse Properties Is Nothing Then Return
            TextBox.ScrollBars = Properties.ScrollBars
            TextBox.WordWrap = Properties.WordWrap
            TextBox.AcceptsReturn = Properties.AcceptsReturn
            TextBox.AcceptsTab = Properties.AcceptsTab
        End Sub
        Protected Overrides Function AllowEnterMoveNext() As Boolean
            Return Not TextBox.AcceptsReturn
        End Function
        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            ' Placed by hand: Mono keeps a docked multi-line text box at its single-line height.
            If TextBox IsNot Nothing Then TextBox.Bounds = ClientRectangle
        End Sub
        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(100, 96)
            End Get
        End Property
    End Class

    ''' <summary>Date editor: text in the display/edit format, a calendar drop-down, DateTime + DateTimeChanged.</summary>
    Public Class DateEdit
        Inherits PopupBaseEdit
        Public Event DateTimeChanged As EventHandler
        Private fPicked As Date?
        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemDateEdit()
        End Function
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemDateEdit
            Get
                Return TryCast(MyBase.Properties, RepositoryItemDateEdit)
            End Get
        End Property
        ''' <summary>Dates given as text are stored as Date.</summary>
        Public Overrides Property EditValue As Object
            Get
                Return MyBase.EditValue
            End Get
            Set(value As Object)
                Dim d As Date
                If TypeOf value Is String Then
                    If CStr(value).Trim() = "" Then
                        value = Nothing
                    ElseIf Properties IsNot Nothing AndAlso Properties.ParseDate(value, d) Then
                        value = d
                    End If
                End If
                MyBase.EditValue = value
            End Set
        End Property
        Public Property DateTime As Date
            Get
                Dim d As Date
                If Properties IsNot Nothing AndAlso Properties.ParseDate(EditValue, d) Then Return d
                Return Date.MinValue
            End Get
            Set(value As Date)
                EditValue = value
            End Set
        End Property
        Protected Overrides Sub OnEditValueChanged()
            MyBase.OnEditValueChanged()
            RaiseEvent DateTimeChanged(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Function GetEditText() As String
            Dim d As Date
            If Properties Is Nothing OrElse Not Properties.ParseDate(EditValue, d) Then Return MyBase.GetEditText()
            Dim m = Properties.Mask
            If m.EditMask.Length > 1 AndAlso (m.MaskType = Mask.MaskType.DateTime OrElse m.MaskType = Mask.MaskType.DateTimeAdvancingCaret) Then
                Try
                    Return d.ToString(m.EditMask)
                Catch ex As FormatException
                End Try
            End If
            Return MyBase.GetEditText()
        End Function
        Protected Overrides Function ParseEditText(text As String, ByRef ok As Boolean) As Object
            If text.Trim() = "" Then ok = True : Return Nothing
            Dim d As Date
            ok = Properties IsNot Nothing AndAlso Properties.ParseDate(text, d)
            Return d
        End Function
        Protected Overrides Function CreatePopupControl() As Control
            Dim cal As New MonthCalendar With {.MaxSelectionCount = 1, .ShowToday = True}
            Dim d = DateTime
            If d <> Date.MinValue Then cal.SetDate(d)
            fPicked = Nothing
            AddHandler cal.DateSelected, Sub(s, e)
                                             fPicked = e.Start
                                             DoClosePopup(PopupCloseMode.Normal)
                                         End Sub
            AddHandler cal.KeyDown, Sub(s, e)
                                        If e.KeyCode = Keys.Enter Then fPicked = cal.SelectionStart : DoClosePopup(PopupCloseMode.Normal)
                                    End Sub
            Return cal
        End Function
        Protected Overrides Function PopupSize(content As Control) As Size
            Dim p = content.PreferredSize
            Return New Size(Math.Max(p.Width, 180) + 2, Math.Max(p.Height, 150) + 2)
        End Function
        Protected Overrides Sub OnPopupClosed(accept As Boolean)
            If accept AndAlso fPicked.HasValue Then
                Dim old = DateTime
                EditValue = If(old = Date.MinValue, fPicked.Value.Date, fPicked.Value.Date.Add(old.TimeOfDay))
            End If
        End Sub
    End Class

    ''' <summary>Numeric editor (Value As Decimal).</summary>
    Public Class CalcEdit
        Inherits PopupBaseEdit
        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemCalcEdit()
        End Function
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemCalcEdit
            Get
                Return TryCast(MyBase.Properties, RepositoryItemCalcEdit)
            End Get
        End Property
        Public Sub New()
            TextBox.TextAlign = HorizontalAlignment.Right
        End Sub
        Public Overrides Property EditValue As Object
            Get
                Return MyBase.EditValue
            End Get
            Set(value As Object)
                MyBase.EditValue = NumericEdit.ToDecimalValue(value)
            End Set
        End Property
        Public Property Value As Decimal
            Get
                Return NumericEdit.ToDecimal(EditValue)
            End Get
            Set(value As Decimal)
                EditValue = value
            End Set
        End Property
        Protected Overrides Function ParseEditText(text As String, ByRef ok As Boolean) As Object
            Return NumericEdit.Parse(text, ok)
        End Function
    End Class

    Friend NotInheritable Class NumericEdit
        Public Shared Function ToDecimalValue(value As Object) As Object
            If value Is Nothing OrElse value Is DBNull.Value OrElse TypeOf value Is Decimal Then Return value
            If TypeOf value Is String Then
                Dim s = CStr(value).Trim()
                If s = "" Then Return Nothing
                Dim d As Decimal
                If Decimal.TryParse(s, NumberStyles.Any, CultureInfo.CurrentCulture, d) Then Return d
                Return value
            End If
            Try
                Return Convert.ToDecimal(value)
            Catch ex As Exception
                Return value
            End Try
        End Function
        Public Shared Function ToDecimal(value As Object) As Decimal
            Dim v = ToDecimalValue(value)
            Return If(TypeOf v Is Decimal, CDec(v), 0D)
        End Function
        Public Shared Function Parse(text As String, ByRef ok As Boolean) As Object
            If text.Trim() = "" Then ok = True : Return Nothing
            Dim d As Decimal
            ok = Decimal.TryParse(text, NumberStyles.Any, CultureInfo.CurrentCulture, d)
            Return d
        End Function
    End Class

    ''' <summary>Numeric editor with spin buttons and Up/Down keys.</summary>
    Public Class SpinEdit
        Inherits ButtonEdit
        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemSpinEdit()
        End Function
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemSpinEdit
            Get
                Return TryCast(MyBase.Properties, RepositoryItemSpinEdit)
            End Get
        End Property
        Public Sub New()
            TextBox.TextAlign = HorizontalAlignment.Right
        End Sub
        Public Overrides Property EditValue As Object
            Get
                Return MyBase.EditValue
            End Get
            Set(value As Object)
                MyBase.EditValue = NumericEdit.ToDecimalValue(value)
            End Set
        End Property
        Public Property Value As Decimal
            Get
                Return NumericEdit.ToDecimal(EditValue)
            End Get
            Set(value As Decimal)
                Dim p = Properties
                If p IsNot Nothing AndAlso p.MaxValue > p.MinValue Then value = Math.Min(p.MaxValue, Math.Max(p.MinValue, value))
                EditValue = value
            End Set
        End Property
        Protected Overrides Function ParseEditText(text As String, ByRef ok As Boolean) As Object
            Return NumericEdit.Parse(text, ok)
        End Function
        Protected Overrides Sub OnClickButton(button As EditorButton)
            Dim inc = If(Properties Is Nothing, 1D, Properties.Increment)
            If button.Kind = ButtonPredefines.SpinUp OrElse button.Kind = ButtonPredefines.Up Then Value += inc : Return
            If button.Kind = ButtonPredefines.SpinDown OrElse button.Kind = ButtonPredefines.Down Then Value -= inc : Return
            MyBase.OnClickButton(button)
        End Sub
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse MyBase.Properties.ReadOnly Then Return
            Dim inc = If(Properties Is Nothing, 1D, Properties.Increment)
            If e.KeyCode = Keys.Up Then Value += inc : e.Handled = True
            If e.KeyCode = Keys.Down Then Value -= inc : e.Handled = True
        End Sub
    End Class

    ''' <summary>Time editor (EditValue/Time As Date).</summary>
    Public Class TimeEdit
        Inherits ButtonEdit
        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemTimeEdit()
        End Function
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemTimeEdit
            Get
                Return TryCast(MyBase.Properties, RepositoryItemTimeEdit)
            End Get
        End Property
        Public Property Time As Date
            Get
                Dim d As Date
                If TypeOf EditValue Is Date Then Return CDate(EditValue)
                If Date.TryParse(Convert.ToString(EditValue), d) Then Return d
                Return Date.MinValue
            End Get
            Set(value As Date)
                EditValue = value
            End Set
        End Property
        Protected Overrides Function ParseEditText(text As String, ByRef ok As Boolean) As Object
            If text.Trim() = "" Then ok = True : Return Nothing
            Dim d As Date
            ok = Date.TryParse(text, d)
            Return d
        End Function
    End Class

    ''' <summary>Check box editor: Checked, CheckState, EditValue = ValueChecked/ValueUnchecked.</summary>
    <DefaultEvent("CheckedChanged")>
    Public Class CheckEdit
        Inherits BaseEdit
        Public Event CheckedChanged As EventHandler
        Public Event CheckStateChanged As EventHandler
        Protected ReadOnly CheckBox As CheckBox
        Public Sub New()
            CheckBox = New CheckBox With {.Dock = DockStyle.Fill, .AutoSize = False, .Text = ""}
            AddHandler CheckBox.CheckStateChanged, AddressOf BoxChanged
            SetInnerControl(CheckBox)
            MyBase.EditValue = Properties.ValueUnchecked
            OnPropertiesChanged()
        End Sub
        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemCheckEdit()
        End Function
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemCheckEdit
            Get
                Return TryCast(MyBase.Properties, RepositoryItemCheckEdit)
            End Get
        End Property
        Private Sub BoxChanged(sender As Object, e As EventArgs)
            If fUpdatingText Then Return
            EditValue = Properties.CheckStateToValue(CheckBox.CheckState)
        End Sub
        Protected Overrides Sub OnPropertiesChanged()
            If CheckBox Is Nothing Then Return
            CheckBox.Text = Properties.Caption
            CheckBox.ThreeState = Properties.AllowGrayed
            CheckBox.CheckAlign = If(Properties.GlyphAlignment = HorzAlignment.Far, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)
            If Properties.Appearance.Options.UseTextOptions Then CheckBox.TextAlign = Properties.Appearance.TextOptions.ToContentAlignment()
            MyBase.OnPropertiesChanged()
        End Sub
        Protected Overrides Sub ApplyReadOnly(value As Boolean)
            CheckBox.AutoCheck = Not value
        End Sub
        Public Overrides Sub UpdateDisplayText()
            If CheckBox Is Nothing Then Return
            fUpdatingText = True
            Try
                CheckBox.CheckState = Properties.ValueToCheckState(EditValue)
            Finally
                fUpdatingText = False
            End Try
        End Sub
        Protected Overrides Sub OnEditValueChanged()
            UpdateDisplayText()
            MyBase.OnEditValueChanged()
            RaiseEvent CheckedChanged(Me, EventArgs.Empty)
            RaiseEvent CheckStateChanged(Me, EventArgs.Empty)
        End Sub
        <Bindable(True)>
        Public Property Checked As Boolean
            Get
                Return CheckState = CheckState.Checked
            End Get
            Set(value As Boolean)
                EditValue = If(value, Properties.ValueChecked, Properties.ValueUnchecked)
            End Set
        End Property
        Public Property CheckState As CheckState
            Get
                Return Properties.ValueToCheckState(EditValue)
            End Get
            Set(value As CheckState)
                EditValue = Properties.CheckStateToValue(value)
            End Set
        End Property
        ''' <summary>The caption (Properties.Caption).</summary>
        Public Overrides Property Text As String
            Get
                Return Properties.Caption
            End Get
            Set(value As String)
                Properties.Caption = value
            End Set
        End Property
        Public Overrides Function GetDisplayText() As String
            Return Properties.Caption
        End Function
        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(75, 19)
            End Get
        End Property
    End Class

    ''' <summary>Radio buttons for Properties.Items; EditValue is the checked item's Value.</summary>
    <DefaultEvent("SelectedIndexChanged")>
    Public Class RadioGroup
        Inherits BaseEdit
        Public Event SelectedIndexChanged As EventHandler
        Private ReadOnly fButtons As New List(Of RadioButton)
        Private fItemsKey As String
        Public Sub New()
            SetStyle(ControlStyles.Selectable, False)
            OnPropertiesChanged()
        End Sub
        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemRadioGroup()
        End Function
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemRadioGroup
            Get
                Return TryCast(MyBase.Properties, RepositoryItemRadioGroup)
            End Get
        End Property
        Protected Overrides Sub OnPropertiesChanged()
            If fButtons Is Nothing OrElse Properties Is Nothing Then Return
            Dim key = String.Join("|", Properties.Items.Select(Function(i) $"{i.Description},{i.Enabled},{i.Visible}"))
            If key <> fItemsKey Then
                fItemsKey = key
                For Each b In fButtons : Controls.Remove(b) : b.Dispose() : Next
                fButtons.Clear()
                For Each it In Properties.Items
                    Dim rb As New RadioButton With {.Text = it.Description, .Enabled = it.Enabled, .Visible = it.Visible, .Tag = it, .AutoSize = False}
                    AddHandler rb.CheckedChanged, AddressOf ButtonChanged
                    ForwardEvents(rb)
                    fButtons.Add(rb)
                    Controls.Add(rb)
                Next
                PerformLayout()
            End If
            MyBase.OnPropertiesChanged()
        End Sub
        Protected Overrides Sub ApplyReadOnly(value As Boolean)
            For Each b In fButtons : b.AutoCheck = Not value : Next
        End Sub
        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            If fButtons Is Nothing OrElse fButtons.Count = 0 Then Return
            Dim vis = fButtons.Where(Function(b) DirectCast(b.Tag, RadioGroupItem).Visible).ToList()
            If vis.Count = 0 Then Return
            Dim p = Properties
            Dim cols = If(p.Columns > 0, p.Columns, If(p.ItemsLayout = RadioGroupItemsLayout.Column, 1, vis.Count))
            cols = Math.Max(1, Math.Min(cols, vis.Count))
            Dim rows = CInt(Math.Ceiling(vis.Count / cols))
            Dim r = ClientRectangle
            r.Inflate(-2, -2)
            Dim w = Math.Max(10, r.Width \ cols), h = Math.Max(16, r.Height \ rows)
            For i = 0 To vis.Count - 1
                Dim col = If(p.ItemsLayout = RadioGroupItemsLayout.Column AndAlso p.Columns > 1, i \ rows, i Mod cols)
                Dim row = If(p.ItemsLayout = RadioGroupItemsLayout.Column AndAlso p.Columns > 1, i Mod rows, i \ cols)
                vis(i).Bounds = New Rectangle(r.X + col * w, r.Y + row * h + Math.Max(0, (h - 20) \ 2), w, Math.Min(h, 22))
            Next
        End Sub
        Private Sub ButtonChanged(sender As Object, e As EventArgs)
            If fUpdatingText Then Return
            Dim rb = DirectCast(sender, RadioButton)
            If Not rb.Checked Then Return
            EditValue = DirectCast(rb.Tag, RadioGroupItem).Value
        End Sub
        Public Overrides Sub UpdateDisplayText()
            If fButtons Is Nothing Then Return
            SyncBaseText()
            Dim idx = SelectedIndex
            fUpdatingText = True
            Try
                For i = 0 To fButtons.Count - 1 : fButtons(i).Checked = (i = idx) : Next
            Finally
                fUpdatingText = False
            End Try
        End Sub
        Protected Overrides Sub OnEditValueChanged()
            UpdateDisplayText()
            MyBase.OnEditValueChanged()
            RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
        End Sub
        Public Property SelectedIndex As Integer
            Get
                Return Properties.Items.GetItemIndexByValue(EditValue)
            End Get
            Set(value As Integer)
                If value >= 0 AndAlso value < Properties.Items.Count Then EditValue = Properties.Items(value).Value Else EditValue = Nothing
            End Set
        End Property
        Public Overrides Function GetDisplayText() As String
            Dim i = SelectedIndex
            Return If(i >= 0, Properties.Items(i).Description, "")
        End Function
        Protected Overrides Sub [Select](directed As Boolean, forward As Boolean)
            Dim i = Math.Max(0, SelectedIndex)
            If i < fButtons.Count Then fButtons(i).Select()
        End Sub
    End Class

    ''' <summary>Picture editor: EditValue is an Image or bytes (PictureStoreMode.ByteArray); menu Load/Clear.</summary>
    Public Class PictureEdit
        Inherits BaseEdit
        Private ReadOnly fBox As PictureBox
        Private fImage As Image
        Public Sub New()
            fBox = New PictureBox With {.Dock = DockStyle.Fill, .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle}
            AddHandler fBox.Click, Sub(s, e) OnClick(e)
            AddHandler fBox.DoubleClick, Sub(s, e) OnDoubleClick(e)
            AddHandler fBox.MouseDown, Sub(s, e) OnMouseDown(e)
            Controls.Add(fBox)
            Dim menu As New ContextMenuStrip()
            menu.Items.Add("Load...", Nothing, Sub() LoadImage())
            menu.Items.Add("Clear", Nothing, Sub() If Not MyBase.Properties.ReadOnly Then EditValue = Nothing)
            AddHandler menu.Opening, Sub(s, e) e.Cancel = Not Properties.ShowMenu
            fBox.ContextMenuStrip = menu
            OnPropertiesChanged()
        End Sub
        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemPictureEdit()
        End Function
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemPictureEdit
            Get
                Return TryCast(MyBase.Properties, RepositoryItemPictureEdit)
            End Get
        End Property
        Public Property UseDirectXPaint As DefaultBoolean
        Protected Overrides Sub OnPropertiesChanged()
            If fBox Is Nothing Then Return
            Select Case Properties.SizeMode
                Case PictureSizeMode.Zoom, PictureSizeMode.Squeeze : fBox.SizeMode = PictureBoxSizeMode.Zoom
                Case PictureSizeMode.Stretch, PictureSizeMode.StretchHorizontal, PictureSizeMode.StretchVertical : fBox.SizeMode = PictureBoxSizeMode.StretchImage
                Case Else : fBox.SizeMode = PictureBoxSizeMode.CenterImage
            End Select
            fBox.BorderStyle = If(Properties.BorderStyle = BorderStyles.NoBorder, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
            If Properties.Appearance.Options.UseBackColor Then fBox.BackColor = Properties.Appearance.BackColor
            MyBase.OnPropertiesChanged()
        End Sub
        Public Shared Function ToImage(value As Object) As Image
            If TypeOf value Is Image Then Return DirectCast(value, Image)
            Dim bytes = TryCast(value, Byte())
            If bytes Is Nothing OrElse bytes.Length = 0 Then Return Nothing
            Try
                Using ms As New MemoryStream(bytes)
                    Return New Bitmap(System.Drawing.Image.FromStream(ms))
                End Using
            Catch ex As ArgumentException
                Return Nothing
            End Try
        End Function
        Public Shared Function ToBytes(img As Image) As Byte()
            If img Is Nothing Then Return Nothing
            Using ms As New MemoryStream()
                Using b As New Bitmap(img)
                    b.Save(ms, Imaging.ImageFormat.Png)
                End Using
                Return ms.ToArray()
            End Using
        End Function
        ' Typed Object so that a data binding can push DBNull (no picture) through Mono's Binding.
        Public Property Image As Object
            Get
                Return fImage
            End Get
            Set(value As Object)
                If Properties.PictureStoreMode = PictureStoreMode.ByteArray Then EditValue = ToBytes(ToImage(value)) Else EditValue = ToImage(value)
            End Set
        End Property
        Public Overrides Sub UpdateDisplayText()
            If fBox Is Nothing Then Return
            fImage = ToImage(EditValue)
            fBox.Image = fImage
        End Sub
        Public Overrides Function GetDisplayText() As String
            Return ""
        End Function
        Public Sub LoadImage()
            If MyBase.Properties.ReadOnly Then Return
            Using dlg As New OpenFileDialog With {.Filter = "Images|*.png;*.jpg;*.jpeg;*.bmp;*.gif|All files|*.*"}
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                Using fs = File.OpenRead(dlg.FileName)
                    Image = New Bitmap(System.Drawing.Image.FromStream(fs))
                End Using
            End Using
        End Sub
    End Class

    ''' <summary>Progress bar editor (Position = EditValue).</summary>
    Public Class ProgressBarControl
        Inherits BaseEdit
        Private ReadOnly fBar As ProgressBar
        Public Sub New()
            fBar = New ProgressBar With {.Dock = DockStyle.Fill}
            Controls.Add(fBar)
            OnPropertiesChanged()
        End Sub
        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemProgressBar()
        End Function
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemProgressBar
            Get
                Return TryCast(MyBase.Properties, RepositoryItemProgressBar)
            End Get
        End Property
        Public Property Position As Integer
            Get
                Return CInt(NumericEdit.ToDecimal(EditValue))
            End Get
            Set(value As Integer)
                EditValue = value
            End Set
        End Property
        Public Overrides Sub UpdateDisplayText()
            If fBar Is Nothing Then Return
            fBar.Minimum = Properties.Minimum : fBar.Maximum = Math.Max(Properties.Minimum, Properties.Maximum)
            fBar.Value = Math.Max(fBar.Minimum, Math.Min(fBar.Maximum, Position))
        End Sub
    End Class

    ''' <summary>Base of look-up editors (data source, display/value members).</summary>
    Public Class LookUpEditBase
        Inherits PopupBaseEdit
        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemLookUpEditBase()
        End Function
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemLookUpEditBase
            Get
                Return TryCast(MyBase.Properties, RepositoryItemLookUpEditBase)
            End Get
        End Property
        ''' <summary>Typed text selects the row whose display text equals it (or, on Enter/leave, starts with it).</summary>
        Protected Overrides Function ParseEditText(text As String, ByRef ok As Boolean) As Object
            Dim p = Properties
            If text.Trim() = "" Then ok = True : Return Nothing
            Dim k = p.GetKeyValueByDisplayText(text)
            If k IsNot Nothing Then ok = True : Return k
            ok = False
            Return Nothing
        End Function
        Protected Function FindByPrefix(text As String) As Object
            If text Is Nothing OrElse text.Trim() = "" Then Return Nothing
            For Each r In Properties.GetRows()
                If Convert.ToString(Properties.GetDisplayValue(r)).StartsWith(text, StringComparison.CurrentCultureIgnoreCase) Then Return Properties.GetKeyValue(r)
            Next
            Return Nothing
        End Function
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If e.KeyCode = Keys.Enter AndAlso Not IsPopupOpen AndAlso Not MyBase.Properties.ReadOnly Then CompleteTypedText()
            MyBase.OnKeyDown(e)
        End Sub
        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            CompleteTypedText()
            MyBase.OnValidating(e)
        End Sub
        Protected Overrides Sub CommitTypedText()
            CompleteTypedText(False)
        End Sub
        Private Sub CompleteTypedText(Optional requireFocus As Boolean = True)
            If requireFocus AndAlso Not TextBox.ContainsFocus AndAlso Not TextBox.Focused Then Return
            If MyBase.Properties.ReadOnly Then Return
            Dim t = TextBox.Text
            If t = GetEditText() Then Return
            Dim ok As Boolean
            Dim v = ParseEditText(t, ok)
            If Not ok Then v = FindByPrefix(t) : ok = v IsNot Nothing
            If ok Then EditValue = v
            UpdateDisplayText()
        End Sub
    End Class

    ''' <summary>Look-up editor: lists the rows of Properties.DataSource in a drop-down (Properties.Columns),
    ''' EditValue is the chosen row's ValueMember, Text its DisplayMember.</summary>
    Public Class LookUpEdit
        Inherits LookUpEditBase
        Private fPickedIndex As Integer = -1
        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemLookUpEdit()
        End Function
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemLookUpEdit
            Get
                Return TryCast(MyBase.Properties, RepositoryItemLookUpEdit)
            End Get
        End Property
        ''' <summary>Index of the current row in the data source (-1 when none); setting it picks that row.</summary>
        Public Property ItemIndex As Integer
            Get
                Return Properties.FindRowIndexByValue(EditValue)
            End Get
            Set(value As Integer)
                Dim rows = Properties.GetRows()
                If value < 0 OrElse value >= rows.Count Then EditValue = Nothing Else EditValue = Properties.GetKeyValue(rows(value))
            End Set
        End Property
        Public Function GetColumnValue(fieldName As String) As Object
            Dim row = Properties.GetDataSourceRowByKeyValue(EditValue)
            Return If(row Is Nothing, Nothing, RepositoryItemLookUpEditBase.GetFieldValue(row, fieldName))
        End Function
        Public Function GetColumnValue(column As LookUpColumnInfo) As Object
            Return GetColumnValue(column.FieldName)
        End Function
        Public Function GetSelectedDataRow() As Object
            Return Properties.GetDataSourceRowByKeyValue(EditValue)
        End Function
        Private Function PopupColumns() As List(Of LookUpColumnInfo)
            Dim cols = Properties.Columns.Where(Function(c) c.Visible).ToList()
            If cols.Count = 0 Then
                Dim f = If(Properties.DisplayMember <> "", Properties.DisplayMember, Properties.ValueMember)
                cols.Add(New LookUpColumnInfo(f, f, Math.Max(Width, 100)))
            End If
            Return cols
        End Function
        Protected Overrides Function CreatePopupControl() As Control
            Dim lv As New ListView With {.View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False,
                .GridLines = Properties.ShowLines, .HeaderStyle = If(Properties.ShowHeader, ColumnHeaderStyle.Nonclickable, ColumnHeaderStyle.None)}
            Dim cols = PopupColumns()
            For Each c In cols
                Dim ch = lv.Columns.Add(If(c.Caption <> "", c.Caption, c.FieldName), Math.Max(20, c.Width))
                If c.Alignment = HorzAlignment.Far Then ch.TextAlign = HorizontalAlignment.Right
                If c.Alignment = HorzAlignment.Center Then ch.TextAlign = HorizontalAlignment.Center
            Next
            Dim rows = Properties.GetRows()
            Dim cur = ItemIndex
            For i = 0 To rows.Count - 1
                Dim row = rows(i)
                Dim lvi As New ListViewItem(cols(0).FormatValue(RepositoryItemLookUpEditBase.GetFieldValue(row, cols(0).FieldName))) With {.Tag = i}
                For j = 1 To cols.Count - 1
                    lvi.SubItems.Add(cols(j).FormatValue(RepositoryItemLookUpEditBase.GetFieldValue(row, cols(j).FieldName)))
                Next
                lv.Items.Add(lvi)
            Next
            If cur >= 0 AndAlso cur < lv.Items.Count Then
                lv.Items(cur).Selected = True : lv.Items(cur).Focused = True : lv.EnsureVisible(cur)
            ElseIf lv.Items.Count > 0 Then
                lv.Items(0).Focused = True
            End If
            fPickedIndex = -1
            AddHandler lv.MouseClick, Sub(s, e)
                                          Dim hit = lv.HitTest(e.Location).Item
                                          If hit IsNot Nothing Then fPickedIndex = CInt(hit.Tag) : DoClosePopup(PopupCloseMode.Normal)
                                      End Sub
            AddHandler lv.KeyDown, Sub(s, e)
                                       If e.KeyCode = Keys.Enter AndAlso lv.FocusedItem IsNot Nothing Then
                                           fPickedIndex = CInt(lv.FocusedItem.Tag) : DoClosePopup(PopupCloseMode.Normal) : e.Handled = True
                                       ElseIf e.KeyCode = Keys.Escape Then
                                           DoClosePopup(PopupCloseMode.Cancel) : e.Handled = True
                                       End If
                                   End Sub
            Return lv
        End Function
        Protected Overrides Function PopupSize(content As Control) As Size
            Dim w = If(Properties.PopupWidth > 0, Properties.PopupWidth, Math.Max(Width, PopupColumns().Sum(Function(c) Math.Max(20, c.Width)) + 24))
            Dim n = Math.Max(1, Math.Min(Properties.GetRows().Count, Math.Max(Properties.DropDownRows, 1)))
            Return New Size(w, n * 19 + If(Properties.ShowHeader, 26, 6))
        End Function
        Protected Overrides Sub OnPopupClosed(accept As Boolean)
            If Not accept OrElse fPickedIndex < 0 Then Return
            ItemIndex = fPickedIndex
            UpdateDisplayText()
        End Sub
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse MyBase.Properties.ReadOnly OrElse e.Alt Then Return
            If e.KeyCode = Keys.Down AndAlso Not IsPopupOpen Then ShowPopup() : e.Handled = True
        End Sub
    End Class
End Namespace
