<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JS_Option3
    Inherits DevExpress.XtraEditors.XtraUserControl

    'XtraUserControl overrides dispose to clean up the component list.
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.grb = New Normevel.Libs.JS_GroupControl()
        Me.opt = New Normevel.Libs.JS_RadioGroup()
        CType(Me.grb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grb.SuspendLayout()
        CType(Me.opt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grb
        '
        Me.grb.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grb.Appearance.Options.UseFont = True
        Me.grb.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grb.AppearanceCaption.Options.UseFont = True
        Me.grb.Controls.Add(Me.opt)
        Me.grb.Dock = System.Windows.Forms.DockStyle.Top
        Me.grb.IsCanEdit = False
        Me.grb.Location = New System.Drawing.Point(0, 0)
        Me.grb.Name = "grb"
        Me.grb.Size = New System.Drawing.Size(420, 52)
        Me.grb.TabIndex = 0
        Me.grb.Text = "Tùy chọn in"
        Me.grb.Value = CType(1, Byte)
        '
        'opt
        '
        Me.opt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.opt.EditValue = CType(1, Byte)
        Me.opt.EnterMoveNextControl = True
        Me.opt.IsCanEdit = False
        Me.opt.Location = New System.Drawing.Point(2, 21)
        Me.opt.Name = "opt"
        Me.opt.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.opt.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt.Properties.Appearance.Options.UseBackColor = True
        Me.opt.Properties.Appearance.Options.UseFont = True
        Me.opt.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.opt.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(1, Byte), "Option1"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(2, Byte), "Option2"), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(3, Byte), "Option3")})
        Me.opt.Properties.ItemsLayout = DevExpress.XtraEditors.RadioGroupItemsLayout.Column
        Me.opt.Size = New System.Drawing.Size(416, 29)
        Me.opt.TabIndex = 0
        '
        'JS_Option3
        '
        Me.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grb)
        Me.Name = "JS_Option3"
        Me.Size = New System.Drawing.Size(420, 54)
        CType(Me.grb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grb.ResumeLayout(False)
        CType(Me.opt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grb As JS_GroupControl
    Friend WithEvents opt As JS_RadioGroup
End Class
