Imports DevExpress.XtraEditors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AD_frmComboEditor
    Inherits Normevel.Libs.JS_Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AD_frmComboEditor))
        Me.TreeList1 = New DevExpress.XtraTreeList.TreeList()
        Me.JS_ActionBar1 = New Normevel.Libs.JS_ActionBar()
        Me.JS_PanelControl2 = New Normevel.Libs.JS_PanelControl()
        Me.nudColType = New Normevel.Libs.JS_CalcEdit()
        Me.LabelControl6 = New Normevel.Libs.JS_Label()
        Me.LabelControl4 = New Normevel.Libs.JS_Label()
        Me.txtColFormat = New Normevel.Libs.JS_TextBox()
        Me.nudColWidth = New Normevel.Libs.JS_CalcEdit()
        Me.LabelControl2 = New Normevel.Libs.JS_Label()
        Me.nudColIndex = New Normevel.Libs.JS_CalcEdit()
        Me.LabelControl5 = New Normevel.Libs.JS_Label()
        Me.LabelControl3 = New Normevel.Libs.JS_Label()
        Me.txtColCaption = New Normevel.Libs.JS_TextBox()
        Me.LabelControl1 = New Normevel.Libs.JS_Label()
        Me.txtColField = New Normevel.Libs.JS_TextBox()
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JS_PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl2.SuspendLayout()
        CType(Me.nudColType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtColFormat.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudColWidth.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudColIndex.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtColCaption.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtColField.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TreeList1
        '
        Me.TreeList1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeList1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeList1.Location = New System.Drawing.Point(3, 104)
        Me.TreeList1.Name = "TreeList1"
        Me.TreeList1.Size = New System.Drawing.Size(642, 454)
        Me.TreeList1.TabIndex = 2
        '
        'JS_ActionBar1
        '
        Me.JS_ActionBar1.AddEnable = True
        Me.JS_ActionBar1.AddImage = My.Resources.Resources.Add
        Me.JS_ActionBar1.AddText = "Thêm"
        Me.JS_ActionBar1.AddVisible = True
        Me.JS_ActionBar1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_ActionBar1.Appearance.Options.UseFont = True
        Me.JS_ActionBar1.CloseEnable = True
        Me.JS_ActionBar1.CloseImage = My.Resources.Resources.Home
        Me.JS_ActionBar1.CloseText = "Đóng"
        Me.JS_ActionBar1.CloseVisible = True
        Me.JS_ActionBar1.DataSource = Nothing
        Me.JS_ActionBar1.DelEnable = True
        Me.JS_ActionBar1.DelImage = My.Resources.Resources.Del
        Me.JS_ActionBar1.DelText = "Xóa"
        Me.JS_ActionBar1.DelVisible = True
        Me.JS_ActionBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_ActionBar1.EditEnable = True
        Me.JS_ActionBar1.EditImage = My.Resources.Resources.Ok
        Me.JS_ActionBar1.EditText = "Sửa"
        Me.JS_ActionBar1.EditVisible = True
        Me.JS_ActionBar1.IsAllow = False
        Me.JS_ActionBar1.IsLockControl = True
        Me.JS_ActionBar1.IsShowAlert = True
        Me.JS_ActionBar1.Location = New System.Drawing.Point(3, 66)
        Me.JS_ActionBar1.Name = "JS_ActionBar1"
        Me.JS_ActionBar1.NaviEnable = True
        Me.JS_ActionBar1.NaviVisible = True
        Me.JS_ActionBar1.Position = -1
        Me.JS_ActionBar1.PositionOld = 0
        Me.JS_ActionBar1.PrintEnable = True
        Me.JS_ActionBar1.PrintImage = My.Resources.Resources.Print2
        Me.JS_ActionBar1.PrintText = "Xem/In"
        Me.JS_ActionBar1.PrintVisible = False
        Me.JS_ActionBar1.SaveEnable = True
        Me.JS_ActionBar1.SaveImage = My.Resources.Resources.Save
        Me.JS_ActionBar1.SaveText = "Lưu"
        Me.JS_ActionBar1.SaveVisible = True
        Me.JS_ActionBar1.Size = New System.Drawing.Size(642, 38)
        Me.JS_ActionBar1.TabIndex = 1
        Me.JS_ActionBar1.UndoEnable = True
        Me.JS_ActionBar1.UndoImage = My.Resources.Resources.Back
        Me.JS_ActionBar1.UndoText = "Khôi phục"
        Me.JS_ActionBar1.UndoVisible = True
        '
        'JS_PanelControl2
        '
        Me.JS_PanelControl2.Controls.Add(Me.nudColType)
        Me.JS_PanelControl2.Controls.Add(Me.LabelControl6)
        Me.JS_PanelControl2.Controls.Add(Me.LabelControl4)
        Me.JS_PanelControl2.Controls.Add(Me.txtColFormat)
        Me.JS_PanelControl2.Controls.Add(Me.nudColWidth)
        Me.JS_PanelControl2.Controls.Add(Me.LabelControl2)
        Me.JS_PanelControl2.Controls.Add(Me.nudColIndex)
        Me.JS_PanelControl2.Controls.Add(Me.LabelControl5)
        Me.JS_PanelControl2.Controls.Add(Me.LabelControl3)
        Me.JS_PanelControl2.Controls.Add(Me.txtColCaption)
        Me.JS_PanelControl2.Controls.Add(Me.LabelControl1)
        Me.JS_PanelControl2.Controls.Add(Me.txtColField)
        Me.JS_PanelControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl2.IsCanEdit = False
        Me.JS_PanelControl2.Location = New System.Drawing.Point(3, 3)
        Me.JS_PanelControl2.Name = "JS_PanelControl2"
        Me.JS_PanelControl2.Size = New System.Drawing.Size(642, 63)
        Me.JS_PanelControl2.TabIndex = 0
        Me.JS_PanelControl2.Value = 0
        '
        'nudColType
        '
        Me.nudColType.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudColType.EnterMoveNextControl = True
        Me.nudColType.FormatString = "N0"
        Me.nudColType.IsCanEdit = True
        Me.nudColType.Location = New System.Drawing.Point(498, 34)
        Me.nudColType.MaxValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudColType.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudColType.Name = "nudColType"
        Me.nudColType.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.nudColType.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudColType.Properties.Appearance.Options.UseFont = True
        Me.nudColType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.nudColType.Properties.DisplayFormat.FormatString = "N0"
        Me.nudColType.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudColType.Properties.EditFormat.FormatString = "N0"
        Me.nudColType.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudColType.Properties.ShowCloseButton = True
        Me.nudColType.Size = New System.Drawing.Size(65, 20)
        Me.nudColType.TabIndex = 11
        Me.nudColType.ToolTip = "1- Integer" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2- Decimal" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3- Datetime" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "4- String" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "5- Boolean"
        '
        'LabelControl6
        '
        Me.LabelControl6.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl6.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl6.Location = New System.Drawing.Point(418, 34)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(74, 20)
        Me.LabelControl6.TabIndex = 10
        Me.LabelControl6.Text = "Column type:"
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl4.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl4.Location = New System.Drawing.Point(418, 10)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(49, 20)
        Me.LabelControl4.TabIndex = 8
        Me.LabelControl4.Text = "Format:"
        '
        'txtColFormat
        '
        Me.txtColFormat.EditValue = ""
        Me.txtColFormat.EnterMoveNextControl = True
        Me.txtColFormat.IsASCII = False
        Me.txtColFormat.IsCanEdit = True
        Me.txtColFormat.Location = New System.Drawing.Point(469, 10)
        Me.txtColFormat.Name = "txtColFormat"
        Me.txtColFormat.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtColFormat.Properties.Appearance.Options.UseFont = True
        Me.txtColFormat.Properties.MaxLength = 150
        Me.txtColFormat.Size = New System.Drawing.Size(158, 20)
        Me.txtColFormat.TabIndex = 9
        '
        'nudColWidth
        '
        Me.nudColWidth.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudColWidth.EnterMoveNextControl = True
        Me.nudColWidth.FormatString = "N0"
        Me.nudColWidth.IsCanEdit = True
        Me.nudColWidth.Location = New System.Drawing.Point(336, 10)
        Me.nudColWidth.MaxValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudColWidth.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudColWidth.Name = "nudColWidth"
        Me.nudColWidth.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.nudColWidth.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudColWidth.Properties.Appearance.Options.UseFont = True
        Me.nudColWidth.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.nudColWidth.Properties.DisplayFormat.FormatString = "N0"
        Me.nudColWidth.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudColWidth.Properties.EditFormat.FormatString = "N0"
        Me.nudColWidth.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudColWidth.Properties.ShowCloseButton = True
        Me.nudColWidth.Size = New System.Drawing.Size(76, 20)
        Me.nudColWidth.TabIndex = 5
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl2.Location = New System.Drawing.Point(269, 10)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(68, 20)
        Me.LabelControl2.TabIndex = 4
        Me.LabelControl2.Text = "Col Width:"
        '
        'nudColIndex
        '
        Me.nudColIndex.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudColIndex.EnterMoveNextControl = True
        Me.nudColIndex.FormatString = "N0"
        Me.nudColIndex.IsCanEdit = True
        Me.nudColIndex.Location = New System.Drawing.Point(336, 34)
        Me.nudColIndex.MaxValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudColIndex.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudColIndex.Name = "nudColIndex"
        Me.nudColIndex.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.nudColIndex.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudColIndex.Properties.Appearance.Options.UseFont = True
        Me.nudColIndex.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.nudColIndex.Properties.DisplayFormat.FormatString = "N0"
        Me.nudColIndex.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudColIndex.Properties.EditFormat.FormatString = "N0"
        Me.nudColIndex.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudColIndex.Properties.ShowCloseButton = True
        Me.nudColIndex.Size = New System.Drawing.Size(76, 20)
        Me.nudColIndex.TabIndex = 7
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl5.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl5.Location = New System.Drawing.Point(269, 34)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(68, 20)
        Me.LabelControl5.TabIndex = 6
        Me.LabelControl5.Text = "Sort Order:"
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl3.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl3.Location = New System.Drawing.Point(12, 34)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(66, 20)
        Me.LabelControl3.TabIndex = 2
        Me.LabelControl3.Text = "Caption:"
        '
        'txtColCaption
        '
        Me.txtColCaption.EditValue = ""
        Me.txtColCaption.EnterMoveNextControl = True
        Me.txtColCaption.IsASCII = False
        Me.txtColCaption.IsCanEdit = True
        Me.txtColCaption.Location = New System.Drawing.Point(82, 34)
        Me.txtColCaption.Name = "txtColCaption"
        Me.txtColCaption.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtColCaption.Properties.Appearance.Options.UseFont = True
        Me.txtColCaption.Properties.MaxLength = 150
        Me.txtColCaption.Size = New System.Drawing.Size(181, 20)
        Me.txtColCaption.TabIndex = 3
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl1.Location = New System.Drawing.Point(12, 10)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(66, 20)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Col Field:"
        '
        'txtColField
        '
        Me.txtColField.EditValue = ""
        Me.txtColField.EnterMoveNextControl = True
        Me.txtColField.IsASCII = False
        Me.txtColField.IsCanEdit = True
        Me.txtColField.Location = New System.Drawing.Point(82, 10)
        Me.txtColField.Name = "txtColField"
        Me.txtColField.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtColField.Properties.Appearance.Options.UseFont = True
        Me.txtColField.Size = New System.Drawing.Size(181, 20)
        Me.txtColField.TabIndex = 1
        '
        'AD_frmComboEditor
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(648, 561)
        Me.Controls.Add(Me.TreeList1)
        Me.Controls.Add(Me.JS_ActionBar1)
        Me.Controls.Add(Me.JS_PanelControl2)
        Me.IsShowed = False
        Me.Name = "AD_frmComboEditor"
        Me.Text = "Hiệu chỉnh Combo"
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JS_PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl2.ResumeLayout(False)
        CType(Me.nudColType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtColFormat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudColWidth.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudColIndex.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtColCaption.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtColField.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TreeList1 As DevExpress.XtraTreeList.TreeList
    Friend WithEvents JS_ActionBar1 As Normevel.Libs.JS_ActionBar
    Friend WithEvents JS_PanelControl2 As Normevel.Libs.JS_PanelControl
    Friend WithEvents nudColIndex As Normevel.Libs.JS_CalcEdit
    Friend WithEvents LabelControl5 As Normevel.Libs.JS_Label
    Friend WithEvents LabelControl3 As Normevel.Libs.JS_Label
    Friend WithEvents txtColCaption As Normevel.Libs.JS_TextBox
    Friend WithEvents LabelControl1 As Normevel.Libs.JS_Label
    Friend WithEvents txtColField As Normevel.Libs.JS_TextBox
    Friend WithEvents nudColWidth As Normevel.Libs.JS_CalcEdit
    Friend WithEvents LabelControl2 As Normevel.Libs.JS_Label
    Friend WithEvents nudColType As Normevel.Libs.JS_CalcEdit
    Friend WithEvents LabelControl6 As Normevel.Libs.JS_Label
    Friend WithEvents LabelControl4 As Normevel.Libs.JS_Label
    Friend WithEvents txtColFormat As Normevel.Libs.JS_TextBox

End Class
