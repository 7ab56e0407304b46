<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AD_frmFindBarEditor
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
        Me.components = New System.ComponentModel.Container()
        Me.TreeList1 = New DevExpress.XtraTreeList.TreeList()
        Me.JS_ActionBar1 = New Normevel.Libs.JS_ActionBar()
        Me.JS_PanelControl2 = New Normevel.Libs.JS_PanelControl()
        Me.btnAuto = New Normevel.Libs.JS_Button()
        Me.btnIndex = New Normevel.Libs.JS_Button()
        Me.nudiRowID = New Normevel.Libs.JS_CalcEdit()
        Me.LabelControl4 = New Normevel.Libs.JS_Label()
        Me.txtDataCaption2 = New Normevel.Libs.JS_TextBox()
        Me.LabelControl6 = New Normevel.Libs.JS_Label()
        Me.txtDataFind = New Normevel.Libs.JS_TextBox()
        Me.nudiRow = New Normevel.Libs.JS_CalcEdit()
        Me.LabelControl5 = New Normevel.Libs.JS_Label()
        Me.cmbDataFunc = New Normevel.Libs.JS_Combo()
        Me.LabelControl3 = New Normevel.Libs.JS_Label()
        Me.txtDataCaption = New Normevel.Libs.JS_TextBox()
        Me.nudDataType = New Normevel.Libs.JS_CalcEdit()
        Me.LabelControl2 = New Normevel.Libs.JS_Label()
        Me.LabelControl1 = New Normevel.Libs.JS_Label()
        Me.txtDataField = New Normevel.Libs.JS_TextBox()
        Me.txtFindID = New Normevel.Libs.JS_TextBox()
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JS_PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl2.SuspendLayout()
        CType(Me.nudiRowID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDataCaption2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDataFind.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudiRow.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDataFunc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDataCaption.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDataType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDataField.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFindID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TreeList1
        '
        Me.TreeList1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeList1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeList1.Location = New System.Drawing.Point(3, 154)
        Me.TreeList1.Name = "TreeList1"
        Me.TreeList1.Size = New System.Drawing.Size(642, 404)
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
        Me.JS_ActionBar1.Location = New System.Drawing.Point(3, 116)
        Me.JS_ActionBar1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.JS_ActionBar1.Name = "JS_ActionBar1"
        Me.JS_ActionBar1.NaviEnable = True
        Me.JS_ActionBar1.NaviVisible = True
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
        Me.JS_PanelControl2.Controls.Add(Me.txtFindID)
        Me.JS_PanelControl2.Controls.Add(Me.btnAuto)
        Me.JS_PanelControl2.Controls.Add(Me.btnIndex)
        Me.JS_PanelControl2.Controls.Add(Me.nudiRowID)
        Me.JS_PanelControl2.Controls.Add(Me.LabelControl4)
        Me.JS_PanelControl2.Controls.Add(Me.txtDataCaption2)
        Me.JS_PanelControl2.Controls.Add(Me.LabelControl6)
        Me.JS_PanelControl2.Controls.Add(Me.txtDataFind)
        Me.JS_PanelControl2.Controls.Add(Me.nudiRow)
        Me.JS_PanelControl2.Controls.Add(Me.LabelControl5)
        Me.JS_PanelControl2.Controls.Add(Me.cmbDataFunc)
        Me.JS_PanelControl2.Controls.Add(Me.LabelControl3)
        Me.JS_PanelControl2.Controls.Add(Me.txtDataCaption)
        Me.JS_PanelControl2.Controls.Add(Me.nudDataType)
        Me.JS_PanelControl2.Controls.Add(Me.LabelControl2)
        Me.JS_PanelControl2.Controls.Add(Me.LabelControl1)
        Me.JS_PanelControl2.Controls.Add(Me.txtDataField)
        Me.JS_PanelControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl2.IsCanEdit = False
        Me.JS_PanelControl2.Location = New System.Drawing.Point(3, 3)
        Me.JS_PanelControl2.Name = "JS_PanelControl2"
        Me.JS_PanelControl2.Size = New System.Drawing.Size(642, 113)
        Me.JS_PanelControl2.TabIndex = 0
        Me.JS_PanelControl2.Value = 0
        '
        'btnAuto
        '
        Me.btnAuto.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAuto.Appearance.Options.UseFont = True
        Me.btnAuto.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnAuto.ImageOptions.Image = My.Resources.Resources.pagenext_16x16
        Me.btnAuto.IsCanEdit = False
        Me.btnAuto.Location = New System.Drawing.Point(499, 13)
        Me.btnAuto.MenuStrip = Nothing
        Me.btnAuto.Name = "btnAuto"
        Me.btnAuto.Size = New System.Drawing.Size(70, 20)
        Me.btnAuto.TabIndex = 15
        Me.btnAuto.Text = "Auto Fill"
        '
        'btnIndex
        '
        Me.btnIndex.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIndex.Appearance.Options.UseFont = True
        Me.btnIndex.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnIndex.IsCanEdit = False
        Me.btnIndex.Location = New System.Drawing.Point(575, 13)
        Me.btnIndex.MenuStrip = Nothing
        Me.btnIndex.Name = "btnIndex"
        Me.btnIndex.Size = New System.Drawing.Size(54, 20)
        Me.btnIndex.TabIndex = 14
        Me.btnIndex.Text = "Index"
        '
        'nudiRowID
        '
        Me.nudiRowID.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudiRowID.Enabled = False
        Me.nudiRowID.EnterMoveNextControl = True
        Me.nudiRowID.FormatString = "N0"
        Me.nudiRowID.IsCanEdit = False
        Me.nudiRowID.Location = New System.Drawing.Point(479, 82)
        Me.nudiRowID.MaxValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudiRowID.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudiRowID.Name = "nudiRowID"
        Me.nudiRowID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.nudiRowID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Undo)})
        Me.nudiRowID.Properties.DisplayFormat.FormatString = "N0"
        Me.nudiRowID.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudiRowID.Properties.EditFormat.FormatString = "N0"
        Me.nudiRowID.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudiRowID.Properties.ShowCloseButton = True
        Me.nudiRowID.Size = New System.Drawing.Size(70, 20)
        Me.nudiRowID.TabIndex = 13
        Me.nudiRowID.ToolTip = "1- Integer" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2- Decimal" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3- Datetime" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "4- String" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "5- " & _
            "Boolean"
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl4.Appearance.Options.UseFont = True
        Me.LabelControl4.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl4.Location = New System.Drawing.Point(392, 10)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(69, 20)
        Me.LabelControl4.TabIndex = 11
        Me.LabelControl4.Text = "Data func:"
        '
        'txtDataCaption2
        '
        Me.txtDataCaption2.EditValue = ""
        Me.txtDataCaption2.EnterMoveNextControl = True
        Me.txtDataCaption2.IsASCII = False
        Me.txtDataCaption2.IsCanEdit = True
        Me.txtDataCaption2.Location = New System.Drawing.Point(87, 82)
        Me.txtDataCaption2.Name = "txtDataCaption2"
        Me.txtDataCaption2.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataCaption2.Properties.Appearance.Options.UseFont = True
        Me.txtDataCaption2.Properties.MaxLength = 200
        Me.txtDataCaption2.Size = New System.Drawing.Size(386, 20)
        Me.txtDataCaption2.TabIndex = 6
        '
        'LabelControl6
        '
        Me.LabelControl6.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl6.Appearance.Options.UseFont = True
        Me.LabelControl6.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl6.Location = New System.Drawing.Point(12, 10)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(69, 20)
        Me.LabelControl6.TabIndex = 0
        Me.LabelControl6.Text = "Data Find:"
        '
        'txtDataFind
        '
        Me.txtDataFind.EditValue = ""
        Me.txtDataFind.EnterMoveNextControl = True
        Me.txtDataFind.IsASCII = False
        Me.txtDataFind.IsCanEdit = True
        Me.txtDataFind.Location = New System.Drawing.Point(87, 10)
        Me.txtDataFind.Name = "txtDataFind"
        Me.txtDataFind.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataFind.Properties.Appearance.Options.UseFont = True
        Me.txtDataFind.Size = New System.Drawing.Size(150, 20)
        Me.txtDataFind.TabIndex = 1
        '
        'nudiRow
        '
        Me.nudiRow.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudiRow.EnterMoveNextControl = True
        Me.nudiRow.FormatString = "N0"
        Me.nudiRow.IsCanEdit = True
        Me.nudiRow.Location = New System.Drawing.Point(316, 32)
        Me.nudiRow.MaxValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudiRow.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudiRow.Name = "nudiRow"
        Me.nudiRow.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.nudiRow.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Undo)})
        Me.nudiRow.Properties.DisplayFormat.FormatString = "N0"
        Me.nudiRow.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudiRow.Properties.EditFormat.FormatString = "N0"
        Me.nudiRow.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudiRow.Properties.ShowCloseButton = True
        Me.nudiRow.Size = New System.Drawing.Size(70, 20)
        Me.nudiRow.TabIndex = 10
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl5.Appearance.Options.UseFont = True
        Me.LabelControl5.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl5.Location = New System.Drawing.Point(246, 32)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(69, 20)
        Me.LabelControl5.TabIndex = 9
        Me.LabelControl5.Text = "Sort Order:"
        '
        'cmbDataFunc
        '
        Me.cmbDataFunc.ComboID = Nothing
        Me.cmbDataFunc.DataSource = Nothing
        Me.cmbDataFunc.EditValue = ""
        Me.cmbDataFunc.EnterMoveNextControl = True
        Me.cmbDataFunc.IsCanEdit = True
        Me.cmbDataFunc.IsMenuHide = False
        Me.cmbDataFunc.Location = New System.Drawing.Point(392, 32)
        Me.cmbDataFunc.MenuID = ""
        Me.cmbDataFunc.Name = "cmbDataFunc"
        Me.cmbDataFunc.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbDataFunc.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbDataFunc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Undo)})
        Me.cmbDataFunc.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbDataFunc.Size = New System.Drawing.Size(80, 20)
        Me.cmbDataFunc.TabIndex = 12
        Me.cmbDataFunc.ToolTip = "Default Func"
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl3.Location = New System.Drawing.Point(12, 58)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(69, 20)
        Me.LabelControl3.TabIndex = 4
        Me.LabelControl3.Text = "Caption:"
        '
        'txtDataCaption
        '
        Me.txtDataCaption.EditValue = ""
        Me.txtDataCaption.EnterMoveNextControl = True
        Me.txtDataCaption.IsASCII = False
        Me.txtDataCaption.IsCanEdit = True
        Me.txtDataCaption.Location = New System.Drawing.Point(87, 58)
        Me.txtDataCaption.Name = "txtDataCaption"
        Me.txtDataCaption.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataCaption.Properties.Appearance.Options.UseFont = True
        Me.txtDataCaption.Properties.MaxLength = 200
        Me.txtDataCaption.Size = New System.Drawing.Size(386, 20)
        Me.txtDataCaption.TabIndex = 5
        '
        'nudDataType
        '
        Me.nudDataType.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudDataType.EnterMoveNextControl = True
        Me.nudDataType.FormatString = "N0"
        Me.nudDataType.IsCanEdit = True
        Me.nudDataType.Location = New System.Drawing.Point(316, 10)
        Me.nudDataType.MaxValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudDataType.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudDataType.Name = "nudDataType"
        Me.nudDataType.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.nudDataType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Undo)})
        Me.nudDataType.Properties.DisplayFormat.FormatString = "N0"
        Me.nudDataType.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudDataType.Properties.EditFormat.FormatString = "N0"
        Me.nudDataType.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudDataType.Properties.ShowCloseButton = True
        Me.nudDataType.Size = New System.Drawing.Size(70, 20)
        Me.nudDataType.TabIndex = 8
        Me.nudDataType.ToolTip = "1- Integer" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2- Decimal" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3- Datetime" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "4- String" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "5- " & _
            "Boolean"
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl2.Location = New System.Drawing.Point(246, 10)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(69, 20)
        Me.LabelControl2.TabIndex = 7
        Me.LabelControl2.Text = "Data Type:"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl1.Location = New System.Drawing.Point(12, 34)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(69, 20)
        Me.LabelControl1.TabIndex = 2
        Me.LabelControl1.Text = "Data Field:"
        '
        'txtDataField
        '
        Me.txtDataField.EditValue = ""
        Me.txtDataField.EnterMoveNextControl = True
        Me.txtDataField.IsASCII = False
        Me.txtDataField.IsCanEdit = True
        Me.txtDataField.Location = New System.Drawing.Point(87, 34)
        Me.txtDataField.Name = "txtDataField"
        Me.txtDataField.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataField.Properties.Appearance.Options.UseFont = True
        Me.txtDataField.Size = New System.Drawing.Size(150, 20)
        Me.txtDataField.TabIndex = 3
        '
        'txtFindID
        '
        Me.txtFindID.EditValue = ""
        Me.txtFindID.Enabled = False
        Me.txtFindID.EnterMoveNextControl = True
        Me.txtFindID.IsASCII = False
        Me.txtFindID.IsCanEdit = False
        Me.txtFindID.Location = New System.Drawing.Point(479, 58)
        Me.txtFindID.Name = "txtFindID"
        Me.txtFindID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFindID.Properties.Appearance.Options.UseFont = True
        Me.txtFindID.Size = New System.Drawing.Size(70, 20)
        Me.txtFindID.TabIndex = 16
        '
        'AD_frmFindBarEditor
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(648, 561)
        Me.Controls.Add(Me.TreeList1)
        Me.Controls.Add(Me.JS_ActionBar1)
        Me.Controls.Add(Me.JS_PanelControl2)
        Me.Name = "AD_frmFindBarEditor"
        Me.Text = "Hiệu chỉnh Findbar"
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JS_PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl2.ResumeLayout(False)
        CType(Me.nudiRowID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDataCaption2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDataFind.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudiRow.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDataFunc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDataCaption.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDataType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDataField.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFindID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TreeList1 As DevExpress.XtraTreeList.TreeList
    Friend WithEvents JS_ActionBar1 As JS_ActionBar
    Friend WithEvents JS_PanelControl2 As JS_PanelControl
    Friend WithEvents nudiRow As JS_CalcEdit
    Friend WithEvents LabelControl5 As JS_Label
    Friend WithEvents cmbDataFunc As JS_Combo
    Friend WithEvents LabelControl3 As JS_Label
    Friend WithEvents txtDataCaption As JS_TextBox
    Friend WithEvents nudDataType As JS_CalcEdit
    Friend WithEvents LabelControl2 As JS_Label
    Friend WithEvents LabelControl1 As JS_Label
    Friend WithEvents txtDataField As JS_TextBox
    Friend WithEvents LabelControl6 As JS_Label
    Friend WithEvents txtDataFind As JS_TextBox
    Friend WithEvents txtDataCaption2 As JS_TextBox
    Friend WithEvents LabelControl4 As JS_Label
    Friend WithEvents nudiRowID As JS_CalcEdit
    Friend WithEvents btnIndex As JS_Button
    Friend WithEvents btnAuto As JS_Button
    Friend WithEvents txtFindID As JS_TextBox
End Class
