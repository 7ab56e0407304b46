<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AD_ucDB
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim ButtonImageOptions1 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Dim ButtonImageOptions2 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Dim ButtonImageOptions3 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Dim ButtonImageOptions4 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Dim ButtonImageOptions5 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Me.tlpDB = New System.Windows.Forms.TableLayoutPanel()
        Me.grbDB1 = New Normevel.Libs.JS_GroupControl()
        Me.ucDB1 = New Normevel.Libs.AD_ucDB1()
        Me.grbDB22 = New Normevel.Libs.JS_GroupControl()
        Me.ucDB22 = New Normevel.Libs.AD_ucDB22()
        Me.grbDB21 = New Normevel.Libs.JS_GroupControl()
        Me.ucDB21 = New Normevel.Libs.AD_ucDB21()
        Me.grbDB3 = New Normevel.Libs.JS_GroupControl()
        Me.ucDB3 = New Normevel.Libs.AD_ucDB3()
        Me.tlpDB.SuspendLayout()
        CType(Me.grbDB1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbDB1.SuspendLayout()
        CType(Me.grbDB22, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbDB22.SuspendLayout()
        CType(Me.grbDB21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbDB21.SuspendLayout()
        CType(Me.grbDB3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbDB3.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpDB
        '
        Me.tlpDB.ColumnCount = 2
        Me.tlpDB.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpDB.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpDB.Controls.Add(Me.grbDB1, 0, 0)
        Me.tlpDB.Controls.Add(Me.grbDB22, 1, 0)
        Me.tlpDB.Controls.Add(Me.grbDB21, 0, 1)
        Me.tlpDB.Controls.Add(Me.grbDB3, 1, 1)
        Me.tlpDB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpDB.Location = New System.Drawing.Point(0, 0)
        Me.tlpDB.Name = "tlpDB"
        Me.tlpDB.RowCount = 2
        Me.tlpDB.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpDB.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpDB.Size = New System.Drawing.Size(1078, 555)
        Me.tlpDB.TabIndex = 0
        '
        'grbDB1
        '
        ButtonImageOptions1.Image = My.Resources.Resources.Apply_16x16
        ButtonImageOptions2.Image = My.Resources.Resources.properties_16x16
        Me.grbDB1.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Làm mới", False, ButtonImageOptions1, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "Tải lại dữ liệu", -1, True, Nothing, True, False, True, "Load", -1), New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Tùy chọn", False, ButtonImageOptions2, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "Lọc tìm Seri", -1, True, Nothing, True, False, True, "Option", -1)})
        Me.grbDB1.CustomHeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.grbDB1.Controls.Add(Me.ucDB1)
        Me.grbDB1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbDB1.Name = "grbDB1"
        Me.grbDB1.TabIndex = 0
        Me.grbDB1.Text = "Phiếu bảo hành"
        '
        'ucDB1
        '
        Me.ucDB1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucDB1.Name = "ucDB1"
        Me.ucDB1.TabIndex = 0
        '
        'grbDB22
        '
        Me.grbDB22.Controls.Add(Me.ucDB22)
        Me.grbDB22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbDB22.Name = "grbDB22"
        Me.grbDB22.TabIndex = 1
        Me.grbDB22.Text = "Tra cứu nhanh"
        '
        'ucDB22
        '
        Me.ucDB22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucDB22.Name = "ucDB22"
        Me.ucDB22.TabIndex = 0
        '
        'grbDB21
        '
        ButtonImageOptions3.Image = My.Resources.Resources.Apply_16x16
        ButtonImageOptions4.Image = My.Resources.Resources.properties_16x16
        Me.grbDB21.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Làm mới", False, ButtonImageOptions3, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "Tải lại dữ liệu", -1, True, Nothing, True, False, True, "Load", -1), New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Tùy chọn", False, ButtonImageOptions4, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "Chọn khoảng ngày", -1, True, Nothing, True, False, True, "Option", -1)})
        Me.grbDB21.CustomHeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.grbDB21.Controls.Add(Me.ucDB21)
        Me.grbDB21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbDB21.Name = "grbDB21"
        Me.grbDB21.TabIndex = 2
        Me.grbDB21.Text = "Hoạt động người dùng"
        '
        'ucDB21
        '
        Me.ucDB21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucDB21.Name = "ucDB21"
        Me.ucDB21.TabIndex = 0
        '
        'grbDB3
        '
        ButtonImageOptions5.Image = My.Resources.Resources.Apply_16x16
        Me.grbDB3.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Làm mới", False, ButtonImageOptions5, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "Tải lại dữ liệu", -1, True, Nothing, True, False, True, "Load", -1)})
        Me.grbDB3.CustomHeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.grbDB3.Controls.Add(Me.ucDB3)
        Me.grbDB3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbDB3.Name = "grbDB3"
        Me.grbDB3.TabIndex = 3
        Me.grbDB3.Text = "Người dùng trực tuyến"
        '
        'ucDB3
        '
        Me.ucDB3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucDB3.Name = "ucDB3"
        Me.ucDB3.TabIndex = 0
        '
        'AD_ucDB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpDB)
        Me.Name = "AD_ucDB"
        Me.Size = New System.Drawing.Size(1078, 555)
        CType(Me.grbDB1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbDB1.ResumeLayout(False)
        CType(Me.grbDB22, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbDB22.ResumeLayout(False)
        CType(Me.grbDB21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbDB21.ResumeLayout(False)
        CType(Me.grbDB3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbDB3.ResumeLayout(False)
        Me.tlpDB.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tlpDB As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grbDB1 As JS_GroupControl
    Friend WithEvents ucDB1 As AD_ucDB1
    Friend WithEvents grbDB22 As JS_GroupControl
    Friend WithEvents ucDB22 As AD_ucDB22
    Friend WithEvents grbDB21 As JS_GroupControl
    Friend WithEvents ucDB21 As AD_ucDB21
    Friend WithEvents grbDB3 As JS_GroupControl
    Friend WithEvents ucDB3 As AD_ucDB3
End Class
