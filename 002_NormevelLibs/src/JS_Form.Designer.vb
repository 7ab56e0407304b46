Partial Class JS_Form

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'JS_Form
        '
        Me.Appearance.Options.UseFont = True
        Me.ClientSize = New System.Drawing.Size(300, 250)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "JS_Form"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub
End Class
