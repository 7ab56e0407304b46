' A lookup box where the user either types a code or picks entries from a list dialog, opened by
' the edit button or F3. Listed.iSelected records which mode is active: 1 for a typed code, 2 when
' the box shows the "<Listed>" marker. The Text property converts between the "*" wildcard shown
' to the user and the "%" wildcard returned to callers. DataSave passes the box text to Listed for
' saving, and TextSelected builds a caption fragment from the title and current choice.
Option Compare Text
Imports Normevel.Svr
Imports DevExpress.XtraEditors.Controls

Public Class JS_PrintListed
    Inherits DevExpress.XtraEditors.XtraUserControl
    
    Public Property IsMultiSelect As Boolean = True
    Public Property IsAllowListed As Boolean
        Set(ByVal value As Boolean)
            Me.txtID.Properties.Buttons(0).Enabled = value
        End Set
        Get
            Return Me.txtID.Properties.Buttons(0).Enabled
        End Get
    End Property
    Public Property IsAllowEdit As TextEditStyles
        Set(ByVal value As TextEditStyles)
            Me.txtID.Properties.TextEditStyle = value
        End Set
        Get
            Return Me.txtID.Properties.TextEditStyle
        End Get
    End Property
    Public Property TextTitle As String
        Set(ByVal value As String)
            Me.grb.Text = value
        End Set
        Get
            Return Me.grb.Text
        End Get
    End Property
    Public Property TextName As String
        Set(ByVal value As String)
            Me.lbl.Text = value
        End Set
        Get
            Return Me.lbl.Text
        End Get
    End Property
    Public Property Text As String
        Set(ByVal value As String)
            ' Setter example: "AB%" becomes "AB*", while "%" becomes "*" and then "", so a lone
            ' wildcard shows as an empty box. A Nothing value is turned into "" by the next line.
            value = Replace(value, "%", "*")
            If value Is Nothing Then value = ""
            If value.Equals("*") Then value = ""
            Me.txtID.Text = value
        End Set
        Get
            ' Getter is the reverse: an empty box returns "%", and "A*" returns "A%".
            Dim myCode As String = Me.txtID.Text
            If myCode.Equals("") Then myCode = "*"
            myCode = Replace(myCode, "*", "%")
            Return myCode
        End Get
    End Property
    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property TextSelected As String
        Get
            Dim myRet As String = ""
            ' In typed-code mode an empty box gives "", and a code gives e.g. "Title: A1; ". Any
            ' other iSelected value gives "Title: <Listed>; ".
            If Me.Listed.iSelected = 1 Then
                If Not Me.txtID.Text.Equals("") Then myRet = Me.TextTitle & ": " & Me.txtID.Text & "; "
            Else
                myRet = Me.TextTitle & ": <Listed>; "
            End If
            Return myRet
        End Get
    End Property

    Public Delegate Sub OnButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ButtonClick As OnButtonClick
    Public Property ButtonChecked As Boolean
        Set(ByVal value As Boolean)
            If value Then
                Me.grb.Value = True
            Else
                Me.grb.Value = False
            End If
        End Set
        Get
            Return Me.grb.Value
        End Get
    End Property
    Public Property ButtonVisible As Boolean
        Set(ByVal value As Boolean)
            Me.btnCheck.Visible = value
        End Set
        Get
            Return Me.btnCheck.Visible
        End Get
    End Property
    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        ' The design-time guard keeps the check state and event from firing in the designer. The
        ' event receives the button as sender, after the toggle.
        If Me.DesignMode Then Exit Sub
        If Me.ButtonChecked Then
            Me.ButtonChecked = False
        Else
            Me.ButtonChecked = True
        End If
        RaiseEvent ButtonClick(sender, e)
    End Sub

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
     Public Property Listed As New CZ_clsPrintListed
    Public Function DataSave(Optional ByVal _ListID As String = "") As Boolean
        With Me.Listed
            ' The stored ListID is replaced only when a non-empty one is passed. ListDel runs
            ' before ListSave, and the result comes from ListSave.
            If Not _ListID.Equals("") Then .ListID = _ListID
            .ListDel()
            Return .ListSave(Me.txtID.Text)
        End With
    End Function
    Public Function IsErrorValidate() As Boolean
        Return JS_Funs.JS_ErrorValidate(Me.txtID, "")
    End Function
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Listed keeps what the host set before Load (a control on a hidden tab page loads after Form.Load).
        Me.Height = 56
    End Sub
    Private Sub txtID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtID.TextChanged
        ' Any text other than the marker, including an empty box after TextClear, switches back to
        ' typed-code mode.
        If Not Me.txtID.Text.Equals("<Listed>") Then Me.Listed.iSelected = 1
    End Sub
    Private Sub txtID_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtID.ButtonClick
        Me.Find()
    End Sub

    Private Sub txtID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtID.KeyDown
        If e.KeyCode = Keys.F3 Then Me.Find()
    End Sub
    Public Sub TextClear()
        Me.txtID.Text = ""
    End Sub
    Private Sub Find()
        ' The dialog gets this control's Listed and the multi-select setting.
        Using frm As New AD_frmPrintListed
        With frm
            .Listed = Me.Listed
            .IsMultiSelect = Me.IsMultiSelect
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' An empty EntryID on OK means a list was chosen. Setting the marker text first
                ' does not reset the mode in TextChanged, so iSelected stays 2.
                If .MenuAllow.ParaFR.EntryID.Equals("") Then
                    Me.txtID.Text = "<Listed>"
                    Me.Listed.iSelected = 2
                Else
                    ' A single entry is shown as its ID. TextChanged already sets mode 1, and the
                    ' next line repeats it.
                    Me.txtID.Text = .MenuAllow.ParaFR.EntryID
                    Me.Listed.iSelected = 1
                End If
            Else
                ' Cancelling the dialog returns to typed-code mode unless the box still shows a list.
                If Not Me.txtID.Text.Equals("<Listed>") Then Me.Listed.iSelected = 1
            End If
        End With
        End Using

    End Sub

End Class
