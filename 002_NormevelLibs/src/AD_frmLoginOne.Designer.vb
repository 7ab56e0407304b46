<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AD_frmLoginOne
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
        Me.components = New System.ComponentModel.Container()
        Dim EditorButtonImageOptions3 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions4 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.Js_RoundedPanel1 = New JS_RoundedPanel()
        Me.Js_Label1 = New JS_Label()
        Me.btnOK = New JS_Button()
        Me.lblBuilddate = New JS_Label()
        Me.btnCancel = New JS_Button()
        Me.lblPass = New JS_Label()
        Me.lblLoginID = New JS_Label()
        Me.lblDataID = New JS_Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.txtLangText = New JS_TextBox()
        Me.txtLangID = New JS_TextBox()
        Me.picRight = New System.Windows.Forms.PictureBox()
        Me.txtPass = New DevExpress.XtraEditors.ButtonEdit()
        Me.txtCustomerID = New DevExpress.XtraEditors.ButtonEdit()
        Me.txtLoginID = New JS_TextBox()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        CType(Me.Js_RoundedPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Js_RoundedPanel1.SuspendLayout()
        CType(Me.txtLangText.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLangID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPass.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomerID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLoginID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Js_RoundedPanel1
        '
        Me.Js_RoundedPanel1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Js_RoundedPanel1.Appearance.BorderColor = System.Drawing.Color.Red
        Me.Js_RoundedPanel1.Appearance.Options.UseBorderColor = True
        Me.Js_RoundedPanel1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.Js_RoundedPanel1.Controls.Add(Me.txtLangText)
        Me.Js_RoundedPanel1.Controls.Add(Me.Js_Label1)
        Me.Js_RoundedPanel1.Controls.Add(Me.txtLangID)
        Me.Js_RoundedPanel1.Controls.Add(Me.btnOK)
        Me.Js_RoundedPanel1.Controls.Add(Me.lblBuilddate)
        Me.Js_RoundedPanel1.Controls.Add(Me.picRight)
        Me.Js_RoundedPanel1.Controls.Add(Me.btnCancel)
        Me.Js_RoundedPanel1.Controls.Add(Me.txtPass)
        Me.Js_RoundedPanel1.Controls.Add(Me.lblPass)
        Me.Js_RoundedPanel1.Controls.Add(Me.lblLoginID)
        Me.Js_RoundedPanel1.Controls.Add(Me.txtCustomerID)
        Me.Js_RoundedPanel1.Controls.Add(Me.lblDataID)
        Me.Js_RoundedPanel1.Controls.Add(Me.txtLoginID)
        Me.Js_RoundedPanel1.Controls.Add(Me.picLogo)
        Me.Js_RoundedPanel1.Location = New System.Drawing.Point(202, 36)
        Me.Js_RoundedPanel1.Name = "Js_RoundedPanel1"
        Me.Js_RoundedPanel1.Size = New System.Drawing.Size(712, 454)
        Me.Js_RoundedPanel1.TabIndex = 0
        '
        'Js_Label1
        '
        Me.Js_Label1.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Js_Label1.Appearance.Options.UseFont = True
        Me.Js_Label1.Location = New System.Drawing.Point(30, 314)
        Me.Js_Label1.Name = "Js_Label1"
        Me.Js_Label1.Size = New System.Drawing.Size(92, 23)
        Me.Js_Label1.TabIndex = 14
        Me.Js_Label1.Text = "Ngôn ngữ:"
        '
        'btnOK
        '
        Me.btnOK.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Appearance.Options.UseFont = True
        Me.btnOK.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnOK.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.btnOK.ImageOptions.SvgImage = My.Resources.Resources.Accept
        Me.btnOK.IsCanEdit = False
        Me.btnOK.Location = New System.Drawing.Point(30, 360)
        Me.btnOK.MenuStrip = Nothing
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(170, 40)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "Đăng nhập"
        '
        'lblBuilddate
        '
        Me.lblBuilddate.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBuilddate.Appearance.Options.UseFont = True
        Me.lblBuilddate.Appearance.Options.UseTextOptions = True
        Me.lblBuilddate.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblBuilddate.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblBuilddate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBuilddate.Location = New System.Drawing.Point(30, 411)
        Me.lblBuilddate.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.lblBuilddate.Name = "lblBuilddate"
        Me.lblBuilddate.Size = New System.Drawing.Size(313, 32)
        Me.lblBuilddate.TabIndex = 1
        Me.lblBuilddate.Text = "Builddate"
        '
        'btnCancel
        '
        Me.btnCancel.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Appearance.Options.UseFont = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Hide
        Me.btnCancel.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.btnCancel.ImageOptions.SvgImage = My.Resources.Resources.PowerButton
        Me.btnCancel.IsCanEdit = False
        Me.btnCancel.Location = New System.Drawing.Point(243, 360)
        Me.btnCancel.MenuStrip = Nothing
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 40)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Thoát"
        '
        'lblPass
        '
        Me.lblPass.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPass.Appearance.Options.UseFont = True
        Me.lblPass.Location = New System.Drawing.Point(30, 264)
        Me.lblPass.Name = "lblPass"
        Me.lblPass.Size = New System.Drawing.Size(85, 23)
        Me.lblPass.TabIndex = 4
        Me.lblPass.Text = "Mật khẩu:"
        '
        'lblLoginID
        '
        Me.lblLoginID.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoginID.Appearance.Options.UseFont = True
        Me.lblLoginID.Location = New System.Drawing.Point(30, 214)
        Me.lblLoginID.Name = "lblLoginID"
        Me.lblLoginID.Size = New System.Drawing.Size(89, 23)
        Me.lblLoginID.TabIndex = 2
        Me.lblLoginID.Text = "Tài khoản:"
        '
        'lblDataID
        '
        Me.lblDataID.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataID.Appearance.Options.UseFont = True
        Me.lblDataID.Location = New System.Drawing.Point(30, 164)
        Me.lblDataID.Name = "lblDataID"
        Me.lblDataID.Size = New System.Drawing.Size(96, 23)
        Me.lblDataID.TabIndex = 0
        Me.lblDataID.Text = "Mã dữ liệu:"
        '
        'Timer1
        '
        '
        'txtLangText
        '
        Me.txtLangText.EditValue = "Tiếng Việt"
        Me.txtLangText.Enabled = False
        Me.txtLangText.EnterMoveNextControl = True
        Me.txtLangText.IsASCII = False
        Me.txtLangText.IsCanEdit = False
        Me.txtLangText.Location = New System.Drawing.Point(187, 310)
        Me.txtLangText.Name = "txtLangText"
        Me.txtLangText.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLangText.Properties.Appearance.Options.UseFont = True
        Me.txtLangText.Size = New System.Drawing.Size(156, 30)
        Me.txtLangText.TabIndex = 16
        Me.txtLangText.Text = "Tiếng Việt"
        '
        'txtLangID
        '
        Me.txtLangID.EditValue = "VN"
        Me.txtLangID.Enabled = False
        Me.txtLangID.EnterMoveNextControl = True
        Me.txtLangID.IsASCII = False
        Me.txtLangID.IsCanEdit = False
        Me.txtLangID.Location = New System.Drawing.Point(126, 310)
        Me.txtLangID.Name = "txtLangID"
        Me.txtLangID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLangID.Properties.Appearance.Options.UseFont = True
        Me.txtLangID.Properties.Appearance.Options.UseTextOptions = True
        Me.txtLangID.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.txtLangID.Size = New System.Drawing.Size(58, 30)
        Me.txtLangID.TabIndex = 15
        Me.txtLangID.Text = "VN"
        '
        'picRight
        '
        Me.picRight.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.picRight.ErrorImage = Nothing
        Me.picRight.Location = New System.Drawing.Point(373, 2)
        Me.picRight.Name = "picRight"
        Me.picRight.Size = New System.Drawing.Size(337, 450)
        Me.picRight.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picRight.TabIndex = 13
        Me.picRight.TabStop = False
        '
        'txtPass
        '
        Me.txtPass.Location = New System.Drawing.Point(126, 260)
        Me.txtPass.Name = "txtPass"
        CType(Me.txtPass.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.txtPass.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPass.Properties.Appearance.Options.UseFont = True
        EditorButtonImageOptions3.Image = My.Resources.Resources.show_16x16
        Me.txtPass.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions3, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "Click để hiện/ẩn mật khẩu", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        CType(Me.txtPass.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength = 50
        Me.txtPass.Size = New System.Drawing.Size(217, 30)
        Me.txtPass.TabIndex = 5
        Me.txtPass.ToolTip = "Mật khẩu đăng nhập"
        '
        'txtCustomerID
        '
        Me.txtCustomerID.Location = New System.Drawing.Point(126, 160)
        Me.txtCustomerID.Name = "txtCustomerID"
        Me.txtCustomerID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustomerID.Properties.Appearance.Options.UseFont = True
        Me.txtCustomerID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Close, "", -1, True, True, False, EditorButtonImageOptions4, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "Chọn dữ liệu (danh sách theo lịch sử sử dụng)", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        CType(Me.txtCustomerID.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        CType(Me.txtCustomerID.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength = 15
        Me.txtCustomerID.Size = New System.Drawing.Size(217, 30)
        Me.txtCustomerID.TabIndex = 1
        Me.txtCustomerID.ToolTip = "Mã dữ liệu "
        '
        'txtLoginID
        '
        Me.txtLoginID.EditValue = ""
        Me.txtLoginID.EnterMoveNextControl = True
        Me.txtLoginID.IsASCII = False
        Me.txtLoginID.IsCanEdit = False
        Me.txtLoginID.Location = New System.Drawing.Point(126, 210)
        Me.txtLoginID.Name = "txtLoginID"
        Me.txtLoginID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLoginID.Properties.Appearance.Options.UseFont = True
        Me.txtLoginID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLoginID.Size = New System.Drawing.Size(217, 30)
        Me.txtLoginID.TabIndex = 3
        Me.txtLoginID.ToolTip = "Tài khoản đăng nhập"
        '
        'picLogo
        '
        Me.picLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picLogo.Location = New System.Drawing.Point(30, 20)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(313, 120)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLogo.TabIndex = 12
        Me.picLogo.TabStop = False
        '
        'AD_frmLoginOne
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1116, 528)
        Me.Controls.Add(Me.Js_RoundedPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "AD_frmLoginOne"
        CType(Me.Js_RoundedPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Js_RoundedPanel1.ResumeLayout(False)
        Me.Js_RoundedPanel1.PerformLayout()
        CType(Me.txtLangText.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLangID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPass.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomerID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLoginID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Js_RoundedPanel1 As JS_RoundedPanel
    Friend WithEvents lblBuilddate As JS_Label
    Friend WithEvents txtPass As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents txtCustomerID As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents lblDataID As JS_Label
    Friend WithEvents lblLoginID As JS_Label
    Friend WithEvents txtLoginID As JS_TextBox
    Friend WithEvents lblPass As JS_Label
    Friend WithEvents picLogo As PictureBox
    Friend WithEvents btnOK As JS_Button
    Friend WithEvents btnCancel As JS_Button
    Friend WithEvents picRight As PictureBox
    Friend WithEvents Timer1 As Timer
    Friend WithEvents txtLangText As JS_TextBox
    Friend WithEvents Js_Label1 As JS_Label
    Friend WithEvents txtLangID As JS_TextBox
End Class
