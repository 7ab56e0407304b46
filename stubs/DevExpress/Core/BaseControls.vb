' Stand-in for the DevExpress.XtraEditors base controls (not the vendor's code): BaseControl, BaseEdit
' (EditValue/Text/Properties over a WinForms inner control), XtraForm and XtraUserControl.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    ''' <summary>Base of the stand-in controls: tool tip, look and feel, design-mode flag.</summary>
    Public Class BaseControl
        Inherits Control
        Friend Shared ReadOnly TipProvider As New System.Windows.Forms.ToolTip()
        Private fToolTip As String = ""
        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        End Sub
        Public Property ToolTip As String
            Get
                Return fToolTip
            End Get
            Set(value As String)
                fToolTip = If(value, "") : ApplyToolTip(Me)
            End Set
        End Property
        Public Property ToolTipTitle As String = ""
        Public Property SuperTip As SuperToolTip
        Public Property ToolTipController As ToolTipController
        Public Property ToolTipAnchor As ToolTipAnchor
        Public Property AllowHtmlTextInToolTip As DefaultBoolean
        Public ReadOnly Property LookAndFeel As New LookAndFeel.UserLookAndFeel
        Public Overridable Property BorderStyle As BorderStyles = BorderStyles.Default
        Public ReadOnly Property IsDesignMode As Boolean
            Get
                Return DesignMode OrElse LicenseManager.UsageMode = LicenseUsageMode.Designtime
            End Get
        End Property
        Private Sub ApplyToolTip(c As Control)
            Try
                TipProvider.SetToolTip(c, If(fToolTip = "", Nothing, fToolTip))
                For Each ch As Control In c.Controls : ApplyToolTip(ch) : Next
            Catch ex As Exception ' tool tips are cosmetic
            End Try
        End Sub
        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If fToolTip <> "" Then ApplyToolTip(e.Control)
        End Sub
    End Class

    ''' <summary>An editor: EditValue (with EditValueChanging/EditValueChanged), Text (display text), Properties
    ''' (a RepositoryItem). Subclasses put a WinForms control inside (SetInnerControl) and override
    ''' CreateRepositoryItem, GetEditText/ParseEditText and the Apply* hooks.</summary>
    <DefaultEvent("EditValueChanged"), DefaultBindingProperty("EditValue")>
    Public Class BaseEdit
        Inherits BaseControl
        Public Event EditValueChanged As EventHandler
        Public Event EditValueChanging As ChangingEventHandler
        Public Event Modified As EventHandler

        Private fProps As RepositoryItem
        Private fValue As Object
        Private fOld As Object
        Private fInner As Control
        ''' <summary>True while the editor writes text into its inner control (no parse back).</summary>
        Protected fUpdatingText As Boolean
        ''' <summary>True while a value parsed from typed text is stored (no text write-back).</summary>
        Protected fParsingText As Boolean
        Private fInnerFocusing As Boolean

        Public Sub New()
            fProps = CreateRepositoryItem()
            fProps.OwnerEdit = Me
            AddHandler fProps.PropertiesChanged, AddressOf PropsChanged
        End Sub
        ''' <summary>The settings object of this editor type (override to return the typed item).</summary>
        Protected Overridable Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItem()
        End Function
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Properties As RepositoryItem
            Get
                Return fProps
            End Get
        End Property
        ''' <summary>Uses a shared repository item (grid/bar in-place editing) instead of the own one.</summary>
        Public Sub AttachRepositoryItem(item As RepositoryItem)
            If item Is Nothing OrElse item Is fProps Then Return
            RemoveHandler fProps.PropertiesChanged, AddressOf PropsChanged
            fProps = item
            AddHandler fProps.PropertiesChanged, AddressOf PropsChanged
            OnPropertiesChanged()
        End Sub
        Private Sub PropsChanged(sender As Object, e As EventArgs)
            OnPropertiesChanged()
        End Sub
        ''' <summary>Re-applies the settings (read-only state, appearance, display text).</summary>
        Protected Overridable Sub OnPropertiesChanged()
            fProps.Appearance.ApplyTo(Me)
            ApplyReadOnly(fProps.ReadOnly)
            UpdateDisplayText()
        End Sub
        Protected Overridable Sub ApplyReadOnly(value As Boolean)
        End Sub

        ''' <summary>The WinForms control that shows and edits the value.</summary>
        Protected ReadOnly Property InnerControl As Control
            Get
                Return fInner
            End Get
        End Property
        Protected Sub SetInnerControl(c As Control)
            fInner = c
            ForwardEvents(c)
            Controls.Add(c)
        End Sub
        ''' <summary>Passes focus, key and mouse events of a child control on to this editor (its On* methods and
        ''' events), and makes the editor itself non-selectable so Tab goes to the child.</summary>
        Protected Sub ForwardEvents(c As Control)
            SetStyle(ControlStyles.Selectable, False)
            AddHandler c.GotFocus, AddressOf InnerGotFocus
            AddHandler c.LostFocus, AddressOf InnerLostFocus
            AddHandler c.PreviewKeyDown, Sub(s, e) OnPreviewKeyDown(e)
            AddHandler c.KeyDown, AddressOf InnerKeyDown
            AddHandler c.KeyUp, Sub(s, e) OnKeyUp(e)
            AddHandler c.KeyPress, AddressOf InnerKeyPress
            AddHandler c.Click, Sub(s, e) OnClick(e)
            AddHandler c.DoubleClick, Sub(s, e) OnDoubleClick(e)
            AddHandler c.MouseDown, Sub(s, e) OnMouseDown(e)
            AddHandler c.MouseUp, Sub(s, e) OnMouseUp(e)
        End Sub
        Private Sub InnerGotFocus(sender As Object, e As EventArgs)
            fInnerFocusing = True
            Try
                UpdateDisplayText()
                OnGotFocus(e)
            Finally
                fInnerFocusing = False
            End Try
        End Sub
        Private Sub InnerLostFocus(sender As Object, e As EventArgs)
            CommitTypedText()
            OnLostFocus(e)
            UpdateDisplayText()
        End Sub
        Private Sub InnerKeyDown(sender As Object, e As KeyEventArgs)
            OnKeyDown(e)
            If e.Handled Then Return
            If e.KeyCode = Keys.Enter AndAlso Not e.Control AndAlso EnterMoveNextControl AndAlso AllowEnterMoveNext() Then
                CommitEditText()
                Dim p = Parent
                If p IsNot Nothing Then
                    p.SelectNextControl(Me, Not e.Shift, True, True, True)
                    ' Mono moves focus only in an active window; make sure the chosen control has it.
                    Dim cc = TryCast(GetContainerControl(), ContainerControl)
                    Dim ac = cc?.ActiveControl
                    If ac IsNot Nothing AndAlso ac IsNot fInner AndAlso Not ac.Focused AndAlso ac.CanFocus Then ac.Focus()
                    If fInner IsNot Nothing AndAlso fInner.Focused Then FocusNext(If(CType(cc, Control), p), Not e.Shift)
                End If
                e.Handled = True : e.SuppressKeyPress = True
            End If
        End Sub
        Private Sub FocusNext(root As Control, forward As Boolean)
            Dim c As Control = Me
            For i = 0 To 500
                c = root.GetNextControl(c, forward)
                If c Is Nothing Then Return
                If c IsNot Me AndAlso Not Contains(c) AndAlso c.CanSelect AndAlso c.TabStop Then c.Focus() : Return
            Next
        End Sub
        Protected Overridable Function AllowEnterMoveNext() As Boolean
            Return True
        End Function
        Private Sub InnerKeyPress(sender As Object, e As KeyPressEventArgs)
            OnKeyPress(e)
            If e.KeyChar = ChrW(0) Then e.Handled = True
            If Properties.ReadOnly AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
        End Sub
        Protected Overrides Sub OnGotFocus(e As EventArgs)
            If fInner IsNot Nothing AndAlso Not fInnerFocusing Then
                If fInner.CanFocus Then fInner.Focus()
                Return
            End If
            MyBase.OnGotFocus(e)
        End Sub
        Protected Overrides Sub [Select](directed As Boolean, forward As Boolean)
            If fInner IsNot Nothing Then fInner.Select() Else MyBase.Select(directed, forward)
        End Sub
        Public Overloads Function Focus() As Boolean
            If fInner IsNot Nothing Then Return fInner.Focus()
            Return MyBase.Focus()
        End Function
        Public ReadOnly Property EditorContainsFocus As Boolean
            Get
                Return ContainsFocus
            End Get
        End Property
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            fProps.RaiseKeyDown(Me, e)
        End Sub
        Protected Overrides Sub OnKeyUp(e As KeyEventArgs)
            MyBase.OnKeyUp(e)
            fProps.RaiseKeyUp(Me, e)
        End Sub
        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            fProps.RaiseKeyPress(Me, e)
        End Sub
        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            fProps.RaiseClick(Me, e)
        End Sub
        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            fProps.RaiseDoubleClick(Me, e)
        End Sub
        Protected Overrides Sub OnEnter(e As EventArgs)
            MyBase.OnEnter(e)
            fProps.RaiseEnter(Me, e)
        End Sub
        Protected Overrides Sub OnLeave(e As EventArgs)
            CommitEditText()
            MyBase.OnLeave(e)
            fProps.RaiseLeave(Me, e)
        End Sub
        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            CommitEditText()
            MyBase.OnValidating(e)
            fProps.RaiseValidating(Me, e)
        End Sub

        Public Property EnterMoveNextControl As Boolean
        Public Property IsModified As Boolean
        Public Property ErrorText As String = ""
        Public ReadOnly Property OldEditValue As Object
            Get
                Return fOld
            End Get
        End Property
        Public Property [ReadOnly] As Boolean
            Get
                Return fProps.ReadOnly
            End Get
            Set(value As Boolean)
                fProps.ReadOnly = value
            End Set
        End Property

        ''' <summary>The edited value. Setting it raises EditValueChanging (cancellable) then EditValueChanged.</summary>
        <Bindable(True), DefaultValue(CStr(Nothing))>
        Public Overridable Property EditValue As Object
            Get
                Return fValue
            End Get
            Set(value As Object)
                If SameValue(fValue, value) Then Return
                Dim e As New ChangingEventArgs(fValue, value)
                OnEditValueChanging(e)
                If e.Cancel Then
                    UpdateDisplayText()
                    Return
                End If
                fOld = fValue
                fValue = e.NewValue
                If Not fParsingText Then UpdateDisplayText() Else SyncBaseText()
                OnEditValueChanged()
            End Set
        End Property
        Protected Shared Function SameValue(a As Object, b As Object) As Boolean
            Dim an = a Is Nothing OrElse a Is DBNull.Value, bn = b Is Nothing OrElse b Is DBNull.Value
            If an OrElse bn Then Return (a Is Nothing AndAlso b Is Nothing) OrElse (a Is DBNull.Value AndAlso b Is DBNull.Value)
            Return a.Equals(b) AndAlso a.GetType() Is b.GetType()
        End Function
        Protected Overridable Sub OnEditValueChanging(e As ChangingEventArgs)
            RaiseEvent EditValueChanging(Me, e)
            fProps.RaiseEditValueChanging(Me, e)
        End Sub
        Protected Overridable Sub OnEditValueChanged()
            IsModified = True
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            fProps.RaiseEditValueChanged(Me, EventArgs.Empty)
            RaiseEvent Modified(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Display text of the value (not the null text). Setting Text sets EditValue.</summary>
        <Bindable(True)>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                EditValue = value
            End Set
        End Property
        ''' <summary>Text shown when the editor is not focused.</summary>
        Public Overridable Function GetDisplayText() As String
            Return fProps.GetDisplayText(fValue)
        End Function
        ''' <summary>Text shown while the editor is focused (EditFormat when set).</summary>
        Protected Overridable Function GetEditText() As String
            If fValue Is Nothing OrElse fValue Is DBNull.Value Then Return ""
            If Not fProps.EditFormat.IsEmpty Then Return fProps.EditFormat.GetDisplayText(fValue)
            Return GetDisplayText()
        End Function
        ''' <summary>The value for typed text; return Nothing with ok=False when it cannot be parsed yet.</summary>
        Protected Overridable Function ParseEditText(text As String, ByRef ok As Boolean) As Object
            ok = True
            Return text
        End Function
        ''' <summary>Puts display/edit text into the inner control (no-op for editors without text).</summary>
        Protected Overridable Sub SetInnerText(text As String)
        End Sub
        ''' <summary>Text typed in the inner control (Nothing when it has none).</summary>
        Protected Overridable Function GetInnerText() As String
            Return Nothing
        End Function
        Protected Sub SyncBaseText()
            Dim t = GetDisplayText()
            If MyBase.Text <> t Then MyBase.Text = t
        End Sub
        ''' <summary>Refreshes the inner control from EditValue.</summary>
        Public Overridable Sub UpdateDisplayText()
            SyncBaseText()
            Dim focused = fInner IsNot Nothing AndAlso fInner.Focused
            Dim t As String
            If focused Then
                t = GetEditText()
            Else
                t = GetDisplayText()
                If t = "" AndAlso (fValue Is Nothing OrElse fValue Is DBNull.Value) Then t = fProps.NullText
            End If
            fUpdatingText = True
            Try
                SetInnerText(t)
            Finally
                fUpdatingText = False
            End Try
        End Sub
        ''' <summary>Called by subclasses when the inner text changed by typing: stores the parsed value.</summary>
        Protected Sub OnInnerTextChanged()
            If fUpdatingText Then Return
            Dim txt = GetInnerText()
            If txt Is Nothing Then Return
            If fInner IsNot Nothing AndAlso Not fInner.Focused AndAlso Not fInner.ContainsFocus AndAlso txt = fProps.NullText AndAlso (fValue Is Nothing OrElse fValue Is DBNull.Value) Then Return
            If txt = GetEditText() OrElse txt = GetDisplayText() Then Return
            Dim ok As Boolean
            Dim v = ParseEditText(txt, ok)
            If Not ok Then Return
            fParsingText = True
            Try
                EditValue = v
            Finally
                fParsingText = False
            End Try
        End Sub
        ''' <summary>Called when the inner control loses focus: stores the typed text.</summary>
        Protected Overridable Sub CommitTypedText()
            OnInnerTextChanged()
        End Sub
        ''' <summary>Stores the typed text (if any) into EditValue.</summary>
        Protected Sub CommitEditText()
            If fInner Is Nothing OrElse Not fInner.ContainsFocus Then Return
            OnInnerTextChanged()
        End Sub
        Public Overridable Function DoValidate() As Boolean
            CommitEditText()
            Dim e As New CancelEventArgs()
            OnValidating(e)
            If Not e.Cancel Then OnValidated(EventArgs.Empty)
            Return Not e.Cancel
        End Function
        Public Sub Reset()
            EditValue = Nothing
        End Sub
        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(100, 20)
            End Get
        End Property
    End Class

    Public Class FormIconOptions
        Public Property Image As Image
        Public Property SvgImage As Utils.Svg.SvgImage
        Public Property Icon As Icon
        Public Property ShowIcon As Boolean = True
    End Class

    ''' <summary>A Form with the extra look-and-feel properties; Appearance font/colours apply to the form.</summary>
    Public Class XtraForm
        Inherits Form
        Private fSkinBack As Color = Color.Empty
        Public Sub New()
            AddHandler Appearance.Changed, Sub() Appearance.ApplyTo(Me)
            AddHandler Global.DevExpress.LookAndFeel.UserLookAndFeel.Default.StyleChanged, AddressOf DefaultSkinChanged
        End Sub
        ''' <summary>A new application skin repaints the form in that skin's colour (BackColorChanged fires),
        ''' unless the form has a colour of its own.</summary>
        Private Sub DefaultSkinChanged(sender As Object, e As EventArgs)
            If IsDisposed OrElse Not LookAndFeel.UseDefaultLookAndFeel Then Return
            If BackColor <> SystemColors.Control AndAlso BackColor <> fSkinBack Then Return
            Dim h = LookAndFeel.ActiveSkinName.GetHashCode()
            Dim c = SystemColors.Control
            fSkinBack = Color.FromArgb(Math.Max(0, c.R - (h And 7)), Math.Max(0, c.G - ((h >> 3) And 7)), Math.Max(0, c.B - ((h >> 6) And 7)))
            BackColor = fSkinBack
        End Sub
        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then RemoveHandler Global.DevExpress.LookAndFeel.UserLookAndFeel.Default.StyleChanged, AddressOf DefaultSkinChanged
            MyBase.Dispose(disposing)
        End Sub
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property LookAndFeel As New LookAndFeel.UserLookAndFeel
        Public ReadOnly Property IconOptions As New FormIconOptions
        Public Property AllowFormSkin As Boolean = True
        Public Property FormBorderEffect As Integer
        Public Property ShowMdiChildCaptionInParentTitle As Boolean
        Private fByDialogResult As Boolean
        ''' <summary>A dialog closed by setting DialogResult closes with CloseReason.None, as on .NET (Mono says
        ''' UserClosing, which forms that refuse user closes while editing would cancel).</summary>
        Public Shadows Property DialogResult As DialogResult
            Get
                Return MyBase.DialogResult
            End Get
            Set(value As DialogResult)
                fByDialogResult = value <> DialogResult.None
                MyBase.DialogResult = value
            End Set
        End Property
        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            If fByDialogResult AndAlso e.CloseReason = CloseReason.UserClosing Then
                Dim reason = GetType(FormClosingEventArgs).GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).FirstOrDefault(Function(f) f.FieldType Is GetType(CloseReason))
                reason?.SetValue(e, CloseReason.None)
            End If
            MyBase.OnFormClosing(e)
            If e.Cancel Then fByDialogResult = False
        End Sub
        Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
            fByDialogResult = False
            MyBase.OnFormClosed(e)
        End Sub
        Protected Overrides Sub OnLoad(e As EventArgs)
            Appearance.ApplyTo(Me)
            ' Mono sizes a form without control box as if it had no caption, then draws one: give back the client size.
            If Not ControlBox AndAlso Not IsMdiChild AndAlso Not fClientSize.IsEmpty AndAlso ClientSize <> fClientSize Then Size = fClientSize + (Size - ClientSize)
            MyBase.OnLoad(e)
            fLoaded = True
            If fActivatedEarly Then
                fActivatedEarly = False
                MyBase.OnActivated(EventArgs.Empty)
            End If
        End Sub
        Private fLoaded, fActivatedEarly As Boolean
        ''' <summary>Mono raises Activated for a new MDI child while it makes its handle, before Load: it is held back
        ''' and raised after Load, as on .NET, so a screen's Activated finds it loaded.</summary>
        Protected Overrides Sub OnActivated(e As EventArgs)
            If IsMdiChild AndAlso Not fLoaded Then
                fActivatedEarly = True
                Return
            End If
            MyBase.OnActivated(e)
        End Sub
        Private fClientSize As Size
        Protected Overrides Sub SetClientSizeCore(x As Integer, y As Integer)
            MyBase.SetClientSizeCore(x, y)
            fClientSize = New Size(x, y)
        End Sub
        Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
            Dim was = fClientSize
            MyBase.ScaleControl(factor, specified)
            If fClientSize = was Then fClientSize = New Size(CInt(was.Width * factor.Width), CInt(was.Height * factor.Height))
        End Sub
        ''' <summary>A form closed during its own Load (Application.Exit there) is simply not shown; Mono would
        ''' go on creating its handle and throw ObjectDisposedException.</summary>
        Protected Overrides Sub SetVisibleCore(value As Boolean)
            Try
                MyBase.SetVisibleCore(value)
            Catch ex As ObjectDisposedException When IsDisposed
            End Try
        End Sub
    End Class

    ''' <summary>A UserControl with Appearance and LookAndFeel.</summary>
    Public Class XtraUserControl
        Inherits UserControl
        Public Sub New()
            AddHandler Appearance.Changed, Sub() Appearance.ApplyTo(Me)
        End Sub
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property LookAndFeel As New LookAndFeel.UserLookAndFeel
    End Class
End Namespace
