<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AD_frmDataMaint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AD_frmDataMaint))
        Me.JS_PanelControl1 = New Libs.JS_PanelControl()
        Me.chkCalcBal = New Libs.JS_CheckBox()
        Me.chkBackup = New Libs.JS_CheckBox()
        Me.chkShrink = New Libs.JS_CheckBox()
        Me.JS_PrintBar1 = New Libs.JS_PrintBar()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl1.SuspendLayout()
        CType(Me.chkCalcBal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkBackup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkShrink.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'JS_PanelControl1
        '
        Me.JS_PanelControl1.Controls.Add(Me.chkCalcBal)
        Me.JS_PanelControl1.Controls.Add(Me.chkBackup)
        Me.JS_PanelControl1.Controls.Add(Me.chkShrink)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(3, 3)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(310, 114)
        Me.JS_PanelControl1.TabIndex = 0
        Me.JS_PanelControl1.Value = 0
        '
        'chkCalcBal
        '
        Me.chkCalcBal.EditValue = True
        Me.chkCalcBal.EnterMoveNextControl = True
        Me.chkCalcBal.IsCanEdit = False
        Me.chkCalcBal.Location = New System.Drawing.Point(25, 72)
        Me.chkCalcBal.Name = "chkCalcBal"
        Me.chkCalcBal.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCalcBal.Properties.Appearance.Options.UseFont = True
        Me.chkCalcBal.Properties.AutoHeight = False
        Me.chkCalcBal.Properties.AutoWidth = True
        Me.chkCalcBal.Properties.Caption = "Tính lại số dư tồn kho"
        Me.chkCalcBal.Size = New System.Drawing.Size(142, 20)
        Me.chkCalcBal.TabIndex = 2
        Me.chkCalcBal.Value = 0
        '
        'chkBackup
        '
        Me.chkBackup.EditValue = True
        Me.chkBackup.EnterMoveNextControl = True
        Me.chkBackup.IsCanEdit = False
        Me.chkBackup.Location = New System.Drawing.Point(25, 46)
        Me.chkBackup.Name = "chkBackup"
        Me.chkBackup.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBackup.Properties.Appearance.Options.UseFont = True
        Me.chkBackup.Properties.AutoHeight = False
        Me.chkBackup.Properties.AutoWidth = True
        Me.chkBackup.Properties.Caption = "Sao lưu dự phòng (Backup)"
        Me.chkBackup.Size = New System.Drawing.Size(174, 20)
        Me.chkBackup.TabIndex = 1
        Me.chkBackup.Value = 0
        '
        'chkShrink
        '
        Me.chkShrink.EditValue = True
        Me.chkShrink.EnterMoveNextControl = True
        Me.chkShrink.IsCanEdit = False
        Me.chkShrink.Location = New System.Drawing.Point(25, 20)
        Me.chkShrink.Name = "chkShrink"
        Me.chkShrink.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShrink.Properties.Appearance.Options.UseFont = True
        Me.chkShrink.Properties.AutoHeight = False
        Me.chkShrink.Properties.AutoWidth = True
        Me.chkShrink.Properties.Caption = "Dọn dẹp Database (Shrink)"
        Me.chkShrink.Size = New System.Drawing.Size(170, 20)
        Me.chkShrink.TabIndex = 0
        Me.chkShrink.Value = 0
        '
        'JS_PrintBar1
        '
        Me.JS_PrintBar1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_PrintBar1.Appearance.Options.UseFont = True
        Me.JS_PrintBar1.CloseEnable = True
        Me.JS_PrintBar1.CloseImage = CType(resources.GetObject("JS_PrintBar1.CloseImage"), System.Drawing.Image)
        Me.JS_PrintBar1.CloseText = "Đóng"
        Me.JS_PrintBar1.CloseVisible = True
        Me.JS_PrintBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.JS_PrintBar1.GridEnable = True
        Me.JS_PrintBar1.GridImage = CType(resources.GetObject("JS_PrintBar1.GridImage"), System.Drawing.Image)
        Me.JS_PrintBar1.GridText = "Xem lưới"
        Me.JS_PrintBar1.GridVisible = False
        Me.JS_PrintBar1.Location = New System.Drawing.Point(3, 131)
        Me.JS_PrintBar1.Msg = ""
        Me.JS_PrintBar1.Name = "JS_PrintBar1"
        Me.JS_PrintBar1.PivotEnable = True
        Me.JS_PrintBar1.PivotImage = CType(resources.GetObject("JS_PrintBar1.PivotImage"), System.Drawing.Image)
        Me.JS_PrintBar1.PivotText = "Pivot"
        Me.JS_PrintBar1.PivotVisible = False
        Me.JS_PrintBar1.PrintEnable = True
        Me.JS_PrintBar1.PrintImage = My.Resources.Resources.Apply_16x16
        Me.JS_PrintBar1.PrintText = "Thực hiện"
        Me.JS_PrintBar1.PrintVisible = True
        Me.JS_PrintBar1.Size = New System.Drawing.Size(310, 38)
        Me.JS_PrintBar1.TabIndex = 1
        '
        'AD_frmDataMaint
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(316, 172)
        Me.Controls.Add(Me.JS_PrintBar1)
        Me.Controls.Add(Me.JS_PanelControl1)
        Me.Name = "AD_frmDataMaint"
        Me.Text = "Bảo trì dữ liệu"
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl1.ResumeLayout(False)
        Me.JS_PanelControl1.PerformLayout()
        CType(Me.chkCalcBal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkBackup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkShrink.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents JS_PanelControl1 As Libs.JS_PanelControl
    Friend WithEvents chkCalcBal As Libs.JS_CheckBox
    Friend WithEvents chkBackup As Libs.JS_CheckBox
    Friend WithEvents chkShrink As Libs.JS_CheckBox
    Friend WithEvents JS_PrintBar1 As Libs.JS_PrintBar
End Class
