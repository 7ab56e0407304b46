' Stand-in for DevExpress.XtraBars.Alerter (not the vendor's code): AlertControl.Show opens a small toast window
' (image, bold caption, text) at the bottom right of the screen, on top, without taking the focus; it closes on a
' click or after AutoFormDelay milliseconds.
Imports System.Drawing

Namespace DevExpress.XtraBars.Alerter
    Public Class AlertControl
        Inherits Component

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub

        ''' <summary>How long a toast stays, in milliseconds.</summary>
        Public Property AutoFormDelay As Integer = 7000

        Public Sub Show(owner As Form, caption As String, text As String)
            Show(owner, caption, text, Nothing)
        End Sub

        Public Sub Show(owner As Form, caption As String, text As String, image As Image)
            Dim toast As New AlertForm(caption, text, image, AutoFormDelay)
            Dim screen = If(owner IsNot Nothing, System.Windows.Forms.Screen.FromControl(owner), System.Windows.Forms.Screen.PrimaryScreen)
            Dim area = screen.WorkingArea
            toast.Location = New Point(area.Right - toast.Width - 8, area.Bottom - toast.Height - 8)
            toast.Show()
        End Sub

        Private Class AlertForm
            Inherits Form

            Private ReadOnly _timer As New Timer

            Public Sub New(caption As String, text As String, image As Image, delay As Integer)
                FormBorderStyle = FormBorderStyle.FixedToolWindow
                ShowInTaskbar = False
                TopMost = True
                StartPosition = FormStartPosition.Manual
                Size = New Size(320, 110)
                Me.Text = ""
                ControlBox = False
                BackColor = SystemColors.Info
                Dim pic As New PictureBox With {.Image = image, .SizeMode = PictureBoxSizeMode.Zoom, .Bounds = New Rectangle(8, 8, 32, 32)}
                Dim title As New Label With {.Text = caption, .Font = New Font(Font, FontStyle.Bold), .Bounds = New Rectangle(48, 8, 260, 20), .AutoEllipsis = True}
                Dim body As New Label With {.Text = text, .Bounds = New Rectangle(48, 30, 260, 60), .AutoEllipsis = True}
                Controls.AddRange(New Control() {pic, title, body})
                For Each c As Control In Controls
                    AddHandler c.Click, Sub(s, e) Close()
                Next
                AddHandler Click, Sub(s, e) Close()
                _timer.Interval = Math.Max(1, delay)
                AddHandler _timer.Tick, Sub(s, e) Close()
                _timer.Start()
            End Sub

            Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
                Get
                    Return True
                End Get
            End Property

            Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
                _timer.Stop()
                _timer.Dispose()
                MyBase.OnFormClosed(e)
            End Sub
        End Class
    End Class
End Namespace
