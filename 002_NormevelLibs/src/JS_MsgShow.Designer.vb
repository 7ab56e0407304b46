<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class JS_MsgShow
    Inherits JS_Form

    'Form overrides dispose to clean up the component list.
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
        Me.txtMsg = New DevExpress.XtraEditors.MemoEdit()
        Me.btnOK = New Normevel.Libs.JS_Button()
        Me.btnCancel = New Normevel.Libs.JS_Button()
        Me.picLogo = New DevExpress.XtraEditors.PictureEdit()
        Me.picIcon = New DevExpress.XtraEditors.PictureEdit()
        CType(Me.txtMsg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picIcon.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtMsg
        '
        Me.txtMsg.Location = New System.Drawing.Point(100, 15)
        Me.txtMsg.Name = "txtMsg"
        Me.txtMsg.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMsg.Properties.Appearance.Options.UseFont = True
        Me.txtMsg.Properties.ReadOnly = True
        Me.txtMsg.Properties.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtMsg.Size = New System.Drawing.Size(315, 175)
        Me.txtMsg.TabIndex = 2
        '
        'btnOK
        '
        Me.btnOK.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Appearance.Options.UseFont = True
        Me.btnOK.DropDownArrowStyle = CType(2, DevExpress.XtraEditors.DropDownArrowStyle)
        Me.btnOK.ImageOptions.Image = Global.Normevel.Libs.My.Resources.Resources.Ok
        Me.btnOK.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.btnOK.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.btnOK.IsCanEdit = False
        Me.btnOK.Location = New System.Drawing.Point(259, 199)
        Me.btnOK.MenuStrip = Nothing
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "Đồng ý"
        '
        'btnCancel
        '
        Me.btnCancel.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Appearance.Options.UseFont = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.DropDownArrowStyle = CType(2, DevExpress.XtraEditors.DropDownArrowStyle)
        Me.btnCancel.ImageOptions.Image = Global.Normevel.Libs.My.Resources.Resources.Del
        Me.btnCancel.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.btnCancel.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.btnCancel.IsCanEdit = False
        Me.btnCancel.Location = New System.Drawing.Point(340, 199)
        Me.btnCancel.MenuStrip = Nothing
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Bỏ qua"
        '
        'picLogo
        '
        Me.picLogo.Location = New System.Drawing.Point(3, 144)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.picLogo.Properties.Appearance.Options.UseBackColor = True
        Me.picLogo.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.picLogo.Properties.ReadOnly = True
        Me.picLogo.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.picLogo.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        Me.picLogo.Size = New System.Drawing.Size(94, 84)
        Me.picLogo.TabIndex = 1
        '
        'picIcon
        '
        Me.picIcon.EditValue = Global.Normevel.Libs.My.Resources.Resources.warning
        Me.picIcon.Location = New System.Drawing.Point(21, 11)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.picIcon.Properties.Appearance.Options.UseBackColor = True
        Me.picIcon.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.picIcon.Properties.ReadOnly = True
        Me.picIcon.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.picIcon.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        Me.picIcon.Size = New System.Drawing.Size(58, 55)
        Me.picIcon.TabIndex = 0
        '
        'JS_MsgShow
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(435, 243)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.txtMsg)
        Me.Controls.Add(Me.picIcon)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "JS_MsgShow"
        Me.Text = "Thông báo . . ."
        Me.TopMost = True
        CType(Me.txtMsg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picIcon.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents picIcon As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents txtMsg As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents picLogo As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents btnOK As Normevel.Libs.JS_Button
    Friend WithEvents btnCancel As Normevel.Libs.JS_Button
End Class
