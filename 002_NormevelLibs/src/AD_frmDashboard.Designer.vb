<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AD_frmDashboard
    Inherits Libs.JS_Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.AD_ucDB1 = New Libs.AD_ucDB()
        Me.SuspendLayout()
        '
        'AD_ucDB1
        '
        Me.AD_ucDB1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AD_ucDB1.Location = New System.Drawing.Point(3, 3)
        Me.AD_ucDB1.Name = "AD_ucDB1"
        Me.AD_ucDB1.Size = New System.Drawing.Size(1078, 555)
        Me.AD_ucDB1.TabIndex = 0
        '
        'AD_frmDashboard
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1084, 561)
        Me.Controls.Add(Me.AD_ucDB1)
        Me.Name = "AD_frmDashboard"
        Me.Text = "Dashboard"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents AD_ucDB1 As AD_ucDB
End Class
