<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AD_frmGridEditor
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
        Me.TreeList1 = New DevExpress.XtraTreeList.TreeList()
        Me.JS_ActionBar1 = New Normevel.Libs.JS_ActionBar()
        Me.btnAuto = New Normevel.Libs.JS_Button()
        Me.LabelControl14 = New Normevel.Libs.JS_Label()
        Me.txtGridID = New Normevel.Libs.JS_TextBox()
        Me.LabelControl12 = New Normevel.Libs.JS_Label()
        Me.chkIsReadOnly = New Normevel.Libs.JS_CheckBox()
        Me.LabelControl1 = New Normevel.Libs.JS_Label()
        Me.txtGridName = New Normevel.Libs.JS_TextBox()
        Me.txtColCount = New Normevel.Libs.JS_TextBox()
        Me.chkIsGroupPanel = New Normevel.Libs.JS_CheckBox()
        Me.chkIsCount = New Normevel.Libs.JS_CheckBox()
        Me.chkIsShowFooter = New Normevel.Libs.JS_CheckBox()
        Me.chkIsFilterRow = New Normevel.Libs.JS_CheckBox()
        Me.JS_PanelControl1 = New Normevel.Libs.JS_PanelControl()
        Me.JS_PanelControl3 = New Normevel.Libs.JS_PanelControl()
        Me.chkIsFixedWidth = New Normevel.Libs.JS_CheckBox()
        Me.btnIndex = New Normevel.Libs.JS_Button()
        Me.txtColField = New Normevel.Libs.JS_TextBox()
        Me.nudiRowID = New Normevel.Libs.JS_CalcEdit()
        Me.txtColFormat = New Normevel.Libs.JS_TextBox()
        Me.LabelControl2 = New Normevel.Libs.JS_Label()
        Me.txtColTips = New DevExpress.XtraEditors.MemoEdit()
        Me.txtColName = New Normevel.Libs.JS_TextBox()
        Me.chkIsMerge = New Normevel.Libs.JS_CheckBox()
        Me.LabelControl3 = New Normevel.Libs.JS_Label()
        Me.txtColCaption = New Normevel.Libs.JS_TextBox()
        Me.btnTooltip = New Normevel.Libs.JS_Button()
        Me.LabelControl4 = New Normevel.Libs.JS_Label()
        Me.nudColEditor = New Normevel.Libs.JS_CalcEdit()
        Me.LabelControl5 = New Normevel.Libs.JS_Label()
        Me.LabelControl13 = New Normevel.Libs.JS_Label()
        Me.nudColWidth = New Normevel.Libs.JS_CalcEdit()
        Me.chkIsVisible = New Normevel.Libs.JS_CheckBox()
        Me.LabelControl6 = New Normevel.Libs.JS_Label()
        Me.chkIsAllowEdit = New Normevel.Libs.JS_CheckBox()
        Me.nudColType = New Normevel.Libs.JS_CalcEdit()
        Me.chkIsFixed = New Normevel.Libs.JS_CheckBox()
        Me.LabelControl7 = New Normevel.Libs.JS_Label()
        Me.chkIsGroup = New Normevel.Libs.JS_CheckBox()
        Me.LabelControl8 = New Normevel.Libs.JS_Label()
        Me.chkIsSum = New Normevel.Libs.JS_CheckBox()
        Me.nudColIndex = New Normevel.Libs.JS_CalcEdit()
        Me.nudNumMax = New Normevel.Libs.JS_CalcEdit()
        Me.LabelControl10 = New Normevel.Libs.JS_Label()
        Me.LabelControl11 = New Normevel.Libs.JS_Label()
        Me.nudNumMin = New Normevel.Libs.JS_CalcEdit()
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGridID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsReadOnly.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGridName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtColCount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsGroupPanel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsCount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsShowFooter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsFilterRow.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl1.SuspendLayout()
        CType(Me.JS_PanelControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl3.SuspendLayout()
        CType(Me.chkIsFixedWidth.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtColField.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudiRowID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtColFormat.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtColTips.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtColName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsMerge.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtColCaption.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudColEditor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudColWidth.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsVisible.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsAllowEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudColType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsFixed.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsGroup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsSum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudColIndex.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudNumMax.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudNumMin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TreeList1
        '
        Me.TreeList1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeList1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeList1.Location = New System.Drawing.Point(3, 255)
        Me.TreeList1.Name = "TreeList1"
        Me.TreeList1.Size = New System.Drawing.Size(729, 303)
        Me.TreeList1.TabIndex = 3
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
        Me.JS_ActionBar1.Location = New System.Drawing.Point(3, 217)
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
        Me.JS_ActionBar1.Size = New System.Drawing.Size(729, 38)
        Me.JS_ActionBar1.TabIndex = 2
        Me.JS_ActionBar1.UndoEnable = True
        Me.JS_ActionBar1.UndoImage = My.Resources.Resources.Back
        Me.JS_ActionBar1.UndoText = "Khôi phục"
        Me.JS_ActionBar1.UndoVisible = True
        '
        'btnAuto
        '
        Me.btnAuto.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAuto.Appearance.Options.UseFont = True
        Me.btnAuto.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnAuto.ImageOptions.Image = My.Resources.Resources.pagenext_16x16
        Me.btnAuto.IsCanEdit = False
        Me.btnAuto.Location = New System.Drawing.Point(404, 10)
        Me.btnAuto.MenuStrip = Nothing
        Me.btnAuto.Name = "btnAuto"
        Me.btnAuto.Size = New System.Drawing.Size(80, 20)
        Me.btnAuto.TabIndex = 9
        Me.btnAuto.Text = "Auto Fill"
        '
        'LabelControl14
        '
        Me.LabelControl14.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl14.Appearance.Options.UseFont = True
        Me.LabelControl14.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl14.Location = New System.Drawing.Point(511, 10)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(76, 20)
        Me.LabelControl14.TabIndex = 10
        Me.LabelControl14.Text = "Grid ID:"
        '
        'txtGridID
        '
        Me.txtGridID.EditValue = ""
        Me.txtGridID.Enabled = False
        Me.txtGridID.EnterMoveNextControl = True
        Me.txtGridID.IsASCII = False
        Me.txtGridID.IsCanEdit = False
        Me.txtGridID.Location = New System.Drawing.Point(587, 10)
        Me.txtGridID.Name = "txtGridID"
        Me.txtGridID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGridID.Properties.Appearance.Options.UseFont = True
        Me.txtGridID.Size = New System.Drawing.Size(107, 20)
        Me.txtGridID.TabIndex = 11
        '
        'LabelControl12
        '
        Me.LabelControl12.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl12.Appearance.Options.UseFont = True
        Me.LabelControl12.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl12.Location = New System.Drawing.Point(511, 33)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(76, 20)
        Me.LabelControl12.TabIndex = 7
        Me.LabelControl12.Text = "Count of Col:"
        '
        'chkIsReadOnly
        '
        Me.chkIsReadOnly.EnterMoveNextControl = True
        Me.chkIsReadOnly.IsCanEdit = True
        Me.chkIsReadOnly.Location = New System.Drawing.Point(12, 33)
        Me.chkIsReadOnly.Name = "chkIsReadOnly"
        Me.chkIsReadOnly.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsReadOnly.Properties.Appearance.Options.UseFont = True
        Me.chkIsReadOnly.Properties.AutoHeight = False
        Me.chkIsReadOnly.Properties.AutoWidth = True
        Me.chkIsReadOnly.Properties.Caption = "Is ReadOnly"
        Me.chkIsReadOnly.Size = New System.Drawing.Size(86, 20)
        Me.chkIsReadOnly.TabIndex = 2
        Me.chkIsReadOnly.Value = 0
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl1.Location = New System.Drawing.Point(12, 10)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(69, 20)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Grid Name:"
        '
        'txtGridName
        '
        Me.txtGridName.EditValue = ""
        Me.txtGridName.EnterMoveNextControl = True
        Me.txtGridName.IsASCII = False
        Me.txtGridName.IsCanEdit = True
        Me.txtGridName.Location = New System.Drawing.Point(82, 10)
        Me.txtGridName.Name = "txtGridName"
        Me.txtGridName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGridName.Properties.Appearance.Options.UseFont = True
        Me.txtGridName.Properties.MaxLength = 200
        Me.txtGridName.Size = New System.Drawing.Size(316, 20)
        Me.txtGridName.TabIndex = 1
        '
        'txtColCount
        '
        Me.txtColCount.EditValue = ""
        Me.txtColCount.EnterMoveNextControl = True
        Me.txtColCount.IsASCII = False
        Me.txtColCount.IsCanEdit = True
        Me.txtColCount.Location = New System.Drawing.Point(587, 33)
        Me.txtColCount.Name = "txtColCount"
        Me.txtColCount.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtColCount.Properties.Appearance.Options.UseFont = True
        Me.txtColCount.Size = New System.Drawing.Size(107, 20)
        Me.txtColCount.TabIndex = 8
        '
        'chkIsGroupPanel
        '
        Me.chkIsGroupPanel.EnterMoveNextControl = True
        Me.chkIsGroupPanel.IsCanEdit = True
        Me.chkIsGroupPanel.Location = New System.Drawing.Point(105, 33)
        Me.chkIsGroupPanel.Name = "chkIsGroupPanel"
        Me.chkIsGroupPanel.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsGroupPanel.Properties.Appearance.Options.UseFont = True
        Me.chkIsGroupPanel.Properties.AutoHeight = False
        Me.chkIsGroupPanel.Properties.AutoWidth = True
        Me.chkIsGroupPanel.Properties.Caption = "Is Group Panel"
        Me.chkIsGroupPanel.Size = New System.Drawing.Size(101, 20)
        Me.chkIsGroupPanel.TabIndex = 3
        Me.chkIsGroupPanel.Value = 0
        '
        'chkIsCount
        '
        Me.chkIsCount.EnterMoveNextControl = True
        Me.chkIsCount.IsCanEdit = True
        Me.chkIsCount.Location = New System.Drawing.Point(430, 33)
        Me.chkIsCount.Name = "chkIsCount"
        Me.chkIsCount.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsCount.Properties.Appearance.Options.UseFont = True
        Me.chkIsCount.Properties.AutoHeight = False
        Me.chkIsCount.Properties.AutoWidth = True
        Me.chkIsCount.Properties.Caption = "Is Count"
        Me.chkIsCount.Size = New System.Drawing.Size(68, 20)
        Me.chkIsCount.TabIndex = 6
        Me.chkIsCount.Value = 0
        '
        'chkIsShowFooter
        '
        Me.chkIsShowFooter.EnterMoveNextControl = True
        Me.chkIsShowFooter.IsCanEdit = True
        Me.chkIsShowFooter.Location = New System.Drawing.Point(314, 33)
        Me.chkIsShowFooter.Name = "chkIsShowFooter"
        Me.chkIsShowFooter.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsShowFooter.Properties.Appearance.Options.UseFont = True
        Me.chkIsShowFooter.Properties.AutoHeight = False
        Me.chkIsShowFooter.Properties.AutoWidth = True
        Me.chkIsShowFooter.Properties.Caption = "Is Show Footer"
        Me.chkIsShowFooter.Size = New System.Drawing.Size(106, 20)
        Me.chkIsShowFooter.TabIndex = 5
        Me.chkIsShowFooter.Value = 0
        '
        'chkIsFilterRow
        '
        Me.chkIsFilterRow.EnterMoveNextControl = True
        Me.chkIsFilterRow.IsCanEdit = True
        Me.chkIsFilterRow.Location = New System.Drawing.Point(215, 33)
        Me.chkIsFilterRow.Name = "chkIsFilterRow"
        Me.chkIsFilterRow.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsFilterRow.Properties.Appearance.Options.UseFont = True
        Me.chkIsFilterRow.Properties.AutoHeight = False
        Me.chkIsFilterRow.Properties.AutoWidth = True
        Me.chkIsFilterRow.Properties.Caption = "Is Filter Row"
        Me.chkIsFilterRow.Size = New System.Drawing.Size(89, 20)
        Me.chkIsFilterRow.TabIndex = 4
        Me.chkIsFilterRow.Value = 0
        '
        'JS_PanelControl1
        '
        Me.JS_PanelControl1.Controls.Add(Me.btnAuto)
        Me.JS_PanelControl1.Controls.Add(Me.txtGridName)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl14)
        Me.JS_PanelControl1.Controls.Add(Me.chkIsFilterRow)
        Me.JS_PanelControl1.Controls.Add(Me.txtGridID)
        Me.JS_PanelControl1.Controls.Add(Me.chkIsShowFooter)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl12)
        Me.JS_PanelControl1.Controls.Add(Me.chkIsCount)
        Me.JS_PanelControl1.Controls.Add(Me.chkIsReadOnly)
        Me.JS_PanelControl1.Controls.Add(Me.chkIsGroupPanel)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl1)
        Me.JS_PanelControl1.Controls.Add(Me.txtColCount)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(3, 3)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(729, 63)
        Me.JS_PanelControl1.TabIndex = 0
        Me.JS_PanelControl1.Value = 0
        '
        'JS_PanelControl3
        '
        Me.JS_PanelControl3.Controls.Add(Me.chkIsFixedWidth)
        Me.JS_PanelControl3.Controls.Add(Me.btnIndex)
        Me.JS_PanelControl3.Controls.Add(Me.txtColField)
        Me.JS_PanelControl3.Controls.Add(Me.nudiRowID)
        Me.JS_PanelControl3.Controls.Add(Me.txtColFormat)
        Me.JS_PanelControl3.Controls.Add(Me.LabelControl2)
        Me.JS_PanelControl3.Controls.Add(Me.txtColTips)
        Me.JS_PanelControl3.Controls.Add(Me.txtColName)
        Me.JS_PanelControl3.Controls.Add(Me.chkIsMerge)
        Me.JS_PanelControl3.Controls.Add(Me.LabelControl3)
        Me.JS_PanelControl3.Controls.Add(Me.txtColCaption)
        Me.JS_PanelControl3.Controls.Add(Me.btnTooltip)
        Me.JS_PanelControl3.Controls.Add(Me.LabelControl4)
        Me.JS_PanelControl3.Controls.Add(Me.nudColEditor)
        Me.JS_PanelControl3.Controls.Add(Me.LabelControl5)
        Me.JS_PanelControl3.Controls.Add(Me.LabelControl13)
        Me.JS_PanelControl3.Controls.Add(Me.nudColWidth)
        Me.JS_PanelControl3.Controls.Add(Me.chkIsVisible)
        Me.JS_PanelControl3.Controls.Add(Me.LabelControl6)
        Me.JS_PanelControl3.Controls.Add(Me.chkIsAllowEdit)
        Me.JS_PanelControl3.Controls.Add(Me.nudColType)
        Me.JS_PanelControl3.Controls.Add(Me.chkIsFixed)
        Me.JS_PanelControl3.Controls.Add(Me.LabelControl7)
        Me.JS_PanelControl3.Controls.Add(Me.chkIsGroup)
        Me.JS_PanelControl3.Controls.Add(Me.LabelControl8)
        Me.JS_PanelControl3.Controls.Add(Me.chkIsSum)
        Me.JS_PanelControl3.Controls.Add(Me.nudColIndex)
        Me.JS_PanelControl3.Controls.Add(Me.nudNumMax)
        Me.JS_PanelControl3.Controls.Add(Me.LabelControl10)
        Me.JS_PanelControl3.Controls.Add(Me.LabelControl11)
        Me.JS_PanelControl3.Controls.Add(Me.nudNumMin)
        Me.JS_PanelControl3.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl3.IsCanEdit = False
        Me.JS_PanelControl3.Location = New System.Drawing.Point(3, 66)
        Me.JS_PanelControl3.Name = "JS_PanelControl3"
        Me.JS_PanelControl3.Size = New System.Drawing.Size(729, 151)
        Me.JS_PanelControl3.TabIndex = 1
        Me.JS_PanelControl3.Value = 0
        '
        'chkIsFixedWidth
        '
        Me.chkIsFixedWidth.EnterMoveNextControl = True
        Me.chkIsFixedWidth.IsCanEdit = True
        Me.chkIsFixedWidth.Location = New System.Drawing.Point(629, 125)
        Me.chkIsFixedWidth.Name = "chkIsFixedWidth"
        Me.chkIsFixedWidth.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsFixedWidth.Properties.Appearance.Options.UseFont = True
        Me.chkIsFixedWidth.Properties.AutoHeight = False
        Me.chkIsFixedWidth.Properties.AutoWidth = True
        Me.chkIsFixedWidth.Properties.Caption = "Is FixedWidth"
        Me.chkIsFixedWidth.Size = New System.Drawing.Size(96, 20)
        Me.chkIsFixedWidth.TabIndex = 29
        Me.chkIsFixedWidth.Value = 0
        '
        'btnIndex
        '
        Me.btnIndex.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIndex.Appearance.Options.UseFont = True
        Me.btnIndex.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnIndex.IsCanEdit = False
        Me.btnIndex.Location = New System.Drawing.Point(643, 79)
        Me.btnIndex.MenuStrip = Nothing
        Me.btnIndex.Name = "btnIndex"
        Me.btnIndex.Size = New System.Drawing.Size(51, 20)
        Me.btnIndex.TabIndex = 22
        Me.btnIndex.Text = "Index"
        '
        'txtColField
        '
        Me.txtColField.EditValue = ""
        Me.txtColField.EnterMoveNextControl = True
        Me.txtColField.IsASCII = False
        Me.txtColField.IsCanEdit = True
        Me.txtColField.Location = New System.Drawing.Point(225, 10)
        Me.txtColField.Name = "txtColField"
        Me.txtColField.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtColField.Properties.Appearance.Options.UseFont = True
        Me.txtColField.Size = New System.Drawing.Size(140, 20)
        Me.txtColField.TabIndex = 3
        '
        'nudiRowID
        '
        Me.nudiRowID.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudiRowID.Enabled = False
        Me.nudiRowID.EnterMoveNextControl = True
        Me.nudiRowID.FormatString = "N0"
        Me.nudiRowID.IsCanEdit = False
        Me.nudiRowID.Location = New System.Drawing.Point(640, 33)
        Me.nudiRowID.MaxValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudiRowID.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudiRowID.Name = "nudiRowID"
        Me.nudiRowID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.nudiRowID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudiRowID.Properties.Appearance.Options.UseFont = True
        Me.nudiRowID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Close)})
        Me.nudiRowID.Properties.DisplayFormat.FormatString = "N0"
        Me.nudiRowID.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudiRowID.Properties.EditFormat.FormatString = "N0"
        Me.nudiRowID.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudiRowID.Properties.ShowCloseButton = True
        Me.nudiRowID.Size = New System.Drawing.Size(51, 20)
        Me.nudiRowID.TabIndex = 30
        '
        'txtColFormat
        '
        Me.txtColFormat.EditValue = ""
        Me.txtColFormat.EnterMoveNextControl = True
        Me.txtColFormat.IsASCII = False
        Me.txtColFormat.IsCanEdit = True
        Me.txtColFormat.Location = New System.Drawing.Point(430, 10)
        Me.txtColFormat.Name = "txtColFormat"
        Me.txtColFormat.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtColFormat.Properties.Appearance.Options.UseFont = True
        Me.txtColFormat.Size = New System.Drawing.Size(261, 20)
        Me.txtColFormat.TabIndex = 9
        Me.txtColFormat.ToolTip = "Date: d hoặc dd/MM/yyyy" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Number: Nx (x=0-6)"
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl2.Location = New System.Drawing.Point(9, 10)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(53, 20)
        Me.LabelControl2.TabIndex = 0
        Me.LabelControl2.Text = "Name:"
        '
        'txtColTips
        '
        Me.txtColTips.Location = New System.Drawing.Point(65, 57)
        Me.txtColTips.Name = "txtColTips"
        Me.txtColTips.Properties.MaxLength = 250
        Me.txtColTips.Properties.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtColTips.Size = New System.Drawing.Size(300, 88)
        Me.txtColTips.TabIndex = 7
        '
        'txtColName
        '
        Me.txtColName.EditValue = ""
        Me.txtColName.EnterMoveNextControl = True
        Me.txtColName.IsASCII = False
        Me.txtColName.IsCanEdit = True
        Me.txtColName.Location = New System.Drawing.Point(65, 10)
        Me.txtColName.Name = "txtColName"
        Me.txtColName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtColName.Properties.Appearance.Options.UseFont = True
        Me.txtColName.Size = New System.Drawing.Size(120, 20)
        Me.txtColName.TabIndex = 1
        '
        'chkIsMerge
        '
        Me.chkIsMerge.EnterMoveNextControl = True
        Me.chkIsMerge.IsCanEdit = True
        Me.chkIsMerge.Location = New System.Drawing.Point(468, 125)
        Me.chkIsMerge.Name = "chkIsMerge"
        Me.chkIsMerge.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsMerge.Properties.Appearance.Options.UseFont = True
        Me.chkIsMerge.Properties.AutoHeight = False
        Me.chkIsMerge.Properties.AutoWidth = True
        Me.chkIsMerge.Properties.Caption = "Is Merge"
        Me.chkIsMerge.Size = New System.Drawing.Size(69, 20)
        Me.chkIsMerge.TabIndex = 26
        Me.chkIsMerge.Value = 0
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl3.Location = New System.Drawing.Point(9, 33)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(53, 20)
        Me.LabelControl3.TabIndex = 4
        Me.LabelControl3.Text = "Caption:"
        '
        'txtColCaption
        '
        Me.txtColCaption.EditValue = ""
        Me.txtColCaption.EnterMoveNextControl = True
        Me.txtColCaption.IsASCII = False
        Me.txtColCaption.IsCanEdit = True
        Me.txtColCaption.Location = New System.Drawing.Point(65, 33)
        Me.txtColCaption.Name = "txtColCaption"
        Me.txtColCaption.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtColCaption.Properties.Appearance.Options.UseFont = True
        Me.txtColCaption.Properties.MaxLength = 150
        Me.txtColCaption.Size = New System.Drawing.Size(300, 20)
        Me.txtColCaption.TabIndex = 5
        '
        'btnTooltip
        '
        Me.btnTooltip.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnTooltip.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.btnTooltip.IsCanEdit = True
        Me.btnTooltip.Location = New System.Drawing.Point(9, 56)
        Me.btnTooltip.MenuStrip = Nothing
        Me.btnTooltip.Name = "btnTooltip"
        Me.btnTooltip.Size = New System.Drawing.Size(53, 20)
        Me.btnTooltip.TabIndex = 6
        Me.btnTooltip.Text = "Tooltip"
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl4.Appearance.Options.UseFont = True
        Me.LabelControl4.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl4.Location = New System.Drawing.Point(191, 10)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(33, 20)
        Me.LabelControl4.TabIndex = 2
        Me.LabelControl4.Text = "Field:"
        '
        'nudColEditor
        '
        Me.nudColEditor.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudColEditor.EnterMoveNextControl = True
        Me.nudColEditor.FormatString = "N0"
        Me.nudColEditor.IsCanEdit = True
        Me.nudColEditor.Location = New System.Drawing.Point(430, 79)
        Me.nudColEditor.MaxValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudColEditor.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudColEditor.Name = "nudColEditor"
        Me.nudColEditor.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.nudColEditor.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudColEditor.Properties.Appearance.Options.UseFont = True
        Me.nudColEditor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Close)})
        Me.nudColEditor.Properties.DisplayFormat.FormatString = "N0"
        Me.nudColEditor.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudColEditor.Properties.EditFormat.FormatString = "N0"
        Me.nudColEditor.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudColEditor.Properties.ShowCloseButton = True
        Me.nudColEditor.Size = New System.Drawing.Size(60, 20)
        Me.nudColEditor.TabIndex = 15
        Me.nudColEditor.ToolTip = "0- None (Không có)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "1- Integer" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2- Decimal" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3- Date" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "4- Time" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "5-Checkbox" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "6- Co" & _
    "mboX" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "7- Button" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "8-Progress" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9- Datetime"
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl5.Appearance.Options.UseFont = True
        Me.LabelControl5.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl5.Location = New System.Drawing.Point(377, 33)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(48, 20)
        Me.LabelControl5.TabIndex = 10
        Me.LabelControl5.Text = "Width:"
        '
        'LabelControl13
        '
        Me.LabelControl13.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl13.Appearance.Options.UseFont = True
        Me.LabelControl13.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl13.Location = New System.Drawing.Point(377, 79)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(48, 20)
        Me.LabelControl13.TabIndex = 14
        Me.LabelControl13.Text = "Editor:"
        '
        'nudColWidth
        '
        Me.nudColWidth.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudColWidth.EnterMoveNextControl = True
        Me.nudColWidth.FormatString = "N0"
        Me.nudColWidth.IsCanEdit = True
        Me.nudColWidth.Location = New System.Drawing.Point(430, 33)
        Me.nudColWidth.MaxValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudColWidth.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudColWidth.Name = "nudColWidth"
        Me.nudColWidth.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.nudColWidth.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudColWidth.Properties.Appearance.Options.UseFont = True
        Me.nudColWidth.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Close)})
        Me.nudColWidth.Properties.DisplayFormat.FormatString = "N0"
        Me.nudColWidth.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudColWidth.Properties.EditFormat.FormatString = "N0"
        Me.nudColWidth.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudColWidth.Properties.ShowCloseButton = True
        Me.nudColWidth.Size = New System.Drawing.Size(60, 20)
        Me.nudColWidth.TabIndex = 11
        '
        'chkIsVisible
        '
        Me.chkIsVisible.EnterMoveNextControl = True
        Me.chkIsVisible.IsCanEdit = True
        Me.chkIsVisible.Location = New System.Drawing.Point(555, 125)
        Me.chkIsVisible.Name = "chkIsVisible"
        Me.chkIsVisible.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsVisible.Properties.Appearance.Options.UseFont = True
        Me.chkIsVisible.Properties.AutoHeight = False
        Me.chkIsVisible.Properties.AutoWidth = True
        Me.chkIsVisible.Properties.Caption = "Is Visible"
        Me.chkIsVisible.Size = New System.Drawing.Size(68, 20)
        Me.chkIsVisible.TabIndex = 28
        Me.chkIsVisible.Value = 0
        '
        'LabelControl6
        '
        Me.LabelControl6.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl6.Appearance.Options.UseFont = True
        Me.LabelControl6.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl6.Location = New System.Drawing.Point(377, 56)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(35, 20)
        Me.LabelControl6.TabIndex = 12
        Me.LabelControl6.Text = "Type:"
        '
        'chkIsAllowEdit
        '
        Me.chkIsAllowEdit.EnterMoveNextControl = True
        Me.chkIsAllowEdit.IsCanEdit = True
        Me.chkIsAllowEdit.Location = New System.Drawing.Point(555, 102)
        Me.chkIsAllowEdit.Name = "chkIsAllowEdit"
        Me.chkIsAllowEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsAllowEdit.Properties.Appearance.Options.UseFont = True
        Me.chkIsAllowEdit.Properties.AutoHeight = False
        Me.chkIsAllowEdit.Properties.AutoWidth = True
        Me.chkIsAllowEdit.Properties.Caption = "Is AllowEdit"
        Me.chkIsAllowEdit.Size = New System.Drawing.Size(85, 20)
        Me.chkIsAllowEdit.TabIndex = 27
        Me.chkIsAllowEdit.Value = 0
        '
        'nudColType
        '
        Me.nudColType.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudColType.EnterMoveNextControl = True
        Me.nudColType.FormatString = "N0"
        Me.nudColType.IsCanEdit = True
        Me.nudColType.Location = New System.Drawing.Point(430, 56)
        Me.nudColType.MaxValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudColType.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudColType.Name = "nudColType"
        Me.nudColType.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.nudColType.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudColType.Properties.Appearance.Options.UseFont = True
        Me.nudColType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Close)})
        Me.nudColType.Properties.DisplayFormat.FormatString = "N0"
        Me.nudColType.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudColType.Properties.EditFormat.FormatString = "N0"
        Me.nudColType.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudColType.Properties.ShowCloseButton = True
        Me.nudColType.Size = New System.Drawing.Size(60, 20)
        Me.nudColType.TabIndex = 13
        Me.nudColType.ToolTip = "1- Integer" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2- Decimal" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3- Datetime" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "4- String" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "5- Boolean" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "6- Object"
        '
        'chkIsFixed
        '
        Me.chkIsFixed.EnterMoveNextControl = True
        Me.chkIsFixed.IsCanEdit = True
        Me.chkIsFixed.Location = New System.Drawing.Point(377, 125)
        Me.chkIsFixed.Name = "chkIsFixed"
        Me.chkIsFixed.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsFixed.Properties.Appearance.Options.UseFont = True
        Me.chkIsFixed.Properties.AutoHeight = False
        Me.chkIsFixed.Properties.AutoWidth = True
        Me.chkIsFixed.Properties.Caption = "Is Fixed"
        Me.chkIsFixed.Size = New System.Drawing.Size(63, 20)
        Me.chkIsFixed.TabIndex = 24
        Me.chkIsFixed.Value = 0
        '
        'LabelControl7
        '
        Me.LabelControl7.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl7.Appearance.Options.UseFont = True
        Me.LabelControl7.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl7.Location = New System.Drawing.Point(377, 11)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(48, 20)
        Me.LabelControl7.TabIndex = 8
        Me.LabelControl7.Text = "Format:"
        '
        'chkIsGroup
        '
        Me.chkIsGroup.EnterMoveNextControl = True
        Me.chkIsGroup.IsCanEdit = True
        Me.chkIsGroup.Location = New System.Drawing.Point(377, 102)
        Me.chkIsGroup.Name = "chkIsGroup"
        Me.chkIsGroup.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsGroup.Properties.Appearance.Options.UseFont = True
        Me.chkIsGroup.Properties.AutoHeight = False
        Me.chkIsGroup.Properties.AutoWidth = True
        Me.chkIsGroup.Properties.Caption = "Is Group"
        Me.chkIsGroup.Size = New System.Drawing.Size(68, 20)
        Me.chkIsGroup.TabIndex = 23
        Me.chkIsGroup.Value = 0
        '
        'LabelControl8
        '
        Me.LabelControl8.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl8.Appearance.Options.UseFont = True
        Me.LabelControl8.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl8.Location = New System.Drawing.Point(502, 33)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(51, 20)
        Me.LabelControl8.TabIndex = 16
        Me.LabelControl8.Text = "Index:"
        '
        'chkIsSum
        '
        Me.chkIsSum.EnterMoveNextControl = True
        Me.chkIsSum.IsCanEdit = True
        Me.chkIsSum.Location = New System.Drawing.Point(468, 102)
        Me.chkIsSum.Name = "chkIsSum"
        Me.chkIsSum.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsSum.Properties.Appearance.Options.UseFont = True
        Me.chkIsSum.Properties.AutoHeight = False
        Me.chkIsSum.Properties.AutoWidth = True
        Me.chkIsSum.Properties.Caption = "Is Sum"
        Me.chkIsSum.Size = New System.Drawing.Size(59, 20)
        Me.chkIsSum.TabIndex = 25
        Me.chkIsSum.Value = 0
        '
        'nudColIndex
        '
        Me.nudColIndex.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudColIndex.EnterMoveNextControl = True
        Me.nudColIndex.FormatString = "N0"
        Me.nudColIndex.IsCanEdit = True
        Me.nudColIndex.Location = New System.Drawing.Point(555, 33)
        Me.nudColIndex.MaxValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudColIndex.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudColIndex.Name = "nudColIndex"
        Me.nudColIndex.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.nudColIndex.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudColIndex.Properties.Appearance.Options.UseFont = True
        Me.nudColIndex.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Close)})
        Me.nudColIndex.Properties.DisplayFormat.FormatString = "N0"
        Me.nudColIndex.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudColIndex.Properties.EditFormat.FormatString = "N0"
        Me.nudColIndex.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudColIndex.Properties.ShowCloseButton = True
        Me.nudColIndex.Size = New System.Drawing.Size(77, 20)
        Me.nudColIndex.TabIndex = 17
        '
        'nudNumMax
        '
        Me.nudNumMax.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudNumMax.EnterMoveNextControl = True
        Me.nudNumMax.FormatString = "N0"
        Me.nudNumMax.IsCanEdit = True
        Me.nudNumMax.Location = New System.Drawing.Point(555, 79)
        Me.nudNumMax.MaxValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudNumMax.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudNumMax.Name = "nudNumMax"
        Me.nudNumMax.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.nudNumMax.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudNumMax.Properties.Appearance.Options.UseFont = True
        Me.nudNumMax.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Close)})
        Me.nudNumMax.Properties.DisplayFormat.FormatString = "N0"
        Me.nudNumMax.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudNumMax.Properties.EditFormat.FormatString = "N0"
        Me.nudNumMax.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudNumMax.Properties.ShowCloseButton = True
        Me.nudNumMax.Size = New System.Drawing.Size(77, 20)
        Me.nudNumMax.TabIndex = 21
        '
        'LabelControl10
        '
        Me.LabelControl10.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl10.Appearance.Options.UseFont = True
        Me.LabelControl10.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl10.Location = New System.Drawing.Point(502, 56)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(51, 20)
        Me.LabelControl10.TabIndex = 18
        Me.LabelControl10.Text = "NumMin:"
        '
        'LabelControl11
        '
        Me.LabelControl11.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl11.Appearance.Options.UseFont = True
        Me.LabelControl11.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl11.Location = New System.Drawing.Point(502, 79)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(51, 20)
        Me.LabelControl11.TabIndex = 20
        Me.LabelControl11.Text = "NumMax:"
        '
        'nudNumMin
        '
        Me.nudNumMin.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudNumMin.EnterMoveNextControl = True
        Me.nudNumMin.FormatString = "N0"
        Me.nudNumMin.IsCanEdit = True
        Me.nudNumMin.Location = New System.Drawing.Point(555, 56)
        Me.nudNumMin.MaxValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudNumMin.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudNumMin.Name = "nudNumMin"
        Me.nudNumMin.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.nudNumMin.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudNumMin.Properties.Appearance.Options.UseFont = True
        Me.nudNumMin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Close)})
        Me.nudNumMin.Properties.DisplayFormat.FormatString = "N0"
        Me.nudNumMin.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudNumMin.Properties.EditFormat.FormatString = "N0"
        Me.nudNumMin.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudNumMin.Properties.ShowCloseButton = True
        Me.nudNumMin.Size = New System.Drawing.Size(77, 20)
        Me.nudNumMin.TabIndex = 19
        '
        'AD_frmGridEditor
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(735, 561)
        Me.Controls.Add(Me.TreeList1)
        Me.Controls.Add(Me.JS_ActionBar1)
        Me.Controls.Add(Me.JS_PanelControl3)
        Me.Controls.Add(Me.JS_PanelControl1)
        Me.Name = "AD_frmGridEditor"
        Me.Text = "Hiệu chỉnh Gridview"
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGridID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsReadOnly.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGridName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtColCount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsGroupPanel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsCount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsShowFooter.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsFilterRow.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl1.ResumeLayout(False)
        Me.JS_PanelControl1.PerformLayout()
        CType(Me.JS_PanelControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl3.ResumeLayout(False)
        Me.JS_PanelControl3.PerformLayout()
        CType(Me.chkIsFixedWidth.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtColField.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudiRowID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtColFormat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtColTips.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtColName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsMerge.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtColCaption.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudColEditor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudColWidth.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsVisible.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsAllowEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudColType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsFixed.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsGroup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsSum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudColIndex.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNumMax.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNumMin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TreeList1 As DevExpress.XtraTreeList.TreeList
    Friend WithEvents JS_ActionBar1 As JS_ActionBar
    Friend WithEvents LabelControl1 As JS_Label
    Friend WithEvents txtGridName As JS_TextBox
    Friend WithEvents chkIsReadOnly As JS_CheckBox
    Friend WithEvents chkIsShowFooter As JS_CheckBox
    Friend WithEvents chkIsGroupPanel As JS_CheckBox
    Friend WithEvents chkIsFilterRow As JS_CheckBox
    Friend WithEvents chkIsCount As JS_CheckBox
    Friend WithEvents txtColCount As JS_TextBox
    Friend WithEvents LabelControl12 As JS_Label
    Friend WithEvents LabelControl14 As JS_Label
    Friend WithEvents txtGridID As JS_TextBox
    Friend WithEvents btnAuto As JS_Button
    Friend WithEvents JS_PanelControl1 As JS_PanelControl
    Friend WithEvents JS_PanelControl3 As JS_PanelControl
    Friend WithEvents btnIndex As JS_Button
    Friend WithEvents txtColField As JS_TextBox
    Friend WithEvents nudiRowID As JS_CalcEdit
    Friend WithEvents txtColFormat As JS_TextBox
    Friend WithEvents LabelControl2 As JS_Label
    Friend WithEvents txtColTips As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents txtColName As JS_TextBox
    Friend WithEvents chkIsMerge As JS_CheckBox
    Friend WithEvents LabelControl3 As JS_Label
    Friend WithEvents txtColCaption As JS_TextBox
    Friend WithEvents btnTooltip As JS_Button
    Friend WithEvents LabelControl4 As JS_Label
    Friend WithEvents nudColEditor As JS_CalcEdit
    Friend WithEvents LabelControl5 As JS_Label
    Friend WithEvents LabelControl13 As JS_Label
    Friend WithEvents nudColWidth As JS_CalcEdit
    Friend WithEvents chkIsVisible As JS_CheckBox
    Friend WithEvents LabelControl6 As JS_Label
    Friend WithEvents chkIsAllowEdit As JS_CheckBox
    Friend WithEvents nudColType As JS_CalcEdit
    Friend WithEvents chkIsFixed As JS_CheckBox
    Friend WithEvents LabelControl7 As JS_Label
    Friend WithEvents chkIsGroup As JS_CheckBox
    Friend WithEvents LabelControl8 As JS_Label
    Friend WithEvents chkIsSum As JS_CheckBox
    Friend WithEvents nudColIndex As JS_CalcEdit
    Friend WithEvents nudNumMax As JS_CalcEdit
    Friend WithEvents LabelControl10 As JS_Label
    Friend WithEvents LabelControl11 As JS_Label
    Friend WithEvents nudNumMin As JS_CalcEdit
    Friend WithEvents chkIsFixedWidth As JS_CheckBox
End Class
