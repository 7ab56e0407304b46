<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JS_PrintListed
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.grb = New Normevel.Libs.JS_GroupControl()
        Me.btnCheck = New Normevel.Libs.JS_Button()
        Me.lbl = New Normevel.Libs.JS_Label()
        Me.txtID = New Normevel.Libs.JS_TextButton()
        CType(Me.grb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grb.SuspendLayout()
        CType(Me.txtID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grb
        '
        Me.grb.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grb.Appearance.Options.UseFont = True
        Me.grb.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grb.AppearanceCaption.Options.UseFont = True
        Me.grb.Controls.Add(Me.btnCheck)
        Me.grb.Controls.Add(Me.lbl)
        Me.grb.Controls.Add(Me.txtID)
        Me.grb.CustomHeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.grb.Dock = System.Windows.Forms.DockStyle.Top
        Me.grb.IsCanEdit = False
        Me.grb.Location = New System.Drawing.Point(0, 0)
        Me.grb.Name = "grb"
        Me.grb.Size = New System.Drawing.Size(420, 54)
        Me.grb.TabIndex = 0
        Me.grb.Text = "Tiêu đề"
        Me.grb.Value = 0
        '
        'btnCheck
        '
        Me.btnCheck.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCheck.Appearance.Options.UseFont = True
        Me.btnCheck.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnCheck.ImageOptions.Image = My.Resources.Resources.pagenext_16x16
        Me.btnCheck.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.btnCheck.IsCanEdit = False
        Me.btnCheck.Location = New System.Drawing.Point(301, 24)
        Me.btnCheck.MenuStrip = Nothing
        Me.btnCheck.Name = "btnCheck"
        Me.btnCheck.Size = New System.Drawing.Size(20, 20)
        Me.btnCheck.TabIndex = 2
        Me.btnCheck.Visible = False
        '
        'lbl
        '
        Me.lbl.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl.Appearance.Options.UseFont = True
        Me.lbl.Location = New System.Drawing.Point(14, 27)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(32, 14)
        Me.lbl.TabIndex = 0
        Me.lbl.Text = "Nhãn:"
        '
        'txtID
        '
        Me.txtID.Location = New System.Drawing.Point(120, 24)
        Me.txtID.Name = "txtID"
        Me.txtID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID.Properties.Appearance.Options.UseFont = True
        Me.txtID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtID.Size = New System.Drawing.Size(175, 20)
        Me.txtID.TabIndex = 1
        Me.txtID.ToolTip = "Anh/Chị có thể:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "1. Bỏ trống -> Lấy tất cả mã danh mục." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2. Nhập trực tiếp mã danh mục: 111*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3. Nhấn nút 3 chấm đ" &
    "ể tìm và chọn"
        '
        'JS_PrintListed
        '
        Me.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grb)
        Me.Name = "JS_PrintListed"
        Me.Size = New System.Drawing.Size(420, 56)
        CType(Me.grb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grb.ResumeLayout(False)
        Me.grb.PerformLayout()
        CType(Me.txtID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grb As JS_GroupControl
    Friend WithEvents txtID As JS_TextButton
    Friend WithEvents lbl As JS_Label
    Friend WithEvents btnCheck As JS_Button
End Class
