<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AD_frmEmailSetup
    Inherits JS_Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AD_frmEmailSetup))
        Me.JS_ActionBar1 = New Normevel.Libs.JS_ActionBar()
        Me.JS_PanelControl1 = New Normevel.Libs.JS_PanelControl()
        Me.chkIsSSL = New Normevel.Libs.JS_CheckBox()
        Me.nudEmailPort = New Normevel.Libs.JS_CalcEdit()
        Me.JS_Label5 = New Normevel.Libs.JS_Label()
        Me.txtEmailHost = New Normevel.Libs.JS_TextBox()
        Me.JS_Label4 = New Normevel.Libs.JS_Label()
        Me.txtEmailPass = New Normevel.Libs.JS_TextBox()
        Me.JS_Label3 = New Normevel.Libs.JS_Label()
        Me.txtEmailAddr = New Normevel.Libs.JS_TextBox()
        Me.JS_Label2 = New Normevel.Libs.JS_Label()
        Me.txtUserName = New Normevel.Libs.JS_TextBox()
        Me.JS_Label1 = New Normevel.Libs.JS_Label()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl1.SuspendLayout()
        CType(Me.chkIsSSL.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEmailPort.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmailHost.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmailPass.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmailAddr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUserName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'JS_ActionBar1
        '
        Me.JS_ActionBar1.AddEnable = True
        Me.JS_ActionBar1.AddImage = CType(resources.GetObject("JS_ActionBar1.AddImage"), System.Drawing.Image)
        Me.JS_ActionBar1.AddText = "Thêm"
        Me.JS_ActionBar1.AddVisible = False
        Me.JS_ActionBar1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_ActionBar1.Appearance.Options.UseFont = True
        Me.JS_ActionBar1.CloseEnable = True
        Me.JS_ActionBar1.CloseImage = CType(resources.GetObject("JS_ActionBar1.CloseImage"), System.Drawing.Image)
        Me.JS_ActionBar1.CloseText = "Đóng"
        Me.JS_ActionBar1.CloseVisible = True
        Me.JS_ActionBar1.DelEnable = True
        Me.JS_ActionBar1.DelImage = CType(resources.GetObject("JS_ActionBar1.DelImage"), System.Drawing.Image)
        Me.JS_ActionBar1.DelText = "Xóa"
        Me.JS_ActionBar1.DelVisible = False
        Me.JS_ActionBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.JS_ActionBar1.EditEnable = True
        Me.JS_ActionBar1.EditImage = CType(resources.GetObject("JS_ActionBar1.EditImage"), System.Drawing.Image)
        Me.JS_ActionBar1.EditText = "Sửa"
        Me.JS_ActionBar1.EditVisible = True
        Me.JS_ActionBar1.IsAllow = False
        Me.JS_ActionBar1.IsLockControl = True
        Me.JS_ActionBar1.IsShowAlert = True
        Me.JS_ActionBar1.Location = New System.Drawing.Point(3, 154)
        Me.JS_ActionBar1.Name = "JS_ActionBar1"
        Me.JS_ActionBar1.NaviEnable = True
        Me.JS_ActionBar1.NaviVisible = False
        Me.JS_ActionBar1.PrintEnable = True
        Me.JS_ActionBar1.PrintImage = CType(resources.GetObject("JS_ActionBar1.PrintImage"), System.Drawing.Image)
        Me.JS_ActionBar1.PrintText = "Xem/In"
        Me.JS_ActionBar1.PrintVisible = False
        Me.JS_ActionBar1.SaveEnable = True
        Me.JS_ActionBar1.SaveImage = CType(resources.GetObject("JS_ActionBar1.SaveImage"), System.Drawing.Image)
        Me.JS_ActionBar1.SaveText = "Lưu"
        Me.JS_ActionBar1.SaveVisible = True
        Me.JS_ActionBar1.Size = New System.Drawing.Size(392, 38)
        Me.JS_ActionBar1.TabIndex = 0
        Me.JS_ActionBar1.UndoEnable = True
        Me.JS_ActionBar1.UndoImage = CType(resources.GetObject("JS_ActionBar1.UndoImage"), System.Drawing.Image)
        Me.JS_ActionBar1.UndoText = "Khôi phục"
        Me.JS_ActionBar1.UndoVisible = True
        '
        'JS_PanelControl1
        '
        Me.JS_PanelControl1.Controls.Add(Me.chkIsSSL)
        Me.JS_PanelControl1.Controls.Add(Me.nudEmailPort)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label5)
        Me.JS_PanelControl1.Controls.Add(Me.txtEmailHost)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label4)
        Me.JS_PanelControl1.Controls.Add(Me.txtEmailPass)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label3)
        Me.JS_PanelControl1.Controls.Add(Me.txtEmailAddr)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label2)
        Me.JS_PanelControl1.Controls.Add(Me.txtUserName)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label1)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(3, 3)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(392, 140)
        Me.JS_PanelControl1.TabIndex = 1
        Me.JS_PanelControl1.Value = 0
        '
        'chkIsSSL
        '
        Me.chkIsSSL.EnterMoveNextControl = True
        Me.chkIsSSL.IsCanEdit = True
        Me.chkIsSSL.Location = New System.Drawing.Point(210, 107)
        Me.chkIsSSL.Name = "chkIsSSL"
        Me.chkIsSSL.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsSSL.Properties.Appearance.Options.UseFont = True
        Me.chkIsSSL.Properties.AutoHeight = False
        Me.chkIsSSL.Properties.AutoWidth = True
        Me.chkIsSSL.Properties.Caption = "Sử dụng SSL"
        Me.chkIsSSL.Size = New System.Drawing.Size(93, 20)
        Me.chkIsSSL.TabIndex = 10
        Me.chkIsSSL.ToolTip = "Gmail, Outlook, Live: Checked"
        Me.chkIsSSL.Value = 0
        '
        'nudEmailPort
        '
        Me.nudEmailPort.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudEmailPort.EnterMoveNextControl = True
        Me.nudEmailPort.FormatString = "N0"
        Me.nudEmailPort.IsCanEdit = True
        Me.nudEmailPort.Location = New System.Drawing.Point(103, 107)
        Me.nudEmailPort.MaxValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudEmailPort.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudEmailPort.Name = "nudEmailPort"
        Me.nudEmailPort.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.nudEmailPort.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudEmailPort.Properties.Appearance.Options.UseFont = True
        Me.nudEmailPort.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.nudEmailPort.Properties.DisplayFormat.FormatString = "N0"
        Me.nudEmailPort.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudEmailPort.Properties.EditFormat.FormatString = "N0"
        Me.nudEmailPort.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudEmailPort.Properties.ShowCloseButton = True
        Me.nudEmailPort.Size = New System.Drawing.Size(100, 20)
        Me.nudEmailPort.TabIndex = 9
        Me.nudEmailPort.ToolTip = "Gmail, Outlook, Live: 587"
        '
        'JS_Label5
        '
        Me.JS_Label5.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label5.Appearance.Options.UseFont = True
        Me.JS_Label5.Location = New System.Drawing.Point(15, 110)
        Me.JS_Label5.Name = "JS_Label5"
        Me.JS_Label5.Size = New System.Drawing.Size(60, 14)
        Me.JS_Label5.TabIndex = 8
        Me.JS_Label5.Text = "Cổng/Port:"
        '
        'txtEmailHost
        '
        Me.txtEmailHost.EditValue = ""
        Me.txtEmailHost.EnterMoveNextControl = True
        Me.txtEmailHost.IsASCII = False
        Me.txtEmailHost.IsCanEdit = True
        Me.txtEmailHost.Location = New System.Drawing.Point(103, 84)
        Me.txtEmailHost.Name = "txtEmailHost"
        Me.txtEmailHost.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailHost.Properties.Appearance.Options.UseFont = True
        Me.txtEmailHost.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.txtEmailHost.Size = New System.Drawing.Size(271, 20)
        Me.txtEmailHost.TabIndex = 7
        Me.txtEmailHost.ToolTip = "Gmail: smtp.gmail.com" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Live/outlook: smtp.live.com "
        '
        'JS_Label4
        '
        Me.JS_Label4.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label4.Appearance.Options.UseFont = True
        Me.JS_Label4.Location = New System.Drawing.Point(15, 87)
        Me.JS_Label4.Name = "JS_Label4"
        Me.JS_Label4.Size = New System.Drawing.Size(80, 14)
        Me.JS_Label4.TabIndex = 6
        Me.JS_Label4.Text = "Máy chủ smtp:"
        '
        'txtEmailPass
        '
        Me.txtEmailPass.EditValue = ""
        Me.txtEmailPass.EnterMoveNextControl = True
        Me.txtEmailPass.IsASCII = False
        Me.txtEmailPass.IsCanEdit = True
        Me.txtEmailPass.Location = New System.Drawing.Point(103, 61)
        Me.txtEmailPass.Name = "txtEmailPass"
        Me.txtEmailPass.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailPass.Properties.Appearance.Options.UseFont = True
        Me.txtEmailPass.Properties.UseSystemPasswordChar = True
        Me.txtEmailPass.Size = New System.Drawing.Size(271, 20)
        Me.txtEmailPass.TabIndex = 5
        '
        'JS_Label3
        '
        Me.JS_Label3.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label3.Appearance.Options.UseFont = True
        Me.JS_Label3.Location = New System.Drawing.Point(15, 64)
        Me.JS_Label3.Name = "JS_Label3"
        Me.JS_Label3.Size = New System.Drawing.Size(54, 14)
        Me.JS_Label3.TabIndex = 4
        Me.JS_Label3.Text = "Mật khẩu:"
        '
        'txtEmailAddr
        '
        Me.txtEmailAddr.EditValue = ""
        Me.txtEmailAddr.EnterMoveNextControl = True
        Me.txtEmailAddr.IsASCII = False
        Me.txtEmailAddr.IsCanEdit = True
        Me.txtEmailAddr.Location = New System.Drawing.Point(103, 38)
        Me.txtEmailAddr.Name = "txtEmailAddr"
        Me.txtEmailAddr.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailAddr.Properties.Appearance.Options.UseFont = True
        Me.txtEmailAddr.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.txtEmailAddr.Size = New System.Drawing.Size(271, 20)
        Me.txtEmailAddr.TabIndex = 3
        '
        'JS_Label2
        '
        Me.JS_Label2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label2.Appearance.Options.UseFont = True
        Me.JS_Label2.Location = New System.Drawing.Point(15, 41)
        Me.JS_Label2.Name = "JS_Label2"
        Me.JS_Label2.Size = New System.Drawing.Size(70, 14)
        Me.JS_Label2.TabIndex = 2
        Me.JS_Label2.Text = "Địa chỉ email:"
        '
        'txtUserName
        '
        Me.txtUserName.EditValue = ""
        Me.txtUserName.Enabled = False
        Me.txtUserName.EnterMoveNextControl = True
        Me.txtUserName.IsASCII = False
        Me.txtUserName.IsCanEdit = False
        Me.txtUserName.Location = New System.Drawing.Point(103, 12)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserName.Properties.Appearance.Options.UseFont = True
        Me.txtUserName.Size = New System.Drawing.Size(271, 20)
        Me.txtUserName.TabIndex = 1
        '
        'JS_Label1
        '
        Me.JS_Label1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label1.Appearance.Options.UseFont = True
        Me.JS_Label1.Location = New System.Drawing.Point(15, 15)
        Me.JS_Label1.Name = "JS_Label1"
        Me.JS_Label1.Size = New System.Drawing.Size(57, 14)
        Me.JS_Label1.TabIndex = 0
        Me.JS_Label1.Text = "Người gửi:"
        '
        'AD_frmEmailSetup
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(398, 195)
        Me.Controls.Add(Me.JS_PanelControl1)
        Me.Controls.Add(Me.JS_ActionBar1)
        Me.Name = "AD_frmEmailSetup"
        Me.Text = "Khai báo thông số gửi mail"
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl1.ResumeLayout(False)
        Me.JS_PanelControl1.PerformLayout()
        CType(Me.chkIsSSL.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEmailPort.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmailHost.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmailPass.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmailAddr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUserName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents JS_ActionBar1 As Normevel.Libs.JS_ActionBar
    Friend WithEvents JS_PanelControl1 As Normevel.Libs.JS_PanelControl
    Friend WithEvents txtUserName As Normevel.Libs.JS_TextBox
    Friend WithEvents JS_Label1 As Normevel.Libs.JS_Label
    Friend WithEvents chkIsSSL As Normevel.Libs.JS_CheckBox
    Friend WithEvents nudEmailPort As Normevel.Libs.JS_CalcEdit
    Friend WithEvents JS_Label5 As Normevel.Libs.JS_Label
    Friend WithEvents txtEmailHost As Normevel.Libs.JS_TextBox
    Friend WithEvents JS_Label4 As Normevel.Libs.JS_Label
    Friend WithEvents txtEmailPass As Normevel.Libs.JS_TextBox
    Friend WithEvents JS_Label3 As Normevel.Libs.JS_Label
    Friend WithEvents txtEmailAddr As Normevel.Libs.JS_TextBox
    Friend WithEvents JS_Label2 As Normevel.Libs.JS_Label
End Class
