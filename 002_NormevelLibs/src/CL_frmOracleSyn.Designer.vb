<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CL_frmOracleSyn
    Inherits JS_Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CL_frmOracleSyn))
        Me.JS_PrintBar1 = New Normevel.Libs.JS_PrintBar()
        Me.JS_PanelControl1 = New Normevel.Libs.JS_PanelControl()
        Me.lbl4 = New Normevel.Libs.JS_Label()
        Me.lbl3 = New Normevel.Libs.JS_Label()
        Me.lbl2 = New Normevel.Libs.JS_Label()
        Me.lbl1 = New Normevel.Libs.JS_Label()
        Me.cldDate2 = New Normevel.Libs.JS_DateEdit()
        Me.chkSeri = New Normevel.Libs.JS_CheckBox()
        Me.chkObj = New Normevel.Libs.JS_CheckBox()
        Me.chkItem = New Normevel.Libs.JS_CheckBox()
        Me.chkCate = New Normevel.Libs.JS_CheckBox()
        Me.cldDate1 = New Normevel.Libs.JS_DateEdit()
        Me.JS_Label1 = New Normevel.Libs.JS_Label()
        Me.JS_PanelControl2 = New Normevel.Libs.JS_PanelControl()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl1.SuspendLayout()
        CType(Me.cldDate2.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldDate2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSeri.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkObj.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkItem.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldDate1.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldDate1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JS_PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl2.SuspendLayout()
        Me.SuspendLayout()
        '
        'JS_PrintBar1
        '
        Me.JS_PrintBar1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_PrintBar1.Appearance.Options.UseFont = True
        Me.JS_PrintBar1.CloseEnable = False
        Me.JS_PrintBar1.CloseImage = CType(resources.GetObject("JS_PrintBar1.CloseImage"), System.Drawing.Image)
        Me.JS_PrintBar1.CloseText = "Đóng"
        Me.JS_PrintBar1.CloseVisible = True
        Me.JS_PrintBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.JS_PrintBar1.GridEnable = True
        Me.JS_PrintBar1.GridImage = CType(resources.GetObject("JS_PrintBar1.GridImage"), System.Drawing.Image)
        Me.JS_PrintBar1.GridText = "Xem lưới"
        Me.JS_PrintBar1.GridVisible = False
        Me.JS_PrintBar1.Location = New System.Drawing.Point(2, 171)
        Me.JS_PrintBar1.Msg = ""
        Me.JS_PrintBar1.Name = "JS_PrintBar1"
        Me.JS_PrintBar1.PivotEnable = True
        Me.JS_PrintBar1.PivotImage = CType(resources.GetObject("JS_PrintBar1.PivotImage"), System.Drawing.Image)
        Me.JS_PrintBar1.PivotText = "Pivot"
        Me.JS_PrintBar1.PivotVisible = False
        Me.JS_PrintBar1.PrintEnable = True
        Me.JS_PrintBar1.PrintImage = Global.Normevel.Libs.My.Resources.Resources.Apply_16x16
        Me.JS_PrintBar1.PrintText = "Thực hiện"
        Me.JS_PrintBar1.PrintVisible = True
        Me.JS_PrintBar1.Size = New System.Drawing.Size(421, 38)
        Me.JS_PrintBar1.TabIndex = 1
        '
        'JS_PanelControl1
        '
        Me.JS_PanelControl1.Controls.Add(Me.lbl4)
        Me.JS_PanelControl1.Controls.Add(Me.lbl3)
        Me.JS_PanelControl1.Controls.Add(Me.lbl2)
        Me.JS_PanelControl1.Controls.Add(Me.lbl1)
        Me.JS_PanelControl1.Controls.Add(Me.cldDate2)
        Me.JS_PanelControl1.Controls.Add(Me.chkSeri)
        Me.JS_PanelControl1.Controls.Add(Me.chkObj)
        Me.JS_PanelControl1.Controls.Add(Me.chkItem)
        Me.JS_PanelControl1.Controls.Add(Me.chkCate)
        Me.JS_PanelControl1.Controls.Add(Me.cldDate1)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label1)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(2, 2)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(421, 155)
        Me.JS_PanelControl1.TabIndex = 0
        Me.JS_PanelControl1.Value = 0
        '
        'lbl4
        '
        Me.lbl4.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl4.Appearance.Options.UseFont = True
        Me.lbl4.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbl4.Location = New System.Drawing.Point(178, 122)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(50, 20)
        Me.lbl4.TabIndex = 10
        '
        'lbl3
        '
        Me.lbl3.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl3.Appearance.Options.UseFont = True
        Me.lbl3.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbl3.Location = New System.Drawing.Point(178, 96)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(50, 20)
        Me.lbl3.TabIndex = 9
        '
        'lbl2
        '
        Me.lbl2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2.Appearance.Options.UseFont = True
        Me.lbl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbl2.Location = New System.Drawing.Point(178, 70)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(50, 20)
        Me.lbl2.TabIndex = 8
        '
        'lbl1
        '
        Me.lbl1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.Appearance.Options.UseFont = True
        Me.lbl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbl1.Location = New System.Drawing.Point(178, 44)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(50, 20)
        Me.lbl1.TabIndex = 7
        '
        'cldDate2
        '
        Me.cldDate2.EditValue = New Date(2018, 11, 1, 16, 37, 27, 0)
        Me.cldDate2.Enabled = False
        Me.cldDate2.EnterMoveNextControl = True
        Me.cldDate2.IsCanEdit = False
        Me.cldDate2.Location = New System.Drawing.Point(185, 15)
        Me.cldDate2.Name = "cldDate2"
        Me.cldDate2.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cldDate2.Properties.Appearance.Options.UseFont = True
        Me.cldDate2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldDate2.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldDate2.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTimeAdvancingCaret
        Me.cldDate2.Properties.ShowOk = DevExpress.Utils.DefaultBoolean.[True]
        Me.cldDate2.Size = New System.Drawing.Size(90, 20)
        Me.cldDate2.TabIndex = 2
        '
        'chkSeri
        '
        Me.chkSeri.EditValue = True
        Me.chkSeri.EnterMoveNextControl = True
        Me.chkSeri.IsCanEdit = False
        Me.chkSeri.Location = New System.Drawing.Point(29, 122)
        Me.chkSeri.Name = "chkSeri"
        Me.chkSeri.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSeri.Properties.Appearance.Options.UseFont = True
        Me.chkSeri.Properties.AutoHeight = False
        Me.chkSeri.Properties.AutoWidth = True
        Me.chkSeri.Properties.Caption = "Danh mục Serial"
        Me.chkSeri.Size = New System.Drawing.Size(110, 20)
        Me.chkSeri.TabIndex = 6
        Me.chkSeri.Value = 0
        '
        'chkObj
        '
        Me.chkObj.EditValue = True
        Me.chkObj.EnterMoveNextControl = True
        Me.chkObj.IsCanEdit = False
        Me.chkObj.Location = New System.Drawing.Point(29, 96)
        Me.chkObj.Name = "chkObj"
        Me.chkObj.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkObj.Properties.Appearance.Options.UseFont = True
        Me.chkObj.Properties.AutoHeight = False
        Me.chkObj.Properties.AutoWidth = True
        Me.chkObj.Properties.Caption = "Danh mục Khách hàng"
        Me.chkObj.Size = New System.Drawing.Size(146, 20)
        Me.chkObj.TabIndex = 5
        Me.chkObj.Value = 0
        '
        'chkItem
        '
        Me.chkItem.EditValue = True
        Me.chkItem.EnterMoveNextControl = True
        Me.chkItem.IsCanEdit = False
        Me.chkItem.Location = New System.Drawing.Point(29, 70)
        Me.chkItem.Name = "chkItem"
        Me.chkItem.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkItem.Properties.Appearance.Options.UseFont = True
        Me.chkItem.Properties.AutoHeight = False
        Me.chkItem.Properties.AutoWidth = True
        Me.chkItem.Properties.Caption = "Danh mục Mặt hàng"
        Me.chkItem.Size = New System.Drawing.Size(133, 20)
        Me.chkItem.TabIndex = 4
        Me.chkItem.Value = 0
        '
        'chkCate
        '
        Me.chkCate.EditValue = True
        Me.chkCate.EnterMoveNextControl = True
        Me.chkCate.IsCanEdit = False
        Me.chkCate.Location = New System.Drawing.Point(29, 44)
        Me.chkCate.Name = "chkCate"
        Me.chkCate.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCate.Properties.Appearance.Options.UseFont = True
        Me.chkCate.Properties.AutoHeight = False
        Me.chkCate.Properties.AutoWidth = True
        Me.chkCate.Properties.Caption = "Danh mục Nhóm hàng"
        Me.chkCate.Size = New System.Drawing.Size(145, 20)
        Me.chkCate.TabIndex = 3
        Me.chkCate.Value = 0
        '
        'cldDate1
        '
        Me.cldDate1.EditValue = New Date(2018, 11, 1, 16, 37, 21, 0)
        Me.cldDate1.EnterMoveNextControl = True
        Me.cldDate1.IsCanEdit = False
        Me.cldDate1.Location = New System.Drawing.Point(89, 15)
        Me.cldDate1.Name = "cldDate1"
        Me.cldDate1.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cldDate1.Properties.Appearance.Options.UseFont = True
        Me.cldDate1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldDate1.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldDate1.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTimeAdvancingCaret
        Me.cldDate1.Properties.ShowOk = DevExpress.Utils.DefaultBoolean.[True]
        Me.cldDate1.Size = New System.Drawing.Size(90, 20)
        Me.cldDate1.TabIndex = 1
        '
        'JS_Label1
        '
        Me.JS_Label1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label1.Appearance.Options.UseFont = True
        Me.JS_Label1.Location = New System.Drawing.Point(29, 18)
        Me.JS_Label1.Name = "JS_Label1"
        Me.JS_Label1.Size = New System.Drawing.Size(54, 14)
        Me.JS_Label1.TabIndex = 0
        Me.JS_Label1.Text = "Thời gian:"
        '
        'JS_PanelControl2
        '
        Me.JS_PanelControl2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.JS_PanelControl2.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.JS_PanelControl2.Appearance.Options.UseBackColor = True
        Me.JS_PanelControl2.Controls.Add(Me.JS_PanelControl1)
        Me.JS_PanelControl2.Controls.Add(Me.JS_PrintBar1)
        Me.JS_PanelControl2.IsCanEdit = False
        Me.JS_PanelControl2.Location = New System.Drawing.Point(84, 53)
        Me.JS_PanelControl2.Name = "JS_PanelControl2"
        Me.JS_PanelControl2.Size = New System.Drawing.Size(425, 211)
        Me.JS_PanelControl2.TabIndex = 2
        Me.JS_PanelControl2.Value = 0
        '
        'CL_frmOracleSyn
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(574, 324)
        Me.Controls.Add(Me.JS_PanelControl2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "CL_frmOracleSyn"
        Me.Text = "Lấy dữ liệu từ Oracle"
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl1.ResumeLayout(False)
        Me.JS_PanelControl1.PerformLayout()
        CType(Me.cldDate2.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldDate2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSeri.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkObj.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkItem.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldDate1.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldDate1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JS_PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents JS_PrintBar1 As JS_PrintBar
    Friend WithEvents JS_PanelControl1 As JS_PanelControl
    Friend WithEvents chkSeri As JS_CheckBox
    Friend WithEvents chkObj As JS_CheckBox
    Friend WithEvents chkItem As JS_CheckBox
    Friend WithEvents chkCate As JS_CheckBox
    Friend WithEvents cldDate1 As JS_DateEdit
    Friend WithEvents JS_Label1 As JS_Label
    Friend WithEvents cldDate2 As JS_DateEdit
    Friend WithEvents lbl4 As JS_Label
    Friend WithEvents lbl3 As JS_Label
    Friend WithEvents lbl2 As JS_Label
    Friend WithEvents lbl1 As JS_Label
    Friend WithEvents JS_PanelControl2 As JS_PanelControl
End Class
