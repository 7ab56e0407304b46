' Stand-in for DevExpress.XtraEditors.Repository base types and DevExpress.XtraEditors.Mask (not the vendor's
' code): RepositoryItem holds an editor's settings (the "Properties" object), raises the editor events for
' whichever editor uses it (own editor or an in-cell editor from CreateEditor), and formats display text.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DevExpress.Utils

Namespace DevExpress.XtraEditors.Mask
    Public Enum MaskType
        None = 0
        DateTime = 1
        DateTimeAdvancingCaret = 2
        Numeric = 3
        RegEx = 4
        Regular = 5
        Simple = 6
        TimeSpan = 7
    End Enum
    Public Class MaskProperties
        Public Event Changed As EventHandler
        Private fMask As String = "", fType As MaskType = MaskType.None
        Public Property EditMask As String
            Get
                Return fMask
            End Get
            Set(value As String)
                fMask = If(value, "") : RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property MaskType As MaskType
            Get
                Return fType
            End Get
            Set(value As MaskType)
                fType = value : RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property UseMaskAsDisplayFormat As Boolean
        Public Property BeepOnError As Boolean
        Public Property IgnoreMaskBlank As Boolean = True
        Public Property SaveLiteral As Boolean = True
        Public Property ShowPlaceHolders As Boolean = True
        Public Property PlaceHolder As Char = "_"c
        Public Property AutoComplete As Integer
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Controls
    Public Enum BorderStyles
        [Default] = 0
        NoBorder = 1
        Simple = 2
        Flat = 3
        HotFlat = 4
        UltraFlat = 5
        Style3D = 6
        Office2003 = 7
    End Enum
    Public Class ChangingEventArgs
        Inherits CancelEventArgs
        Public Sub New(oldValue As Object, newValue As Object)
            Me.OldValue = oldValue : Me.NewValue = newValue
        End Sub
        Public ReadOnly Property OldValue As Object
        Public Property NewValue As Object
    End Class
    Public Delegate Sub ChangingEventHandler(sender As Object, e As ChangingEventArgs)
End Namespace

Namespace DevExpress.XtraEditors.Repository
    ''' <summary>Settings and events of an editor. The editor that owns it (or is made by CreateEditor) raises
    ''' the events through the Raise* methods with itself as sender.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize

        Public Event EditValueChanged As EventHandler
        Public Event EditValueChanging As Controls.ChangingEventHandler
        Public Event KeyDown As KeyEventHandler
        Public Event KeyUp As KeyEventHandler
        Public Event KeyPress As KeyPressEventHandler
        Public Event Click As EventHandler
        Public Event DoubleClick As EventHandler
        Public Event Enter As EventHandler
        Public Event Leave As EventHandler
        Public Event Validating As CancelEventHandler
        Public Event MouseDown As MouseEventHandler
        ''' <summary>Raised when a setting that changes the editor's look or behaviour changes (editors re-apply).</summary>
        Public Event PropertiesChanged As EventHandler

        Private fReadOnly As Boolean, fNullText As String = "", fInit As Integer
        Public Sub New()
            AddHandler DisplayFormat.Changed, AddressOf SubChanged
            AddHandler EditFormat.Changed, AddressOf SubChanged
            AddHandler Mask.Changed, AddressOf SubChanged
            AddHandler Appearance.Changed, AddressOf SubChanged
        End Sub
        Private Sub SubChanged(sender As Object, e As EventArgs)
            OnPropertiesChanged()
        End Sub

        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property [ReadOnly] As Boolean
            Get
                Return fReadOnly
            End Get
            Set(value As Boolean)
                fReadOnly = value : OnPropertiesChanged()
            End Set
        End Property
        Public Property NullText As String
            Get
                Return fNullText
            End Get
            Set(value As String)
                fNullText = If(value, "") : OnPropertiesChanged()
            End Set
        End Property
        Public Property NullValuePrompt As String = ""
        Public Property AllowNullInput As DefaultBoolean = DefaultBoolean.Default
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property EditFormat As New FormatInfo
        Public ReadOnly Property Mask As New Mask.MaskProperties
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property AppearanceDisabled As New AppearanceObject
        Public ReadOnly Property AppearanceFocused As New AppearanceObject
        Public ReadOnly Property AppearanceReadOnly As New AppearanceObject
        Public ReadOnly Property LookAndFeel As New LookAndFeel.UserLookAndFeel
        Public Property AutoHeight As Boolean = True
        Public Property AllowFocused As Boolean = True
        Public Property AllowMouseWheel As Boolean = True
        Public Property BorderStyle As Controls.BorderStyles = Controls.BorderStyles.Default
        Public Property ContextMenuStrip As ContextMenuStrip
        Public Property ExportMode As Integer
        ''' <summary>The editor that owns these settings (Nothing for a grid/bar repository item).</summary>
        Public Property OwnerEdit As BaseEdit
        Public ReadOnly Property IsDesignMode As Boolean
            Get
                Return DesignMode
            End Get
        End Property
        Public ReadOnly Property IsLoading As Boolean
            Get
                Return fInit > 0
            End Get
        End Property
        Public Overridable ReadOnly Property EditorTypeName As String
            Get
                Return "BaseEdit"
            End Get
        End Property

        Protected Sub OnPropertiesChanged()
            If fInit = 0 Then RaiseEvent PropertiesChanged(Me, EventArgs.Empty)
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            fInit += 1
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If fInit > 0 Then fInit -= 1
            OnPropertiesChanged()
        End Sub
        Public Sub BeginUpdate()
            BeginInit()
        End Sub
        Public Sub EndUpdate()
            EndInit()
        End Sub

        ''' <summary>A live editor using these settings, for in-cell editing. Nothing when the item has no editor
        ''' of its own (callers then use a TextEdit).</summary>
        Public Overridable Function CreateEditor() As BaseEdit
            Return Nothing
        End Function
        ''' <summary>Binds an editor made by CreateEditor to these settings.</summary>
        Protected Function BindEditor(edit As BaseEdit) As BaseEdit
            edit.AttachRepositoryItem(Me)
            Return edit
        End Function
        ''' <summary>Display text of a value (DisplayFormat; empty for null).</summary>
        Public Overridable Function GetDisplayText(editValue As Object) As String
            Return GetDisplayText(DisplayFormat, editValue)
        End Function
        Public Overridable Function GetDisplayText(format As FormatInfo, editValue As Object) As String
            If editValue Is Nothing OrElse editValue Is DBNull.Value Then Return ""
            If Mask.UseMaskAsDisplayFormat AndAlso Mask.EditMask <> "" AndAlso (format Is Nothing OrElse format.IsEmpty) Then
                Dim f As New FormatInfo With {.FormatType = FormatType.Custom, .FormatString = Mask.EditMask}
                Return f.GetDisplayText(editValue)
            End If
            Return If(format Is Nothing, Convert.ToString(editValue), format.GetDisplayText(editValue))
        End Function
        ''' <summary>Copies the common settings of another item.</summary>
        Public Overridable Sub Assign(item As RepositoryItem)
            If item Is Nothing Then Return
            BeginInit()
            [ReadOnly] = item.ReadOnly : NullText = item.NullText : AllowNullInput = item.AllowNullInput
            DisplayFormat.Assign(item.DisplayFormat) : EditFormat.Assign(item.EditFormat)
            Mask.EditMask = item.Mask.EditMask : Mask.MaskType = item.Mask.MaskType
            Appearance.Assign(item.Appearance) : AutoHeight = item.AutoHeight : BorderStyle = item.BorderStyle
            EndInit()
        End Sub

        Public Sub RaiseEditValueChanged(sender As Object, e As EventArgs)
            RaiseEvent EditValueChanged(sender, e)
        End Sub
        Public Sub RaiseEditValueChanging(sender As Object, e As Controls.ChangingEventArgs)
            RaiseEvent EditValueChanging(sender, e)
        End Sub
        Public Sub RaiseKeyDown(sender As Object, e As KeyEventArgs)
            RaiseEvent KeyDown(sender, e)
        End Sub
        Public Sub RaiseKeyUp(sender As Object, e As KeyEventArgs)
            RaiseEvent KeyUp(sender, e)
        End Sub
        Public Sub RaiseKeyPress(sender As Object, e As KeyPressEventArgs)
            RaiseEvent KeyPress(sender, e)
        End Sub
        Public Sub RaiseClick(sender As Object, e As EventArgs)
            RaiseEvent Click(sender, e)
        End Sub
        Public Sub RaiseDoubleClick(sender As Object, e As EventArgs)
            RaiseEvent DoubleClick(sender, e)
        End Sub
        Public Sub RaiseEnter(sender As Object, e As EventArgs)
            RaiseEvent Enter(sender, e)
        End Sub
        Public Sub RaiseLeave(sender As Object, e As EventArgs)
            RaiseEvent Leave(sender, e)
        End Sub
        Public Sub RaiseValidating(sender As Object, e As CancelEventArgs)
            RaiseEvent Validating(sender, e)
        End Sub
        Public Sub RaiseMouseDown(sender As Object, e As MouseEventArgs)
            RaiseEvent MouseDown(sender, e)
        End Sub
    End Class

    ''' <summary>Repository items of a grid, bar manager or persistent repository.</summary>
    Public Class RepositoryItemCollection
        Inherits DevExpress.Utils.AddRangeCollection(Of RepositoryItem)
        Default Public Overloads ReadOnly Property Item(name As String) As RepositoryItem
            Get
                Return Me.FirstOrDefault(Function(i) i.Name = name)
            End Get
        End Property
    End Class

    Public Class PersistentRepository
        Inherits Component
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub
        Public ReadOnly Property Items As New RepositoryItemCollection
    End Class
End Namespace
