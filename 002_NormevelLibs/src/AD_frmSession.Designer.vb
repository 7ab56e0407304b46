<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AD_frmSession
    Inherits JS_Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.JS_PanelControl1 = New Normevel.Libs.JS_PanelControl()
        Me.cldCurrentDate = New Normevel.Libs.JS_DateEdit()
        Me.cmbBranchID = New Normevel.Libs.JS_Combo()
        Me.LabelControl3 = New Normevel.Libs.JS_Label()
        Me.cmbPeriodID = New Normevel.Libs.JS_Combo()
        Me.LabelControl2 = New Normevel.Libs.JS_Label()
        Me.LabelControl1 = New Normevel.Libs.JS_Label()
        Me.JS_ActionBar1 = New Normevel.Libs.JS_ActionBar()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl1.SuspendLayout()
        CType(Me.cldCurrentDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldCurrentDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBranchID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPeriodID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'JS_PanelControl1
        '
        Me.JS_PanelControl1.Controls.Add(Me.cldCurrentDate)
        Me.JS_PanelControl1.Controls.Add(Me.cmbBranchID)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl3)
        Me.JS_PanelControl1.Controls.Add(Me.cmbPeriodID)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl2)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl1)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(3, 3)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(457, 192)
        Me.JS_PanelControl1.TabIndex = 0
        Me.JS_PanelControl1.Value = 0
        '
        'cldCurrentDate
        '
        Me.cldCurrentDate.EditValue = Nothing
        Me.cldCurrentDate.Enabled = False
        Me.cldCurrentDate.EnterMoveNextControl = True
        Me.cldCurrentDate.IsCanEdit = False
        Me.cldCurrentDate.Location = New System.Drawing.Point(218, 48)
        Me.cldCurrentDate.Name = "cldCurrentDate"
        Me.cldCurrentDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldCurrentDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldCurrentDate.Size = New System.Drawing.Size(100, 20)
        Me.cldCurrentDate.TabIndex = 1
        '
        'cmbBranchID
        '
        Me.cmbBranchID.ComboID = ""
        Me.cmbBranchID.DataSource = Nothing
        Me.cmbBranchID.EditValue = ""
        Me.cmbBranchID.EnterMoveNextControl = True
        Me.cmbBranchID.IsCanEdit = False
        Me.cmbBranchID.IsMenuHide = False
        Me.cmbBranchID.Location = New System.Drawing.Point(218, 100)
        Me.cmbBranchID.MenuID = ""
        Me.cmbBranchID.Name = "cmbBranchID"
        Me.cmbBranchID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbBranchID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbBranchID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBranchID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbBranchID.Size = New System.Drawing.Size(100, 20)
        Me.cmbBranchID.TabIndex = 5
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(133, 78)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(64, 14)
        Me.LabelControl3.TabIndex = 2
        Me.LabelControl3.Text = "Kỳ làm việc:"
        '
        'cmbPeriodID
        '
        Me.cmbPeriodID.ComboID = ""
        Me.cmbPeriodID.DataSource = Nothing
        Me.cmbPeriodID.EditValue = ""
        Me.cmbPeriodID.Enabled = False
        Me.cmbPeriodID.EnterMoveNextControl = True
        Me.cmbPeriodID.IsCanEdit = False
        Me.cmbPeriodID.IsMenuHide = False
        Me.cmbPeriodID.Location = New System.Drawing.Point(218, 74)
        Me.cmbPeriodID.MenuID = ""
        Me.cmbPeriodID.Name = "cmbPeriodID"
        Me.cmbPeriodID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbPeriodID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbPeriodID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbPeriodID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbPeriodID.Size = New System.Drawing.Size(100, 20)
        Me.cmbPeriodID.TabIndex = 3
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(133, 103)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(38, 14)
        Me.LabelControl2.TabIndex = 4
        Me.LabelControl2.Text = "Đơn vị:"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(133, 51)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(78, 14)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Ngày làm việc:"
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
        Me.JS_ActionBar1.Location = New System.Drawing.Point(3, 198)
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
        Me.JS_ActionBar1.Size = New System.Drawing.Size(457, 38)
        Me.JS_ActionBar1.TabIndex = 1
        Me.JS_ActionBar1.UndoEnable = True
        Me.JS_ActionBar1.UndoImage = My.Resources.Resources.Back
        Me.JS_ActionBar1.UndoText = "Khôi phục"
        Me.JS_ActionBar1.UndoVisible = False
        '
        'AD_frmSession
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(463, 239)
        Me.ControlBox = False
        Me.Controls.Add(Me.JS_ActionBar1)
        Me.Controls.Add(Me.JS_PanelControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "AD_frmSession"
        Me.Text = "Phiên làm việc"
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl1.ResumeLayout(False)
        Me.JS_PanelControl1.PerformLayout()
        CType(Me.cldCurrentDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldCurrentDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBranchID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPeriodID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents JS_PanelControl1 As JS_PanelControl
    Friend WithEvents JS_ActionBar1 As JS_ActionBar
    Friend WithEvents LabelControl1 As JS_Label
    Friend WithEvents LabelControl2 As JS_Label
    Friend WithEvents LabelControl3 As JS_Label
    Friend WithEvents cmbPeriodID As JS_Combo
    Friend WithEvents cldCurrentDate As JS_DateEdit
    Friend WithEvents cmbBranchID As JS_Combo
End Class
