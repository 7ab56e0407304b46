' Stand-in for DevExpress.XtraEditors.ButtonPanel and DevExpress.XtraBars.Docking2010 button types (not the
' vendor's code): the header-button interface shared by group boxes and panels, and its click arguments.
Imports DevExpress.Utils

Namespace DevExpress.XtraEditors.ButtonPanel
    Public Enum ImageLocation
        [Default] = 0
        BeforeText = 1
        AfterText = 2
        AboveText = 3
        BelowText = 4
    End Enum
    ''' <summary>Settings of a header button.</summary>
    Public Interface IButtonProperties
        Property Caption As String
        Property Tag As Object
        Property Visible As Boolean
        Property Enabled As Boolean
        Property Checked As Boolean
        Property ToolTip As String
        ReadOnly Property ImageOptions As ImageOptions
    End Interface
    ''' <summary>A header button (group box, flyout panel, dock panel).</summary>
    Public Interface IBaseButton
        ReadOnly Property Properties As IButtonProperties
    End Interface
    ''' <summary>Plain settings holder for header buttons.</summary>
    Public Class BaseButtonProperties
        Implements IButtonProperties
        Public Property Caption As String = "" Implements IButtonProperties.Caption
        Public Property Tag As Object Implements IButtonProperties.Tag
        Public Property Visible As Boolean = True Implements IButtonProperties.Visible
        Public Property Enabled As Boolean = True Implements IButtonProperties.Enabled
        Public Property Checked As Boolean Implements IButtonProperties.Checked
        Public Property ToolTip As String = "" Implements IButtonProperties.ToolTip
        Public Property ImageOptions As ImageOptions = New ImageOptions() Implements IButtonProperties.ImageOptions
        Public Property Style As XtraBars.Docking2010.ButtonStyle
        Public Property Width As Integer = -1
        Public Property GroupIndex As Integer = -1
        Public Property UseCaption As Boolean = True
    End Class
    Public Class BaseButtonCollection
        Inherits DevExpress.Utils.AddRangeCollection(Of IBaseButton)
    End Class
End Namespace

Namespace DevExpress.XtraBars.Docking2010
    Public Enum ButtonStyle
        [Default] = 0
        PushButton = 1
        CheckButton = 2
    End Enum
    ''' <summary>Arguments of a header button click; Button.Properties.Tag tells which one.</summary>
    Public Class BaseButtonEventArgs
        Inherits EventArgs
        Public Sub New(button As XtraEditors.ButtonPanel.IBaseButton)
            Me.Button = button
        End Sub
        Public ReadOnly Property Button As XtraEditors.ButtonPanel.IBaseButton
    End Class
    Public Delegate Sub BaseButtonEventHandler(sender As Object, e As BaseButtonEventArgs)
End Namespace
