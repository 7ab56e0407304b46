<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AD_frmChangeKey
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
        Me.grbCL = New Normevel.Libs.JS_GroupControl()
        Me.chkIsDel = New Normevel.Libs.JS_CheckBox()
        Me.txtEntryID2 = New Normevel.Libs.JS_TextBox()
        Me.LabelControl2 = New Normevel.Libs.JS_Label()
        Me.txtEntryID1 = New Normevel.Libs.JS_TextBox()
        Me.LabelControl1 = New Normevel.Libs.JS_Label()
        Me.JS_ActionBar1 = New Normevel.Libs.JS_ActionBar()
        CType(Me.grbCL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbCL.SuspendLayout()
        CType(Me.chkIsDel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEntryID2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEntryID1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grbCL
        '
        Me.grbCL.Controls.Add(Me.chkIsDel)
        Me.grbCL.Controls.Add(Me.txtEntryID2)
        Me.grbCL.Controls.Add(Me.LabelControl2)
        Me.grbCL.Controls.Add(Me.txtEntryID1)
        Me.grbCL.Controls.Add(Me.LabelControl1)
        Me.grbCL.Dock = System.Windows.Forms.DockStyle.Top
        Me.grbCL.IsCanEdit = False
        Me.grbCL.Location = New System.Drawing.Point(5, 5)
        Me.grbCL.Name = "grbCL"
        Me.grbCL.Size = New System.Drawing.Size(339, 115)
        Me.grbCL.TabIndex = 0
        Me.grbCL.Text = "Danh mục:"
        Me.grbCL.Value = 0
        '
        'chkIsDel
        '
        Me.chkIsDel.EnterMoveNextControl = True
        Me.chkIsDel.IsCanEdit = False
        Me.chkIsDel.Location = New System.Drawing.Point(60, 83)
        Me.chkIsDel.Name = "chkIsDel"
        Me.chkIsDel.Properties.AutoHeight = False
        Me.chkIsDel.Properties.AutoWidth = True
        Me.chkIsDel.Properties.Caption = "Gộp dữ liệu nếu mã mới bị trùng mã đang có"
        Me.chkIsDel.Size = New System.Drawing.Size(268, 20)
        Me.chkIsDel.TabIndex = 4
        Me.chkIsDel.Value = 0
        '
        'txtEntryID2
        '
        Me.txtEntryID2.EditValue = ""
        Me.txtEntryID2.EnterMoveNextControl = True
        Me.txtEntryID2.IsASCII = True
        Me.txtEntryID2.IsCanEdit = False
        Me.txtEntryID2.Location = New System.Drawing.Point(60, 56)
        Me.txtEntryID2.Name = "txtEntryID2"
        Me.txtEntryID2.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEntryID2.Size = New System.Drawing.Size(265, 20)
        Me.txtEntryID2.TabIndex = 3
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(12, 59)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(42, 14)
        Me.LabelControl2.TabIndex = 2
        Me.LabelControl2.Text = "Mã mới:"
        '
        'txtEntryID1
        '
        Me.txtEntryID1.EditValue = ""
        Me.txtEntryID1.EnterMoveNextControl = True
        Me.txtEntryID1.IsASCII = False
        Me.txtEntryID1.IsCanEdit = False
        Me.txtEntryID1.Location = New System.Drawing.Point(60, 30)
        Me.txtEntryID1.Name = "txtEntryID1"
        Me.txtEntryID1.Properties.ReadOnly = True
        Me.txtEntryID1.Size = New System.Drawing.Size(265, 20)
        Me.txtEntryID1.TabIndex = 1
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(12, 33)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(36, 14)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Mã cũ:"
        '
        'JS_ActionBar1
        '
        Me.JS_ActionBar1.AddEnable = True
        Me.JS_ActionBar1.AddImage = My.Resources.Resources.Add
        Me.JS_ActionBar1.AddText = "Thêm"
        Me.JS_ActionBar1.AddVisible = False
        Me.JS_ActionBar1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_ActionBar1.Appearance.Options.UseFont = True
        Me.JS_ActionBar1.CloseEnable = True
        Me.JS_ActionBar1.CloseImage = My.Resources.Resources.Home
        Me.JS_ActionBar1.CloseText = "Đóng"
        Me.JS_ActionBar1.CloseVisible = True
        Me.JS_ActionBar1.DelEnable = True
        Me.JS_ActionBar1.DelImage = My.Resources.Resources.Del
        Me.JS_ActionBar1.DelText = "Xóa"
        Me.JS_ActionBar1.DelVisible = False
        Me.JS_ActionBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.JS_ActionBar1.EditEnable = True
        Me.JS_ActionBar1.EditImage = My.Resources.Resources.Ok
        Me.JS_ActionBar1.EditText = "Sửa"
        Me.JS_ActionBar1.EditVisible = False
        Me.JS_ActionBar1.IsAllow = False
        Me.JS_ActionBar1.IsLockControl = True
        Me.JS_ActionBar1.IsShowAlert = True
        Me.JS_ActionBar1.Location = New System.Drawing.Point(5, 131)
        Me.JS_ActionBar1.Name = "JS_ActionBar1"
        Me.JS_ActionBar1.NaviEnable = True
        Me.JS_ActionBar1.NaviVisible = False
        Me.JS_ActionBar1.PrintEnable = True
        Me.JS_ActionBar1.PrintImage = My.Resources.Resources.Print2
        Me.JS_ActionBar1.PrintText = "Xem/In"
        Me.JS_ActionBar1.PrintVisible = False
        Me.JS_ActionBar1.SaveEnable = True
        Me.JS_ActionBar1.SaveImage = My.Resources.Resources.Save
        Me.JS_ActionBar1.SaveText = "Lưu"
        Me.JS_ActionBar1.SaveVisible = True
        Me.JS_ActionBar1.Size = New System.Drawing.Size(339, 38)
        Me.JS_ActionBar1.TabIndex = 1
        Me.JS_ActionBar1.UndoEnable = True
        Me.JS_ActionBar1.UndoImage = My.Resources.Resources.Back
        Me.JS_ActionBar1.UndoText = "Khôi phục"
        Me.JS_ActionBar1.UndoVisible = False
        '
        'AD_frmChangeKey
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(349, 174)
        Me.Controls.Add(Me.JS_ActionBar1)
        Me.Controls.Add(Me.grbCL)
        Me.Name = "AD_frmChangeKey"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.Text = "Đối mã danh mục/Số chứng từ"
        CType(Me.grbCL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbCL.ResumeLayout(False)
        Me.grbCL.PerformLayout()
        CType(Me.chkIsDel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEntryID2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEntryID1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grbCL As JS_GroupControl
    Friend WithEvents JS_ActionBar1 As JS_ActionBar
    Friend WithEvents txtEntryID2 As JS_TextBox
    Friend WithEvents LabelControl2 As JS_Label
    Friend WithEvents txtEntryID1 As JS_TextBox
    Friend WithEvents LabelControl1 As JS_Label
    Friend WithEvents chkIsDel As JS_CheckBox
End Class
