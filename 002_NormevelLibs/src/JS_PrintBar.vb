Option Compare Text

Public Class JS_PrintBar
    Inherits DevExpress.XtraEditors.XtraUserControl

    ''' <summary>
    ''' These delegate types give the signatures of the events declared further down; all share the
    ''' standard sender and EventArgs shape.
    ''' </summary>
    Public Delegate Sub OnClickAft(sender As Object, e As EventArgs)
    Public Delegate Sub OnClickClose(sender As Object, e As EventArgs)
    Public Delegate Sub OnClickGrid(sender As Object, e As EventArgs)
    Public Delegate Sub OnClickPivot(sender As Object, e As EventArgs)
    Public Delegate Sub OnClickPrint(sender As Object, e As EventArgs)
    Public Delegate Sub OnMenuClick(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Each property reads and writes the button directly, with no state of its own, so a button's
    ''' value set in the designer is the starting value.
    ''' </summary>
    Property PrintEnable() As Boolean
        Get
            Return btnPrint.Enabled
        End Get
        Set(ByVal Value As Boolean)
            btnPrint.Enabled = Value
        End Set
    End Property

    Property GridEnable() As Boolean
        Get
            Return btnGrid.Enabled
        End Get
        Set(ByVal Value As Boolean)
            btnGrid.Enabled = Value
        End Set
    End Property

    Property PivotEnable() As Boolean
        Get
            Return btnPivot.Enabled
        End Get
        Set(ByVal Value As Boolean)
            btnPivot.Enabled = Value
        End Set
    End Property

    Property CloseEnable() As Boolean
        Get
            Return btnClose.Enabled
        End Get
        Set(ByVal Value As Boolean)
            btnClose.Enabled = Value
        End Set
    End Property
    Property PrintVisible() As Boolean
        Get
            Return btnPrint.Visible
        End Get
        Set(ByVal Value As Boolean)
            btnPrint.Visible = Value
        End Set
    End Property

    Property GridVisible() As Boolean
        Get
            Return btnGrid.Visible
        End Get
        Set(ByVal Value As Boolean)
            btnGrid.Visible = Value
        End Set
    End Property

    Property PivotVisible() As Boolean
        Get
            Return btnPivot.Visible
        End Get
        Set(ByVal Value As Boolean)
            btnPivot.Visible = Value
        End Set
    End Property

    Property CloseVisible() As Boolean
        Get
            Return btnClose.Visible
        End Get
        Set(ByVal Value As Boolean)
            btnClose.Visible = Value
        End Set
    End Property

    Property PrintText() As String
        Get
            Return btnPrint.Text
        End Get
        Set(ByVal Value As String)
            btnPrint.Text = Value
        End Set
    End Property

    Property GridText() As String
        Get
            Return btnGrid.Text
        End Get
        Set(ByVal Value As String)
            btnGrid.Text = Value
        End Set
    End Property

    Property PivotText() As String
        Get
            Return btnPivot.Text
        End Get
        Set(ByVal Value As String)
            btnPivot.Text = Value
        End Set
    End Property

    Property CloseText() As String
        Get
            Return btnClose.Text
        End Get
        Set(ByVal Value As String)
            btnClose.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter always updates the label, but passes the value to JS_Funs.JS_SetStatus only
    ''' outside design mode, as judged by both the control's DesignMode and JS_Common.JS_DesignMode.
    ''' </summary>
    Property Msg() As String
        Get
            Return lblMsg.Text
        End Get
        Set(ByVal Value As String)
            lblMsg.Text = Value
            If DesignMode Then Return
            If JS_Common.JS_DesignMode Then Return
            JS_Funs.JS_SetStatus(Value)
        End Set
    End Property

    Property PrintImage() As Image
        Get
            Return btnPrint.Image
        End Get
        Set(ByVal Value As Image)
            btnPrint.Image = Value
        End Set
    End Property

    Property GridImage() As Image
        Get
            Return btnGrid.Image
        End Get
        Set(ByVal Value As Image)
            btnGrid.Image = Value
        End Set
    End Property

    Property PivotImage() As Image
        Get
            Return btnPivot.Image
        End Get
        Set(ByVal Value As Image)
            btnPivot.Image = Value
        End Set
    End Property

    Property CloseImage() As Image
        Get
            Return btnClose.Image
        End Get
        Set(ByVal Value As Image)
            btnClose.Image = Value
        End Set
    End Property

    ''' <summary>
    ''' ClickAft is raised after print, grid and pivot clicks, with the clicked button as sender so
    ''' one handler can tell them apart.
    ''' </summary>
    Public Event ClickPrint As OnClickPrint
    Public Event ClickGrid As OnClickGrid
    Public Event ClickPivot As OnClickPivot
    Public Event ClickClose As OnClickClose
    Public Event ClickAft As OnClickAft
    Public Event MenuClick As OnMenuClick

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' If the handler throws, control jumps to Do_Err; on success it falls through the label.
        ' Either way the button is re-enabled, ClickAft is raised and the wait form is closed, and
        ' the error is not raised again.
        On Error GoTo Do_Err
        JS_WaitFormShow()
        btnPrint.Enabled = False
        ' Clearing Msg before raising ClickPrint stops an earlier message from showing alongside
        ' the new result and also sends an empty status.
        Msg = ""
        RaiseEvent ClickPrint(btnPrint, e)
Do_Err:
        btnPrint.Enabled = True
        RaiseEvent ClickAft(btnPrint, e)
        JS_WaitFormClose()
    End Sub

    Private Sub btnGrid_Click(sender As Object, e As EventArgs) Handles btnGrid.Click
        On Error GoTo Do_Err
        JS_WaitFormShow()
        btnGrid.Enabled = False
        RaiseEvent ClickGrid(btnGrid, e)
Do_Err:
        btnGrid.Enabled = True
        RaiseEvent ClickAft(btnGrid, e)
        JS_WaitFormClose()
    End Sub

    Private Sub btnPivot_Click(sender As Object, e As EventArgs) Handles btnPivot.Click
        On Error GoTo Do_Err
        btnPivot.Enabled = False
        RaiseEvent ClickPivot(btnPivot, e)
Do_Err:
        btnPivot.Enabled = True
        RaiseEvent ClickAft(btnPivot, e)
        JS_WaitFormClose()
    End Sub

    ''' <summary>
    ''' ClickClose subscribers run before the parent form is touched, so they see the form still
    ''' open.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        RaiseEvent ClickClose(btnClose, e)
        If ParentForm Is Nothing Then Return
        ' For a non-modal parent, Close runs with DialogResult left at No; for a modal parent,
        ' setting DialogResult to OK ends ShowDialog, which then returns OK.
        ParentForm.DialogResult = DialogResult.No
        If Not ParentForm.Modal Then ParentForm.Close() Else ParentForm.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Menu items of the print, grid and pivot buttons all feed the single MenuClick event, passing
    ''' the original sender so handlers can identify the item.
    ''' </summary>
    Private Sub btnPrint_MenuItemClick(sender As Object, e As EventArgs) Handles btnPrint.MenuItemClick
        RaiseEvent MenuClick(sender, e)
    End Sub

    Private Sub btnGrid_MenuItemClick(sender As Object, e As EventArgs) Handles btnGrid.MenuItemClick
        RaiseEvent MenuClick(sender, e)
    End Sub

    Private Sub btnPivot_MenuItemClick(sender As Object, e As EventArgs) Handles btnPivot.MenuItemClick
        RaiseEvent MenuClick(sender, e)
    End Sub

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The shortcut hook is attached only at run time and only when the parent is a JS_Form;
        ' otherwise the control loads with no keyboard handling.
        If DesignMode Then Return
        If JS_Common.JS_DesignMode Then Return
        If ParentForm Is Nothing Then Return
        If Not TypeOf (ParentForm) Is JS_Form Then Return
        Msg = ""
        AddHandler ParentForm.KeyDown, AddressOf Me_KeyDown
    End Sub

    ''' <summary>
    ''' _Button is matched without regard to case, so "btngrid" reaches btnGrid; any other name,
    ''' "btnClose" included, adds nothing but still refreshes the control.
    ''' </summary>
    Public Sub MenuItemAdd(ByVal _Button As String, _
                              ByVal _Name As String, _
                              ByVal _Text As String, _
                              ByVal _Tag As String, _
                              Optional ByVal _Image As Image = Nothing)
        Select Case _Button
            Case "btnPrint" : btnPrint.MenuItemAdd(_Name, _Text, _Tag, _Image)
            Case "btnGrid" : btnGrid.MenuItemAdd(_Name, _Text, _Tag, _Image)
            Case "btnPivot" : btnPivot.MenuItemAdd(_Name, _Text, _Tag, _Image)
        End Select
        Me.Refresh()

    End Sub

    Private Sub Me_KeyDown(sender As Object, e As KeyEventArgs)
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.I
                    If Not btnPrint.Enabled Then Exit Sub
                    btnPrint_Click(btnPrint, New EventArgs)
                Case Keys.G
                    If Not btnGrid.Enabled Then Exit Sub
                    btnGrid_Click(btnGrid, New EventArgs)
            End Select
        End If
    End Sub

End Class
