<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AD_frmMenuEditor
    Inherits JS_Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TreeList1 = New DevExpress.XtraTreeList.TreeList()
        Me.JS_ActionBar1 = New JS_ActionBar()
        Me.JS_PanelControl2 = New JS_PanelControl()
        Me.btnTooltip = New JS_Button()
        Me.txtTooltips = New JS_TextBox()
        Me.chkCanPrt = New JS_CheckBox()
        Me.chkCanDel = New JS_CheckBox()
        Me.chkCanEdit = New JS_CheckBox()
        Me.chkCanAdd = New JS_CheckBox()
        Me.chkCanSPC = New JS_CheckBox()
        Me.LabelControl7 = New JS_Label()
        Me.nudiRow = New JS_CalcEdit()
        Me.LabelControl6 = New JS_Label()
        Me.LabelControl5 = New JS_Label()
        Me.txtRemark = New JS_TextBox()
        Me.LabelControl4 = New JS_Label()
        Me.txtCZID = New JS_TextBox()
        Me.chkIsParent = New JS_CheckBox()
        Me.LabelControl3 = New JS_Label()
        Me.txtParentID = New JS_TextBox()
        Me.LabelControl2 = New JS_Label()
        Me.txtMenuName = New JS_TextBox()
        Me.LabelControl1 = New JS_Label()
        Me.txtMenuID = New JS_TextBox()
        Me.SplitContainerControl1 = New JS_SplitContainerControl()
        Me.dgcModule = New JS_GridControl()
        Me.dgvModule = New JS_GridView()
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JS_PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl2.SuspendLayout()
        CType(Me.txtTooltips.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCanPrt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCanDel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCanEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCanAdd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCanSPC.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudiRow.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRemark.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCZID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsParent.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtParentID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMenuName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMenuID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.dgcModule, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvModule, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TreeList1
        '
        Me.TreeList1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeList1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeList1.Location = New System.Drawing.Point(0, 199)
        Me.TreeList1.Name = "TreeList1"
        Me.TreeList1.Size = New System.Drawing.Size(743, 356)
        Me.TreeList1.TabIndex = 2
        '
        'JS_ActionBar1
        '
        Me.JS_ActionBar1.AddEnable = True
        Me.JS_ActionBar1.AddImage = My.Resources.Add
        Me.JS_ActionBar1.AddText = "Thêm"
        Me.JS_ActionBar1.AddVisible = True
        Me.JS_ActionBar1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_ActionBar1.Appearance.Options.UseFont = True
        Me.JS_ActionBar1.CloseEnable = True
        Me.JS_ActionBar1.CloseImage = My.Resources.Home
        Me.JS_ActionBar1.CloseText = "Đóng"
        Me.JS_ActionBar1.CloseVisible = True
        Me.JS_ActionBar1.DelEnable = True
        Me.JS_ActionBar1.DelImage = My.Resources.Del
        Me.JS_ActionBar1.DelText = "Xóa"
        Me.JS_ActionBar1.DelVisible = True
        Me.JS_ActionBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_ActionBar1.EditEnable = True
        Me.JS_ActionBar1.EditImage = My.Resources.Ok
        Me.JS_ActionBar1.EditText = "Sửa"
        Me.JS_ActionBar1.EditVisible = True
        Me.JS_ActionBar1.IsAllow = False
        Me.JS_ActionBar1.IsLockControl = True
        Me.JS_ActionBar1.IsShowAlert = True
        Me.JS_ActionBar1.Location = New System.Drawing.Point(0, 161)
        Me.JS_ActionBar1.Name = "JS_ActionBar1"
        Me.JS_ActionBar1.NaviEnable = True
        Me.JS_ActionBar1.NaviVisible = True
        Me.JS_ActionBar1.PrintEnable = True
        Me.JS_ActionBar1.PrintImage = My.Resources.Print2
        Me.JS_ActionBar1.PrintText = "Xem/In"
        Me.JS_ActionBar1.PrintVisible = False
        Me.JS_ActionBar1.SaveEnable = True
        Me.JS_ActionBar1.SaveImage = My.Resources.Save
        Me.JS_ActionBar1.SaveText = "Lưu"
        Me.JS_ActionBar1.SaveVisible = True
        Me.JS_ActionBar1.Size = New System.Drawing.Size(743, 38)
        Me.JS_ActionBar1.TabIndex = 1
        Me.JS_ActionBar1.UndoEnable = True
        Me.JS_ActionBar1.UndoImage = My.Resources.Back
        Me.JS_ActionBar1.UndoText = "Khôi phục"
        Me.JS_ActionBar1.UndoVisible = True
        '
        'JS_PanelControl2
        '
        Me.JS_PanelControl2.Controls.Add(Me.btnTooltip)
        Me.JS_PanelControl2.Controls.Add(Me.txtTooltips)
        Me.JS_PanelControl2.Controls.Add(Me.chkCanPrt)
        Me.JS_PanelControl2.Controls.Add(Me.chkCanDel)
        Me.JS_PanelControl2.Controls.Add(Me.chkCanEdit)
        Me.JS_PanelControl2.Controls.Add(Me.chkCanAdd)
        Me.JS_PanelControl2.Controls.Add(Me.chkCanSPC)
        Me.JS_PanelControl2.Controls.Add(Me.LabelControl7)
        Me.JS_PanelControl2.Controls.Add(Me.nudiRow)
        Me.JS_PanelControl2.Controls.Add(Me.LabelControl6)
        Me.JS_PanelControl2.Controls.Add(Me.LabelControl5)
        Me.JS_PanelControl2.Controls.Add(Me.txtRemark)
        Me.JS_PanelControl2.Controls.Add(Me.LabelControl4)
        Me.JS_PanelControl2.Controls.Add(Me.txtCZID)
        Me.JS_PanelControl2.Controls.Add(Me.chkIsParent)
        Me.JS_PanelControl2.Controls.Add(Me.LabelControl3)
        Me.JS_PanelControl2.Controls.Add(Me.txtParentID)
        Me.JS_PanelControl2.Controls.Add(Me.LabelControl2)
        Me.JS_PanelControl2.Controls.Add(Me.txtMenuName)
        Me.JS_PanelControl2.Controls.Add(Me.LabelControl1)
        Me.JS_PanelControl2.Controls.Add(Me.txtMenuID)
        Me.JS_PanelControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl2.IsCanEdit = False
        Me.JS_PanelControl2.Location = New System.Drawing.Point(0, 0)
        Me.JS_PanelControl2.Name = "JS_PanelControl2"
        Me.JS_PanelControl2.Size = New System.Drawing.Size(743, 161)
        Me.JS_PanelControl2.TabIndex = 0
        Me.JS_PanelControl2.Value = 0
        '
        'btnTooltip
        '
        Me.btnTooltip.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTooltip.Appearance.Options.UseFont = True
        Me.btnTooltip.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnTooltip.IsCanEdit = False
        Me.btnTooltip.Location = New System.Drawing.Point(12, 58)
        Me.btnTooltip.MenuStrip = Nothing
        Me.btnTooltip.Name = "btnTooltip"
        Me.btnTooltip.Size = New System.Drawing.Size(65, 20)
        Me.btnTooltip.TabIndex = 9
        Me.btnTooltip.Text = "Tooltip"
        '
        'txtTooltips
        '
        Me.txtTooltips.EditValue = ""
        Me.txtTooltips.EnterMoveNextControl = True
        Me.txtTooltips.IsASCII = False
        Me.txtTooltips.IsCanEdit = True
        Me.txtTooltips.Location = New System.Drawing.Point(82, 58)
        Me.txtTooltips.Name = "txtTooltip"
        Me.txtTooltips.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTooltips.Properties.Appearance.Options.UseFont = True
        Me.txtTooltips.Properties.MaxLength = 200
        Me.txtTooltips.Size = New System.Drawing.Size(443, 20)
        Me.txtTooltips.TabIndex = 10
        '
        'chkCanPrt
        '
        Me.chkCanPrt.EnterMoveNextControl = True
        Me.chkCanPrt.IsCanEdit = True
        Me.chkCanPrt.Location = New System.Drawing.Point(621, 12)
        Me.chkCanPrt.Name = "chkIsPrt"
        Me.chkCanPrt.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCanPrt.Properties.Appearance.Options.UseFont = True
        Me.chkCanPrt.Properties.AutoHeight = False
        Me.chkCanPrt.Properties.AutoWidth = True
        Me.chkCanPrt.Properties.Caption = "Is Prt"
        Me.chkCanPrt.Size = New System.Drawing.Size(51, 20)
        Me.chkCanPrt.TabIndex = 22
        Me.chkCanPrt.Value = 0
        '
        'chkCanDel
        '
        Me.chkCanDel.EnterMoveNextControl = True
        Me.chkCanDel.IsCanEdit = True
        Me.chkCanDel.Location = New System.Drawing.Point(533, 81)
        Me.chkCanDel.Name = "chkIsDel"
        Me.chkCanDel.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCanDel.Properties.Appearance.Options.UseFont = True
        Me.chkCanDel.Properties.AutoHeight = False
        Me.chkCanDel.Properties.AutoWidth = True
        Me.chkCanDel.Properties.Caption = "Is Del"
        Me.chkCanDel.Size = New System.Drawing.Size(52, 20)
        Me.chkCanDel.TabIndex = 21
        Me.chkCanDel.Value = 0
        '
        'chkCanEdit
        '
        Me.chkCanEdit.EnterMoveNextControl = True
        Me.chkCanEdit.IsCanEdit = True
        Me.chkCanEdit.Location = New System.Drawing.Point(533, 58)
        Me.chkCanEdit.Name = "chkIsEdit"
        Me.chkCanEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCanEdit.Properties.Appearance.Options.UseFont = True
        Me.chkCanEdit.Properties.AutoHeight = False
        Me.chkCanEdit.Properties.AutoWidth = True
        Me.chkCanEdit.Properties.Caption = "Is Edit"
        Me.chkCanEdit.Size = New System.Drawing.Size(56, 20)
        Me.chkCanEdit.TabIndex = 20
        Me.chkCanEdit.Value = 0
        '
        'chkCanAdd
        '
        Me.chkCanAdd.EnterMoveNextControl = True
        Me.chkCanAdd.IsCanEdit = True
        Me.chkCanAdd.Location = New System.Drawing.Point(533, 35)
        Me.chkCanAdd.Name = "chkIsAdd"
        Me.chkCanAdd.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCanAdd.Properties.Appearance.Options.UseFont = True
        Me.chkCanAdd.Properties.AutoHeight = False
        Me.chkCanAdd.Properties.AutoWidth = True
        Me.chkCanAdd.Properties.Caption = "Is Add"
        Me.chkCanAdd.Size = New System.Drawing.Size(57, 20)
        Me.chkCanAdd.TabIndex = 19
        Me.chkCanAdd.Value = 0
        '
        'chkCanSPC
        '
        Me.chkCanSPC.EnterMoveNextControl = True
        Me.chkCanSPC.IsCanEdit = True
        Me.chkCanSPC.Location = New System.Drawing.Point(621, 81)
        Me.chkCanSPC.Name = "chkIsSPC"
        Me.chkCanSPC.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCanSPC.Properties.Appearance.Options.UseFont = True
        Me.chkCanSPC.Properties.AutoHeight = False
        Me.chkCanSPC.Properties.AutoWidth = True
        Me.chkCanSPC.Properties.Caption = "Is SPC"
        Me.chkCanSPC.Size = New System.Drawing.Size(56, 20)
        Me.chkCanSPC.TabIndex = 25
        Me.chkCanSPC.Value = 0
        '
        'LabelControl7
        '
        Me.LabelControl7.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl7.Appearance.Options.UseFont = True
        Me.LabelControl7.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl7.Location = New System.Drawing.Point(292, 12)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(30, 20)
        Me.LabelControl7.TabIndex = 4
        Me.LabelControl7.Text = "iRow:"
        '
        'nudiRow
        '
        Me.nudiRow.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudiRow.EnterMoveNextControl = True
        Me.nudiRow.FormatString = "N0"
        Me.nudiRow.IsCanEdit = True
        Me.nudiRow.Location = New System.Drawing.Point(328, 12)
        Me.nudiRow.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudiRow.MinValue = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudiRow.Name = "nudiRow"
        Me.nudiRow.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.nudiRow.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudiRow.Properties.Appearance.Options.UseFont = True
        Me.nudiRow.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.nudiRow.Properties.DisplayFormat.FormatString = "N0"
        Me.nudiRow.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudiRow.Properties.EditFormat.FormatString = "N0"
        Me.nudiRow.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudiRow.Properties.ShowCloseButton = True
        Me.nudiRow.Size = New System.Drawing.Size(59, 20)
        Me.nudiRow.TabIndex = 5
        '
        'LabelControl6
        '
        Me.LabelControl6.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl6.Appearance.Options.UseFont = True
        Me.LabelControl6.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl6.Location = New System.Drawing.Point(12, 104)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(69, 20)
        Me.LabelControl6.TabIndex = 14
        Me.LabelControl6.Text = "Url Link:"
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl5.Appearance.Options.UseFont = True
        Me.LabelControl5.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl5.Location = New System.Drawing.Point(12, 81)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(69, 20)
        Me.LabelControl5.TabIndex = 12
        Me.LabelControl5.Text = "Remark:"
        '
        'txtRemark
        '
        Me.txtRemark.EditValue = ""
        Me.txtRemark.EnterMoveNextControl = True
        Me.txtRemark.IsASCII = False
        Me.txtRemark.IsCanEdit = True
        Me.txtRemark.Location = New System.Drawing.Point(82, 81)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark.Properties.Appearance.Options.UseFont = True
        Me.txtRemark.Size = New System.Drawing.Size(443, 20)
        Me.txtRemark.TabIndex = 13
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl4.Appearance.Options.UseFont = True
        Me.LabelControl4.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl4.Location = New System.Drawing.Point(12, 127)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(69, 20)
        Me.LabelControl4.TabIndex = 16
        Me.LabelControl4.Text = "CZID:"
        '
        'txtCZID
        '
        Me.txtCZID.EditValue = ""
        Me.txtCZID.EnterMoveNextControl = True
        Me.txtCZID.IsASCII = True
        Me.txtCZID.IsCanEdit = True
        Me.txtCZID.Location = New System.Drawing.Point(82, 127)
        Me.txtCZID.Name = "txtCZID"
        Me.txtCZID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCZID.Properties.Appearance.Options.UseFont = True
        Me.txtCZID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCZID.Properties.MaxLength = 50
        Me.txtCZID.Size = New System.Drawing.Size(443, 20)
        Me.txtCZID.TabIndex = 17
        '
        'chkIsParent
        '
        Me.chkIsParent.EnterMoveNextControl = True
        Me.chkIsParent.IsCanEdit = True
        Me.chkIsParent.Location = New System.Drawing.Point(533, 12)
        Me.chkIsParent.Name = "chkIsParent"
        Me.chkIsParent.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsParent.Properties.Appearance.Options.UseFont = True
        Me.chkIsParent.Properties.AutoHeight = False
        Me.chkIsParent.Properties.AutoWidth = True
        Me.chkIsParent.Properties.Caption = "Is Parent"
        Me.chkIsParent.Size = New System.Drawing.Size(71, 20)
        Me.chkIsParent.TabIndex = 18
        Me.chkIsParent.Value = 0
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl3.Location = New System.Drawing.Point(158, 12)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(58, 20)
        Me.LabelControl3.TabIndex = 2
        Me.LabelControl3.Text = "Parent ID:"
        '
        'txtParentID
        '
        Me.txtParentID.EditValue = ""
        Me.txtParentID.EnterMoveNextControl = True
        Me.txtParentID.IsASCII = False
        Me.txtParentID.IsCanEdit = True
        Me.txtParentID.Location = New System.Drawing.Point(216, 12)
        Me.txtParentID.Name = "txtParentID"
        Me.txtParentID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParentID.Properties.Appearance.Options.UseFont = True
        Me.txtParentID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtParentID.Properties.MaxLength = 5
        Me.txtParentID.Size = New System.Drawing.Size(70, 20)
        Me.txtParentID.TabIndex = 3
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl2.Location = New System.Drawing.Point(12, 35)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(69, 20)
        Me.LabelControl2.TabIndex = 6
        Me.LabelControl2.Text = "Menu Name:"
        '
        'txtMenuName
        '
        Me.txtMenuName.EditValue = ""
        Me.txtMenuName.EnterMoveNextControl = True
        Me.txtMenuName.IsASCII = False
        Me.txtMenuName.IsCanEdit = True
        Me.txtMenuName.Location = New System.Drawing.Point(82, 35)
        Me.txtMenuName.Name = "txtMenuName"
        Me.txtMenuName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMenuName.Properties.Appearance.Options.UseFont = True
        Me.txtMenuName.Properties.MaxLength = 200
        Me.txtMenuName.Size = New System.Drawing.Size(443, 20)
        Me.txtMenuName.TabIndex = 7
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl1.Location = New System.Drawing.Point(12, 12)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(69, 20)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Menu ID:"
        '
        'txtMenuID
        '
        Me.txtMenuID.EditValue = ""
        Me.txtMenuID.EnterMoveNextControl = True
        Me.txtMenuID.IsASCII = False
        Me.txtMenuID.IsCanEdit = True
        Me.txtMenuID.Location = New System.Drawing.Point(82, 12)
        Me.txtMenuID.Name = "txtMenuID"
        Me.txtMenuID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMenuID.Properties.Appearance.Options.UseFont = True
        Me.txtMenuID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMenuID.Properties.MaxLength = 5
        Me.txtMenuID.Size = New System.Drawing.Size(70, 20)
        Me.txtMenuID.TabIndex = 1
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel1
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.IsSplitterFixed = True
        Me.SplitContainerControl1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.dgcModule)
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.TreeList1)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.JS_ActionBar1)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.JS_PanelControl2)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(978, 555)
        Me.SplitContainerControl1.SplitterPosition = 230
        Me.SplitContainerControl1.TabIndex = 0
        Me.SplitContainerControl1.Text1 = Nothing
        Me.SplitContainerControl1.Text2 = Nothing
        '
        'dgcModule
        '
        Me.dgcModule.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgcModule.Location = New System.Drawing.Point(0, 0)
        Me.dgcModule.MainView = Me.dgvModule
        Me.dgcModule.Name = "dgcModule"
        Me.dgcModule.Size = New System.Drawing.Size(230, 555)
        Me.dgcModule.TabIndex = 0
        Me.dgcModule.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvModule})
        '
        'dgvModule
        '
        Me.dgvModule.CheckSelection = Nothing
        Me.dgvModule.ColumnCheck = Nothing
        Me.dgvModule.GridControl = Me.dgcModule
        Me.dgvModule.GridID = ""
        Me.dgvModule.IsCopyRight = False
        Me.dgvModule.IsCustomSelection = False
        Me.dgvModule.IsEnterFocus = False
        Me.dgvModule.IsRowHeader = True
        Me.dgvModule.MenuID = ""
        Me.dgvModule.MouseMoving = False
        Me.dgvModule.Name = "dgvModule"
        Me.dgvModule.SetFocusCol = 0
        '
        'AD_frmMenuEditor
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 561)
        Me.Controls.Add(Me.SplitContainerControl1)
        Me.Name = "AD_frmMenuEditor"
        Me.Text = "Hiệu chỉnh menu"
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JS_PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl2.ResumeLayout(False)
        Me.JS_PanelControl2.PerformLayout()
        CType(Me.txtTooltips.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCanPrt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCanDel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCanEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCanAdd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCanSPC.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudiRow.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRemark.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCZID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsParent.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtParentID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMenuName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMenuID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.dgcModule, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvModule, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents TreeList1 As DevExpress.XtraTreeList.TreeList
    Friend WithEvents JS_ActionBar1 As JS_ActionBar
    Friend WithEvents JS_PanelControl2 As JS_PanelControl
    Friend WithEvents LabelControl2 As JS_Label
    Friend WithEvents txtMenuName As JS_TextBox
    Friend WithEvents LabelControl1 As JS_Label
    Friend WithEvents txtMenuID As JS_TextBox
    Friend WithEvents chkIsParent As JS_CheckBox
    Friend WithEvents LabelControl3 As JS_Label
    Friend WithEvents txtParentID As JS_TextBox
    Friend WithEvents LabelControl4 As JS_Label
    Friend WithEvents txtCZID As JS_TextBox
    Friend WithEvents LabelControl7 As JS_Label
    Friend WithEvents nudiRow As JS_CalcEdit
    Friend WithEvents LabelControl6 As JS_Label
    Friend WithEvents LabelControl5 As JS_Label
    Friend WithEvents txtRemark As JS_TextBox
    Friend WithEvents chkCanPrt As JS_CheckBox
    Friend WithEvents chkCanDel As JS_CheckBox
    Friend WithEvents chkCanEdit As JS_CheckBox
    Friend WithEvents chkCanAdd As JS_CheckBox
    Friend WithEvents chkCanSPC As JS_CheckBox
    Friend WithEvents SplitContainerControl1 As JS_SplitContainerControl
    Friend WithEvents dgcModule As JS_GridControl
    Friend WithEvents dgvModule As JS_GridView
    Friend WithEvents txtTooltips As JS_TextBox
    Friend WithEvents btnTooltip As JS_Button
End Class
