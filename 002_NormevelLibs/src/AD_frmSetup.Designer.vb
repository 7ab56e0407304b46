<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AD_frmSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AD_frmSetup))
        Me.JS_ActionBar1 = New JS_ActionBar()
        Me.JS_GroupControl1 = New JS_GroupControl()
        Me.cmbPeriodID2 = New JS_Combo()
        Me.JS_Label2 = New JS_Label()
        Me.cmbPeriodID1 = New JS_Combo()
        Me.JS_Label1 = New JS_Label()
        Me.JS_GroupControl2 = New JS_GroupControl()
        Me.cmbMStoreID = New JS_Combo()
        Me.JS_Label3 = New JS_Label()
        Me.JS_Label4 = New JS_Label()
        Me.nudReturnDay = New JS_CalcEdit()
        CType(Me.JS_GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_GroupControl1.SuspendLayout()
        CType(Me.cmbPeriodID2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPeriodID1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JS_GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_GroupControl2.SuspendLayout()
        CType(Me.cmbMStoreID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudReturnDay.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.JS_ActionBar1.Location = New System.Drawing.Point(3, 194)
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
        Me.JS_ActionBar1.Size = New System.Drawing.Size(350, 38)
        Me.JS_ActionBar1.TabIndex = 2
        Me.JS_ActionBar1.UndoEnable = True
        Me.JS_ActionBar1.UndoImage = CType(resources.GetObject("JS_ActionBar1.UndoImage"), System.Drawing.Image)
        Me.JS_ActionBar1.UndoText = "Khôi phục"
        Me.JS_ActionBar1.UndoVisible = True
        '
        'JS_GroupControl1
        '
        Me.JS_GroupControl1.Controls.Add(Me.cmbPeriodID2)
        Me.JS_GroupControl1.Controls.Add(Me.JS_Label2)
        Me.JS_GroupControl1.Controls.Add(Me.cmbPeriodID1)
        Me.JS_GroupControl1.Controls.Add(Me.JS_Label1)
        Me.JS_GroupControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_GroupControl1.IsCanEdit = False
        Me.JS_GroupControl1.Location = New System.Drawing.Point(3, 3)
        Me.JS_GroupControl1.Name = "JS_GroupControl1"
        Me.JS_GroupControl1.Size = New System.Drawing.Size(350, 71)
        Me.JS_GroupControl1.TabIndex = 0
        Me.JS_GroupControl1.Text = "Khoảng thời gian làm việc"
        Me.JS_GroupControl1.Value = 0
        '
        'cmbPeriodID2
        '
        Me.cmbPeriodID2.ComboID = ""
        Me.cmbPeriodID2.DataSource = Nothing
        Me.cmbPeriodID2.EditValue = ""
        Me.cmbPeriodID2.EnterMoveNextControl = True
        Me.cmbPeriodID2.IsCanEdit = True
        Me.cmbPeriodID2.IsMenuHide = False
        Me.cmbPeriodID2.Location = New System.Drawing.Point(223, 35)
        Me.cmbPeriodID2.MenuID = ""
        Me.cmbPeriodID2.Name = "cmbPeriodID2"
        Me.cmbPeriodID2.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbPeriodID2.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbPeriodID2.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbPeriodID2.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPeriodID2.Properties.Appearance.Options.UseFont = True
        Me.cmbPeriodID2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbPeriodID2.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbPeriodID2.Properties.DropDownRows = 10
        Me.cmbPeriodID2.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbPeriodID2.Size = New System.Drawing.Size(100, 20)
        Me.cmbPeriodID2.TabIndex = 3
        '
        'JS_Label2
        '
        Me.JS_Label2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label2.Appearance.Options.UseFont = True
        Me.JS_Label2.Location = New System.Drawing.Point(175, 38)
        Me.JS_Label2.Name = "JS_Label2"
        Me.JS_Label2.Size = New System.Drawing.Size(42, 14)
        Me.JS_Label2.TabIndex = 2
        Me.JS_Label2.Text = "Đến kỳ:"
        '
        'cmbPeriodID1
        '
        Me.cmbPeriodID1.ComboID = ""
        Me.cmbPeriodID1.DataSource = Nothing
        Me.cmbPeriodID1.EditValue = ""
        Me.cmbPeriodID1.EnterMoveNextControl = True
        Me.cmbPeriodID1.IsCanEdit = True
        Me.cmbPeriodID1.IsMenuHide = False
        Me.cmbPeriodID1.Location = New System.Drawing.Point(69, 35)
        Me.cmbPeriodID1.MenuID = ""
        Me.cmbPeriodID1.Name = "cmbPeriodID1"
        Me.cmbPeriodID1.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbPeriodID1.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbPeriodID1.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbPeriodID1.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPeriodID1.Properties.Appearance.Options.UseFont = True
        Me.cmbPeriodID1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbPeriodID1.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbPeriodID1.Properties.DropDownRows = 10
        Me.cmbPeriodID1.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbPeriodID1.Size = New System.Drawing.Size(100, 20)
        Me.cmbPeriodID1.TabIndex = 1
        '
        'JS_Label1
        '
        Me.JS_Label1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label1.Appearance.Options.UseFont = True
        Me.JS_Label1.Location = New System.Drawing.Point(21, 38)
        Me.JS_Label1.Name = "JS_Label1"
        Me.JS_Label1.Size = New System.Drawing.Size(36, 14)
        Me.JS_Label1.TabIndex = 0
        Me.JS_Label1.Text = "Từ kỳ:"
        '
        'JS_GroupControl2
        '
        Me.JS_GroupControl2.Controls.Add(Me.nudReturnDay)
        Me.JS_GroupControl2.Controls.Add(Me.JS_Label4)
        Me.JS_GroupControl2.Controls.Add(Me.cmbMStoreID)
        Me.JS_GroupControl2.Controls.Add(Me.JS_Label3)
        Me.JS_GroupControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_GroupControl2.IsCanEdit = False
        Me.JS_GroupControl2.Location = New System.Drawing.Point(3, 74)
        Me.JS_GroupControl2.Name = "JS_GroupControl2"
        Me.JS_GroupControl2.Size = New System.Drawing.Size(350, 114)
        Me.JS_GroupControl2.TabIndex = 1
        Me.JS_GroupControl2.Text = "Thông số khác"
        Me.JS_GroupControl2.Value = 0
        '
        'cmbMStoreID
        '
        Me.cmbMStoreID.ComboID = ""
        Me.cmbMStoreID.DataSource = Nothing
        Me.cmbMStoreID.EditValue = ""
        Me.cmbMStoreID.EnterMoveNextControl = True
        Me.cmbMStoreID.IsCanEdit = True
        Me.cmbMStoreID.IsMenuHide = False
        Me.cmbMStoreID.Location = New System.Drawing.Point(130, 35)
        Me.cmbMStoreID.MenuID = ""
        Me.cmbMStoreID.Name = "cmbMStoreID"
        Me.cmbMStoreID.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbMStoreID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbMStoreID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbMStoreID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMStoreID.Properties.Appearance.Options.UseFont = True
        Me.cmbMStoreID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbMStoreID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbMStoreID.Properties.DropDownRows = 10
        Me.cmbMStoreID.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbMStoreID.Size = New System.Drawing.Size(100, 20)
        Me.cmbMStoreID.TabIndex = 1
        '
        'JS_Label3
        '
        Me.JS_Label3.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label3.Appearance.Options.UseFont = True
        Me.JS_Label3.Location = New System.Drawing.Point(21, 38)
        Me.JS_Label3.Name = "JS_Label3"
        Me.JS_Label3.Size = New System.Drawing.Size(103, 14)
        Me.JS_Label3.TabIndex = 0
        Me.JS_Label3.Text = "Kho trung chuyển:"
        '
        'JS_Label4
        '
        Me.JS_Label4.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label4.Appearance.Options.UseFont = True
        Me.JS_Label4.Location = New System.Drawing.Point(21, 61)
        Me.JS_Label4.Name = "JS_Label4"
        Me.JS_Label4.Size = New System.Drawing.Size(123, 14)
        Me.JS_Label4.TabIndex = 2
        Me.JS_Label4.Text = "Số ngày hẹn trả hàng:"
        '
        'nudReturnDay
        '
        Me.nudReturnDay.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudReturnDay.EnterMoveNextControl = True
        Me.nudReturnDay.FormatString = "N0"
        Me.nudReturnDay.IsCanEdit = True
        Me.nudReturnDay.Location = New System.Drawing.Point(150, 58)
        Me.nudReturnDay.MaxValue = New Decimal(New Integer() {30, 0, 0, 0})
        Me.nudReturnDay.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudReturnDay.Name = "nudReturnDay"
        Me.nudReturnDay.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.nudReturnDay.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudReturnDay.Properties.Appearance.Options.UseFont = True
        Me.nudReturnDay.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.nudReturnDay.Properties.DisplayFormat.FormatString = "N0"
        Me.nudReturnDay.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudReturnDay.Properties.EditFormat.FormatString = "N0"
        Me.nudReturnDay.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudReturnDay.Properties.ShowCloseButton = True
        Me.nudReturnDay.Size = New System.Drawing.Size(80, 20)
        Me.nudReturnDay.TabIndex = 3
        '
        'AD_frmSetup
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(356, 235)
        Me.Controls.Add(Me.JS_GroupControl2)
        Me.Controls.Add(Me.JS_GroupControl1)
        Me.Controls.Add(Me.JS_ActionBar1)
        Me.Name = "AD_frmSetup"
        Me.Text = "Thiết lập thông số"
        CType(Me.JS_GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_GroupControl1.ResumeLayout(False)
        Me.JS_GroupControl1.PerformLayout()
        CType(Me.cmbPeriodID2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPeriodID1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JS_GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_GroupControl2.ResumeLayout(False)
        Me.JS_GroupControl2.PerformLayout()
        CType(Me.cmbMStoreID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudReturnDay.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents JS_ActionBar1 As JS_ActionBar
    Friend WithEvents JS_GroupControl1 As JS_GroupControl
    Friend WithEvents cmbPeriodID2 As JS_Combo
    Friend WithEvents JS_Label2 As JS_Label
    Friend WithEvents cmbPeriodID1 As JS_Combo
    Friend WithEvents JS_Label1 As JS_Label
    Friend WithEvents JS_GroupControl2 As JS_GroupControl
    Friend WithEvents cmbMStoreID As JS_Combo
    Friend WithEvents JS_Label3 As JS_Label
    Friend WithEvents nudReturnDay As JS_CalcEdit
    Friend WithEvents JS_Label4 As JS_Label
End Class
