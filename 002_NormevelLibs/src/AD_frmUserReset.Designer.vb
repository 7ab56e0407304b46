<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AD_frmUserReset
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
        Me.JS_PanelControl1 = New Normevel.Libs.JS_PanelControl()
        Me.txtUserPass2 = New Normevel.Libs.JS_TextBox()
        Me.LabelControl5 = New Normevel.Libs.JS_Label()
        Me.txtUserPass1 = New Normevel.Libs.JS_TextBox()
        Me.LabelControl4 = New Normevel.Libs.JS_Label()
        Me.txtUserName = New Normevel.Libs.JS_TextBox()
        Me.LabelControl2 = New Normevel.Libs.JS_Label()
        Me.txtUserID = New Normevel.Libs.JS_TextBox()
        Me.LabelControl1 = New Normevel.Libs.JS_Label()
        Me.JS_ActionBar1 = New Normevel.Libs.JS_ActionBar()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl1.SuspendLayout()
        CType(Me.txtUserPass2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUserPass1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUserName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUserID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'JS_PanelControl1
        '
        Me.JS_PanelControl1.Controls.Add(Me.txtUserPass2)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl5)
        Me.JS_PanelControl1.Controls.Add(Me.txtUserPass1)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl4)
        Me.JS_PanelControl1.Controls.Add(Me.txtUserName)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl2)
        Me.JS_PanelControl1.Controls.Add(Me.txtUserID)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl1)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(8, 8)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(398, 125)
        Me.JS_PanelControl1.TabIndex = 0
        Me.JS_PanelControl1.Value = 0
        '
        'txtUserPass2
        '
        Me.txtUserPass2.EditValue = ""
        Me.txtUserPass2.EnterMoveNextControl = True
        Me.txtUserPass2.IsASCII = True
        Me.txtUserPass2.IsCanEdit = False
        Me.txtUserPass2.Location = New System.Drawing.Point(134, 93)
        Me.txtUserPass2.Name = "txtUserPass2"
        Me.txtUserPass2.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserPass2.Properties.Appearance.Options.UseFont = True
        Me.txtUserPass2.Properties.MaxLength = 20
        Me.txtUserPass2.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtUserPass2.Properties.UseSystemPasswordChar = True
        Me.txtUserPass2.Size = New System.Drawing.Size(245, 20)
        Me.txtUserPass2.TabIndex = 7
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl5.Appearance.Options.UseFont = True
        Me.LabelControl5.Location = New System.Drawing.Point(20, 96)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(68, 14)
        Me.LabelControl5.TabIndex = 6
        Me.LabelControl5.Text = "Xác nhận lại:"
        '
        'txtUserPass1
        '
        Me.txtUserPass1.EditValue = ""
        Me.txtUserPass1.EnterMoveNextControl = True
        Me.txtUserPass1.IsASCII = True
        Me.txtUserPass1.IsCanEdit = False
        Me.txtUserPass1.Location = New System.Drawing.Point(134, 70)
        Me.txtUserPass1.Name = "txtUserPass1"
        Me.txtUserPass1.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserPass1.Properties.Appearance.Options.UseFont = True
        Me.txtUserPass1.Properties.MaxLength = 20
        Me.txtUserPass1.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtUserPass1.Properties.UseSystemPasswordChar = True
        Me.txtUserPass1.Size = New System.Drawing.Size(245, 20)
        Me.txtUserPass1.TabIndex = 5
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl4.Appearance.Options.UseFont = True
        Me.LabelControl4.Location = New System.Drawing.Point(20, 73)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(77, 14)
        Me.LabelControl4.TabIndex = 4
        Me.LabelControl4.Text = "Mật khẩu mới:"
        '
        'txtUserName
        '
        Me.txtUserName.EditValue = ""
        Me.txtUserName.Enabled = False
        Me.txtUserName.EnterMoveNextControl = True
        Me.txtUserName.IsASCII = False
        Me.txtUserName.IsCanEdit = False
        Me.txtUserName.Location = New System.Drawing.Point(134, 35)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserName.Properties.Appearance.Options.UseFont = True
        Me.txtUserName.Properties.MaxLength = 100
        Me.txtUserName.Size = New System.Drawing.Size(245, 20)
        Me.txtUserName.TabIndex = 3
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Location = New System.Drawing.Point(20, 38)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(80, 14)
        Me.LabelControl2.TabIndex = 2
        Me.LabelControl2.Text = "Tên tài khoản:"
        '
        'txtUserID
        '
        Me.txtUserID.EditValue = ""
        Me.txtUserID.Enabled = False
        Me.txtUserID.EnterMoveNextControl = True
        Me.txtUserID.IsASCII = False
        Me.txtUserID.IsCanEdit = False
        Me.txtUserID.Location = New System.Drawing.Point(134, 12)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserID.Properties.Appearance.Options.UseFont = True
        Me.txtUserID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUserID.Properties.MaxLength = 20
        Me.txtUserID.Size = New System.Drawing.Size(245, 20)
        Me.txtUserID.TabIndex = 1
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(20, 15)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(73, 14)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Mã tài khoản:"
        '
        'JS_ActionBar1
        '
        Me.JS_ActionBar1.AddEnable = True
        Me.JS_ActionBar1.AddImage = Global.Normevel.Libs.My.Resources.Resources.Add
        Me.JS_ActionBar1.AddText = "Thêm"
        Me.JS_ActionBar1.AddVisible = False
        Me.JS_ActionBar1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_ActionBar1.Appearance.Options.UseFont = True
        Me.JS_ActionBar1.CloseEnable = True
        Me.JS_ActionBar1.CloseImage = Global.Normevel.Libs.My.Resources.Resources.Home
        Me.JS_ActionBar1.CloseText = "Đóng"
        Me.JS_ActionBar1.CloseVisible = True
        Me.JS_ActionBar1.DelEnable = True
        Me.JS_ActionBar1.DelImage = Global.Normevel.Libs.My.Resources.Resources.Del
        Me.JS_ActionBar1.DelText = "Xóa"
        Me.JS_ActionBar1.DelVisible = False
        Me.JS_ActionBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.JS_ActionBar1.EditEnable = True
        Me.JS_ActionBar1.EditImage = Global.Normevel.Libs.My.Resources.Resources.Ok
        Me.JS_ActionBar1.EditText = "Sửa"
        Me.JS_ActionBar1.EditVisible = False
        Me.JS_ActionBar1.IsAllow = False
        Me.JS_ActionBar1.IsLockControl = True
        Me.JS_ActionBar1.IsShowAlert = True
        Me.JS_ActionBar1.Location = New System.Drawing.Point(8, 143)
        Me.JS_ActionBar1.Name = "JS_ActionBar1"
        Me.JS_ActionBar1.NaviEnable = True
        Me.JS_ActionBar1.NaviVisible = False
        Me.JS_ActionBar1.PrintEnable = True
        Me.JS_ActionBar1.PrintImage = Global.Normevel.Libs.My.Resources.Resources.Print2
        Me.JS_ActionBar1.PrintText = "Xem/In"
        Me.JS_ActionBar1.PrintVisible = False
        Me.JS_ActionBar1.SaveEnable = True
        Me.JS_ActionBar1.SaveImage = Global.Normevel.Libs.My.Resources.Resources.Save
        Me.JS_ActionBar1.SaveText = "Lưu"
        Me.JS_ActionBar1.SaveVisible = True
        Me.JS_ActionBar1.Size = New System.Drawing.Size(398, 38)
        Me.JS_ActionBar1.TabIndex = 1
        Me.JS_ActionBar1.UndoEnable = True
        Me.JS_ActionBar1.UndoImage = Global.Normevel.Libs.My.Resources.Resources.Back
        Me.JS_ActionBar1.UndoText = "Khôi phục"
        Me.JS_ActionBar1.UndoVisible = False
        '
        'AD_frmUserReset
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(414, 189)
        Me.Controls.Add(Me.JS_ActionBar1)
        Me.Controls.Add(Me.JS_PanelControl1)
        Me.Name = "AD_frmUserReset"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.Text = "Đặt lại mật khẩu"
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl1.ResumeLayout(False)
        Me.JS_PanelControl1.PerformLayout()
        CType(Me.txtUserPass2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUserPass1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUserName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUserID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents JS_PanelControl1 As Normevel.Libs.JS_PanelControl
    Friend WithEvents JS_ActionBar1 As Normevel.Libs.JS_ActionBar
    Friend WithEvents txtUserName As Normevel.Libs.JS_TextBox
    Friend WithEvents LabelControl2 As Normevel.Libs.JS_Label
    Friend WithEvents txtUserID As Normevel.Libs.JS_TextBox
    Friend WithEvents LabelControl1 As Normevel.Libs.JS_Label
    Friend WithEvents txtUserPass2 As Normevel.Libs.JS_TextBox
    Friend WithEvents LabelControl5 As Normevel.Libs.JS_Label
    Friend WithEvents txtUserPass1 As Normevel.Libs.JS_TextBox
    Friend WithEvents LabelControl4 As Normevel.Libs.JS_Label
End Class
