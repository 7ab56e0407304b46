' Base form for the application's screens, where a status byte kept in MenuAllow decides whether
' Escape or the user may close the form. The constructor opens a wait form, and OnShown closes it
' once the form is displayed. OnShown then repositions a modal form and attaches it to
' JS_MainForm. Setting iStatus updates CanClose and IsHasNew, then raises StatusChanged.
Imports DevExpress.XtraEditors
Imports DevExpress.Utils

Partial Public Class JS_Form
    Inherits XtraForm

#Region "Properties"

    Public Property MenuAllow As New JS_MenuAllow()

    Public Property CanClose As Boolean
    Public Property IsHasNew As Boolean = False 'Lựa chọn đã tạo mới ở màn hình con
    Public Property IsShowed As Boolean = False
    Public Property IsLoading As Boolean = False
    Public Property IsCenter As Boolean = True

    Public Delegate Sub OnStatusChanged(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event StatusChanged As OnStatusChanged

    <System.ComponentModel.ToolboxItem(False)>
    Public Property iStatus As Byte
        Get
            If MenuAllow Is Nothing Then
                Return 0
            Else
                Return MenuAllow.iStatus
            End If
        End Get
        Set(value As Byte)
            ' A change from status 2 to status 1 sets IsHasNew, and nothing here clears it
            ' afterwards.
            If MenuAllow.iStatus = 2 AndAlso value = 1 Then Me.IsHasNew = True

            MenuAllow.iStatus = value


            ' Status 0 or 1 allows closing, while any higher value such as 2 sets CanClose to
            ' False.
            Me.CanClose = IIf(value <= 1, True, False)
            ' If a handler throws, its message is shown instead, and the new status stays applied.
            Try
                RaiseEvent StatusChanged(Me, New EventArgs())
            Catch ex As Exception
                JS_MsgBox(ex.Message, MsgBoxStyle.YesNo, JS_MsgImage.Warning, JS_MsgButton.CancelOnly)
            End Try
        End Set
    End Property

#End Region

#Region "Functions"
    Private Sub ShowModal()
        ' A form within 220 px of the working-area width is left unmoved and gets no owner.
        If Me.Width >= Screen.PrimaryScreen.WorkingArea.Width - 220 Then Exit Sub

        If Me.IsCenter Then
            Me.WindowState = FormWindowState.Normal
            ' With a 1920x1040 working area and an 800x600 form, Top = 205 and Left = 670.
            Me.Top = CInt((Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2 - 15)
            Me.Left = CInt((Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2 + 110)
        End If

        If JS_MainForm IsNot Nothing Then
            Dim bAssign As Boolean = False
            ' An existing modal owner is kept, so a dialog opened from another dialog stays tied
            ' to it.
            If Me.Owner Is Nothing OrElse Not Me.Owner.Modal Then bAssign = True

            If bAssign Then Me.Owner = JS_MainForm
        End If
    End Sub

    Public Sub ShowFull()
        Me.WindowState = FormWindowState.Normal
        ' After centering, this leaves a 30 px margin on each side.
        Me.Height = Screen.PrimaryScreen.WorkingArea.Height - 60
        Me.Width = Screen.PrimaryScreen.WorkingArea.Width - 60
        Me.Top = CInt((Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2)
        Me.Left = CInt((Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2)
    End Sub
#End Region

#Region "Events"
    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        If JS_DesignMode Then Exit Sub

        Me.IsShowed = True
        JS_WaitFormClose()

        If Me.Modal Then
            ShowModal()
        End If
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.Escape
                ' When closing is blocked, the base handler is skipped as well.
                If Not Me.CanClose Then Exit Sub
                Me.Close()
        End Select
        MyBase.OnKeyDown(e)
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)
        MyBase.OnFormClosing(e)
        ' Only user-initiated closes are cancelled, so closes for other reasons still proceed.
        If e.CloseReason = CloseReason.UserClosing And Not Me.CanClose Then e.Cancel = True
    End Sub

    Private Sub Me_StyleChanged(sender As Object, e As EventArgs) Handles Me.StyleChanged
        If Me.DesignMode Then
            AppearanceObject.DefaultFont = New Font("Tahoma", 9, FontStyle.Regular)
            AppearanceObject.DefaultMenuFont = AppearanceObject.DefaultFont
        End If
    End Sub
#End Region

    Public Sub New()
        MyBase.New()

        If Not Me.DesignMode Then
            ' The wait form stays up until OnShown, covering InitializeComponent and any loading
            ' in between.
            If Not JS_DesignMode Then JS_WaitFormShow()
            CanClose = True
            MenuAllow = New JS_MenuAllow()
            CanClose = True
            IsHasNew = False
            IsShowed = False
            IsLoading = False
            IsCenter = True
        End If

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub
End Class
