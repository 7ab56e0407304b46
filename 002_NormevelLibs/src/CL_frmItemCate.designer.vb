<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CL_frmItemCate
    Inherits Normevel.Libs.JS_Form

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
        Dim ButtonImageOptions1 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CL_frmItemCate))
        Me.DockManager1 = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.DockPanel1 = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel1_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.JS_FindBar1 = New Normevel.Libs.JS_FindBar()
        Me.grbList = New Normevel.Libs.JS_GroupControl()
        Me.flpLogs = New DevExpress.Utils.FlyoutPanel()
        Me.JS_EntryLogs1 = New Normevel.Libs.JS_EntryLogs()
        Me.dgcList = New Normevel.Libs.JS_GridControl()
        Me.dgvList = New Normevel.Libs.JS_GridView()
        Me.JS_ActionBar1 = New Normevel.Libs.JS_ActionBar()
        Me.JS_PanelControl1 = New Normevel.Libs.JS_PanelControl()
        Me.cmbItemGrpID = New Normevel.Libs.JS_Combo()
        Me.txtItemGrpName = New Normevel.Libs.JS_TextBox()
        Me.JS_Label6 = New Normevel.Libs.JS_Label()
        Me.nudmWarr = New Normevel.Libs.JS_CalcEdit()
        Me.JS_Label3 = New Normevel.Libs.JS_Label()
        Me.cmbKindID = New Normevel.Libs.JS_Combo()
        Me.txtKindName = New Normevel.Libs.JS_TextBox()
        Me.JS_Label5 = New Normevel.Libs.JS_Label()
        Me.txtUMName = New Normevel.Libs.JS_TextBox()
        Me.JS_Label4 = New Normevel.Libs.JS_Label()
        Me.btnReID = New Normevel.Libs.JS_Button()
        Me.chkIsLocked = New Normevel.Libs.JS_CheckBox()
        Me.chkIsSeri = New Normevel.Libs.JS_CheckBox()
        Me.txtItemCateName = New Normevel.Libs.JS_TextBox()
        Me.JS_Label2 = New Normevel.Libs.JS_Label()
        Me.txtItemCateID = New Normevel.Libs.JS_TextBox()
        Me.JS_Label1 = New Normevel.Libs.JS_Label()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockPanel1.SuspendLayout()
        Me.DockPanel1_Container.SuspendLayout()
        CType(Me.grbList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbList.SuspendLayout()
        CType(Me.flpLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpLogs.SuspendLayout()
        CType(Me.dgcList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl1.SuspendLayout()
        CType(Me.cmbItemGrpID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItemGrpName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudmWarr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbKindID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKindName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUMName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsLocked.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsSeri.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItemCateName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItemCateID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DockManager1
        '
        Me.DockManager1.DockingOptions.ShowCloseButton = False
        Me.DockManager1.DockingOptions.ShowMaximizeButton = False
        Me.DockManager1.Form = Me
        Me.DockManager1.RootPanels.AddRange(New DevExpress.XtraBars.Docking.DockPanel() {Me.DockPanel1})
        Me.DockManager1.TopZIndexControls.AddRange(New String() {"DevExpress.XtraBars.BarDockControl", "DevExpress.XtraBars.StandaloneBarDockControl", "System.Windows.Forms.StatusBar", "System.Windows.Forms.MenuStrip", "System.Windows.Forms.StatusStrip", "DevExpress.XtraBars.Ribbon.RibbonStatusBar", "DevExpress.XtraBars.Ribbon.RibbonControl", "DevExpress.XtraBars.Navigation.OfficeNavigationBar", "DevExpress.XtraBars.Navigation.TileNavPane", "DevExpress.XtraBars.TabFormControl"})
        '
        'DockPanel1
        '
        Me.DockPanel1.Controls.Add(Me.DockPanel1_Container)
        Me.DockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Right
        Me.DockPanel1.ID = New System.Guid("0d30177e-116c-40f5-88ce-65f6e64017c0")
        Me.DockPanel1.Location = New System.Drawing.Point(804, 0)
        Me.DockPanel1.Name = "DockPanel1"
        Me.DockPanel1.Options.AllowDockAsTabbedDocument = False
        Me.DockPanel1.Options.AllowDockFill = False
        Me.DockPanel1.Options.FloatOnDblClick = False
        Me.DockPanel1.Options.ShowCloseButton = False
        Me.DockPanel1.Options.ShowMaximizeButton = False
        Me.DockPanel1.OriginalSize = New System.Drawing.Size(280, 200)
        Me.DockPanel1.SavedSizeFactor = 0.0R
        Me.DockPanel1.Size = New System.Drawing.Size(280, 561)
        Me.DockPanel1.Text = "Công cụ Tìm kiếm"
        '
        'DockPanel1_Container
        '
        Me.DockPanel1_Container.AutoScroll = True
        Me.DockPanel1_Container.Controls.Add(Me.JS_FindBar1)
        Me.DockPanel1_Container.Location = New System.Drawing.Point(5, 23)
        Me.DockPanel1_Container.Name = "DockPanel1_Container"
        Me.DockPanel1_Container.Size = New System.Drawing.Size(271, 534)
        Me.DockPanel1_Container.TabIndex = 0
        '
        'JS_FindBar1
        '
        Me.JS_FindBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JS_FindBar1.IsCustomImp = False
        Me.JS_FindBar1.IsUpdate = False
        Me.JS_FindBar1.Location = New System.Drawing.Point(0, 0)
        Me.JS_FindBar1.Name = "JS_FindBar1"
        Me.JS_FindBar1.SelectedVisible = False
        Me.JS_FindBar1.Size = New System.Drawing.Size(271, 534)
        Me.JS_FindBar1.TabIndex = 0
        Me.JS_FindBar1.UpdateVisible = True
        '
        'grbList
        '
        Me.grbList.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grbList.AppearanceCaption.Options.UseFont = True
        Me.grbList.CaptionImageOptions.Image = My.Resources.Resources.right_16x16
        Me.grbList.Controls.Add(Me.flpLogs)
        Me.grbList.Controls.Add(Me.dgcList)
        Me.grbList.Controls.Add(Me.JS_ActionBar1)
        Me.grbList.Controls.Add(Me.JS_PanelControl1)
        ButtonImageOptions1.Image = My.Resources.Resources.up2_16x16
        Me.grbList.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Tasks and Logs", False, ButtonImageOptions1, DevExpress.XtraBars.Docking2010.ButtonStyle.Default, "Tasks and Logs", -1, True, Nothing, True, False, True, "Task", -1)})
        Me.grbList.CustomHeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.grbList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbList.IsCanEdit = False
        Me.grbList.Location = New System.Drawing.Point(0, 0)
        Me.grbList.Name = "grbList"
        Me.grbList.Size = New System.Drawing.Size(804, 561)
        Me.grbList.TabIndex = 0
        Me.grbList.Text = "DANH MỤC NHÓM HÀNG"
        Me.grbList.Value = 0
        '
        'flpLogs
        '
        Me.flpLogs.Controls.Add(Me.JS_EntryLogs1)
        Me.flpLogs.Location = New System.Drawing.Point(78, 188)
        Me.flpLogs.Name = "flpLogs"
        Me.flpLogs.Options.AnchorType = CType(3, DevExpress.Utils.Win.PopupToolWindowAnchor)
        Me.flpLogs.Options.AnimationType = CType(0, DevExpress.Utils.Win.PopupToolWindowAnimation)
        Me.flpLogs.Options.CloseOnOuterClick = True
        Me.flpLogs.OwnerControl = Me.dgcList
        Me.flpLogs.ParentForm = Me
        Me.flpLogs.Size = New System.Drawing.Size(325, 200)
        Me.flpLogs.TabIndex = 7
        '
        'JS_EntryLogs1
        '
        Me.JS_EntryLogs1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JS_EntryLogs1.IsInherit = True
        Me.JS_EntryLogs1.IsLogs = True
        Me.JS_EntryLogs1.IsTabInherit = False
        Me.JS_EntryLogs1.IsTabLogs = True
        Me.JS_EntryLogs1.Location = New System.Drawing.Point(0, 0)
        Me.JS_EntryLogs1.MenuID = Nothing
        Me.JS_EntryLogs1.MRowID = Nothing
        Me.JS_EntryLogs1.Name = "JS_EntryLogs1"
        Me.JS_EntryLogs1.Size = New System.Drawing.Size(325, 200)
        Me.JS_EntryLogs1.TabIndex = 0
        '
        'dgcList
        '
        Me.dgcList.Location = New System.Drawing.Point(475, 188)
        Me.dgcList.MainView = Me.dgvList
        Me.dgcList.Name = "dgcList"
        Me.dgcList.Size = New System.Drawing.Size(323, 200)
        Me.dgcList.TabIndex = 2
        Me.dgcList.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvList})
        '
        'dgvList
        '
        Me.dgvList.CheckSelection = Nothing
        Me.dgvList.ColumnCheck = CType(resources.GetObject("dgvList.ColumnCheck"), System.Collections.ObjectModel.Collection(Of String))
        Me.dgvList.GridControl = Me.dgcList
        Me.dgvList.GridID = ""
        Me.dgvList.IsCopyRight = False
        Me.dgvList.IsCustomSelection = False
        Me.dgvList.IsEnterFocus = False
        Me.dgvList.IsRowHeader = True
        Me.dgvList.MenuID = ""
        Me.dgvList.MouseMoving = False
        Me.dgvList.Name = "dgvList"
        Me.dgvList.SetFocusCol = 0
        '
        'JS_ActionBar1
        '
        Me.JS_ActionBar1.AddEnable = True
        Me.JS_ActionBar1.AddImage = CType(resources.GetObject("JS_ActionBar1.AddImage"), System.Drawing.Image)
        Me.JS_ActionBar1.AddText = "Thêm"
        Me.JS_ActionBar1.AddVisible = True
        Me.JS_ActionBar1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_ActionBar1.Appearance.Options.UseFont = True
        Me.JS_ActionBar1.CloseEnable = True
        Me.JS_ActionBar1.CloseImage = CType(resources.GetObject("JS_ActionBar1.CloseImage"), System.Drawing.Image)
        Me.JS_ActionBar1.CloseText = "Đóng"
        Me.JS_ActionBar1.CloseVisible = True
        Me.JS_ActionBar1.DelEnable = True
        Me.JS_ActionBar1.DelImage = CType(resources.GetObject("JS_ActionBar1.DelImage"), System.Drawing.Image)
        Me.JS_ActionBar1.DelText = "Xóa"
        Me.JS_ActionBar1.DelVisible = True
        Me.JS_ActionBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_ActionBar1.EditEnable = True
        Me.JS_ActionBar1.EditImage = CType(resources.GetObject("JS_ActionBar1.EditImage"), System.Drawing.Image)
        Me.JS_ActionBar1.EditText = "Sửa"
        Me.JS_ActionBar1.EditVisible = True
        Me.JS_ActionBar1.IsAllow = False
        Me.JS_ActionBar1.IsLockControl = True
        Me.JS_ActionBar1.IsShowAlert = True
        Me.JS_ActionBar1.Location = New System.Drawing.Point(2, 149)
        Me.JS_ActionBar1.Name = "JS_ActionBar1"
        Me.JS_ActionBar1.NaviEnable = True
        Me.JS_ActionBar1.NaviVisible = True
        Me.JS_ActionBar1.PrintEnable = True
        Me.JS_ActionBar1.PrintImage = CType(resources.GetObject("JS_ActionBar1.PrintImage"), System.Drawing.Image)
        Me.JS_ActionBar1.PrintText = "Xem/In"
        Me.JS_ActionBar1.PrintVisible = True
        Me.JS_ActionBar1.SaveEnable = True
        Me.JS_ActionBar1.SaveImage = CType(resources.GetObject("JS_ActionBar1.SaveImage"), System.Drawing.Image)
        Me.JS_ActionBar1.SaveText = "Lưu"
        Me.JS_ActionBar1.SaveVisible = True
        Me.JS_ActionBar1.Size = New System.Drawing.Size(800, 38)
        Me.JS_ActionBar1.TabIndex = 1
        Me.JS_ActionBar1.UndoEnable = True
        Me.JS_ActionBar1.UndoImage = CType(resources.GetObject("JS_ActionBar1.UndoImage"), System.Drawing.Image)
        Me.JS_ActionBar1.UndoText = "Khôi phục"
        Me.JS_ActionBar1.UndoVisible = True
        '
        'JS_PanelControl1
        '
        Me.JS_PanelControl1.Controls.Add(Me.cmbItemGrpID)
        Me.JS_PanelControl1.Controls.Add(Me.txtItemGrpName)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label6)
        Me.JS_PanelControl1.Controls.Add(Me.nudmWarr)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label3)
        Me.JS_PanelControl1.Controls.Add(Me.cmbKindID)
        Me.JS_PanelControl1.Controls.Add(Me.txtKindName)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label5)
        Me.JS_PanelControl1.Controls.Add(Me.txtUMName)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label4)
        Me.JS_PanelControl1.Controls.Add(Me.btnReID)
        Me.JS_PanelControl1.Controls.Add(Me.chkIsLocked)
        Me.JS_PanelControl1.Controls.Add(Me.chkIsSeri)
        Me.JS_PanelControl1.Controls.Add(Me.txtItemCateName)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label2)
        Me.JS_PanelControl1.Controls.Add(Me.txtItemCateID)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label1)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(2, 30)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(800, 119)
        Me.JS_PanelControl1.TabIndex = 0
        Me.JS_PanelControl1.Value = 0
        '
        'cmbItemGrpID
        '
        Me.cmbItemGrpID.ComboID = ""
        Me.cmbItemGrpID.DataSource = Nothing
        Me.cmbItemGrpID.EditValue = ""
        Me.cmbItemGrpID.EnterMoveNextControl = True
        Me.cmbItemGrpID.IsCanEdit = True
        Me.cmbItemGrpID.IsMenuHide = False
        Me.cmbItemGrpID.Location = New System.Drawing.Point(106, 61)
        Me.cmbItemGrpID.MenuID = ""
        Me.cmbItemGrpID.Name = "cmbItemGrpID"
        Me.cmbItemGrpID.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbItemGrpID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbItemGrpID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbItemGrpID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbItemGrpID.Properties.Appearance.Options.UseFont = True
        Me.cmbItemGrpID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbItemGrpID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbItemGrpID.Properties.DropDownRows = 10
        Me.cmbItemGrpID.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbItemGrpID.Size = New System.Drawing.Size(120, 20)
        Me.cmbItemGrpID.TabIndex = 11
        '
        'txtItemGrpName
        '
        Me.txtItemGrpName.EditValue = ""
        Me.txtItemGrpName.Enabled = False
        Me.txtItemGrpName.EnterMoveNextControl = True
        Me.txtItemGrpName.IsASCII = False
        Me.txtItemGrpName.IsCanEdit = False
        Me.txtItemGrpName.Location = New System.Drawing.Point(232, 61)
        Me.txtItemGrpName.Name = "txtItemGrpName"
        Me.txtItemGrpName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemGrpName.Properties.Appearance.Options.UseFont = True
        Me.txtItemGrpName.Size = New System.Drawing.Size(279, 20)
        Me.txtItemGrpName.TabIndex = 12
        '
        'JS_Label6
        '
        Me.JS_Label6.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label6.Appearance.Options.UseFont = True
        Me.JS_Label6.Location = New System.Drawing.Point(11, 64)
        Me.JS_Label6.Name = "JS_Label6"
        Me.JS_Label6.Size = New System.Drawing.Size(83, 14)
        Me.JS_Label6.TabIndex = 10
        Me.JS_Label6.Text = "Phân loại hàng:"
        '
        'nudmWarr
        '
        Me.nudmWarr.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudmWarr.EnterMoveNextControl = True
        Me.nudmWarr.FormatString = "N0"
        Me.nudmWarr.IsCanEdit = True
        Me.nudmWarr.Location = New System.Drawing.Point(172, 84)
        Me.nudmWarr.MaxValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudmWarr.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudmWarr.Name = "nudmWarr"
        Me.nudmWarr.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.nudmWarr.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudmWarr.Properties.Appearance.Options.UseFont = True
        Me.nudmWarr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.nudmWarr.Properties.DisplayFormat.FormatString = "N0"
        Me.nudmWarr.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudmWarr.Properties.EditFormat.FormatString = "N0"
        Me.nudmWarr.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudmWarr.Properties.ShowCloseButton = True
        Me.nudmWarr.Size = New System.Drawing.Size(61, 20)
        Me.nudmWarr.TabIndex = 14
        '
        'JS_Label3
        '
        Me.JS_Label3.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label3.Appearance.Options.UseFont = True
        Me.JS_Label3.Location = New System.Drawing.Point(11, 87)
        Me.JS_Label3.Name = "JS_Label3"
        Me.JS_Label3.Size = New System.Drawing.Size(155, 14)
        Me.JS_Label3.TabIndex = 13
        Me.JS_Label3.Text = "Thời gian bảo hành (tháng):"
        '
        'cmbKindID
        '
        Me.cmbKindID.ComboID = ""
        Me.cmbKindID.DataSource = Nothing
        Me.cmbKindID.EditValue = ""
        Me.cmbKindID.EnterMoveNextControl = True
        Me.cmbKindID.IsCanEdit = True
        Me.cmbKindID.IsMenuHide = False
        Me.cmbKindID.Location = New System.Drawing.Point(316, 15)
        Me.cmbKindID.MenuID = ""
        Me.cmbKindID.Name = "cmbKindID"
        Me.cmbKindID.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbKindID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbKindID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbKindID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbKindID.Properties.Appearance.Options.UseFont = True
        Me.cmbKindID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbKindID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbKindID.Properties.DropDownRows = 10
        Me.cmbKindID.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbKindID.Size = New System.Drawing.Size(60, 20)
        Me.cmbKindID.TabIndex = 4
        '
        'txtKindName
        '
        Me.txtKindName.EditValue = ""
        Me.txtKindName.Enabled = False
        Me.txtKindName.EnterMoveNextControl = True
        Me.txtKindName.IsASCII = False
        Me.txtKindName.IsCanEdit = False
        Me.txtKindName.Location = New System.Drawing.Point(382, 15)
        Me.txtKindName.Name = "txtKindName"
        Me.txtKindName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKindName.Properties.Appearance.Options.UseFont = True
        Me.txtKindName.Size = New System.Drawing.Size(129, 20)
        Me.txtKindName.TabIndex = 5
        '
        'JS_Label5
        '
        Me.JS_Label5.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label5.Appearance.Options.UseFont = True
        Me.JS_Label5.Location = New System.Drawing.Point(258, 18)
        Me.JS_Label5.Name = "JS_Label5"
        Me.JS_Label5.Size = New System.Drawing.Size(52, 14)
        Me.JS_Label5.TabIndex = 3
        Me.JS_Label5.Text = "Phân loại:"
        '
        'txtUMName
        '
        Me.txtUMName.EditValue = ""
        Me.txtUMName.EnterMoveNextControl = True
        Me.txtUMName.IsASCII = False
        Me.txtUMName.IsCanEdit = True
        Me.txtUMName.Location = New System.Drawing.Point(451, 38)
        Me.txtUMName.Name = "txtUMName"
        Me.txtUMName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUMName.Properties.Appearance.Options.UseFont = True
        Me.txtUMName.Properties.MaxLength = 10
        Me.txtUMName.Size = New System.Drawing.Size(60, 20)
        Me.txtUMName.TabIndex = 9
        '
        'JS_Label4
        '
        Me.JS_Label4.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label4.Appearance.Options.UseFont = True
        Me.JS_Label4.Location = New System.Drawing.Point(382, 41)
        Me.JS_Label4.Name = "JS_Label4"
        Me.JS_Label4.Size = New System.Drawing.Size(63, 14)
        Me.JS_Label4.TabIndex = 8
        Me.JS_Label4.Text = "Đơn vị tính:"
        '
        'btnReID
        '
        Me.btnReID.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReID.Appearance.Options.UseFont = True
        Me.btnReID.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnReID.ImageOptions.Image = My.Resources.Resources.reverssort_16x16
        Me.btnReID.IsCanEdit = False
        Me.btnReID.Location = New System.Drawing.Point(232, 15)
        Me.btnReID.MenuStrip = Nothing
        Me.btnReID.Name = "btnReID"
        Me.btnReID.Size = New System.Drawing.Size(20, 20)
        Me.btnReID.TabIndex = 2
        '
        'chkIsLocked
        '
        Me.chkIsLocked.EnterMoveNextControl = True
        Me.chkIsLocked.IsCanEdit = True
        Me.chkIsLocked.Location = New System.Drawing.Point(462, 84)
        Me.chkIsLocked.Name = "chkIsLocked"
        Me.chkIsLocked.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsLocked.Properties.Appearance.Options.UseFont = True
        Me.chkIsLocked.Properties.AutoHeight = False
        Me.chkIsLocked.Properties.AutoWidth = True
        Me.chkIsLocked.Properties.Caption = "Khóa"
        Me.chkIsLocked.Size = New System.Drawing.Size(49, 20)
        Me.chkIsLocked.TabIndex = 16
        Me.chkIsLocked.Value = 0
        '
        'chkIsSeri
        '
        Me.chkIsSeri.EnterMoveNextControl = True
        Me.chkIsSeri.IsCanEdit = True
        Me.chkIsSeri.Location = New System.Drawing.Point(240, 84)
        Me.chkIsSeri.Name = "chkIsSeri"
        Me.chkIsSeri.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsSeri.Properties.Appearance.Options.UseFont = True
        Me.chkIsSeri.Properties.AutoHeight = False
        Me.chkIsSeri.Properties.AutoWidth = True
        Me.chkIsSeri.Properties.Caption = "Quản lý theo Seri"
        Me.chkIsSeri.Size = New System.Drawing.Size(117, 20)
        Me.chkIsSeri.TabIndex = 15
        Me.chkIsSeri.Value = 0
        '
        'txtItemCateName
        '
        Me.txtItemCateName.EditValue = ""
        Me.txtItemCateName.EnterMoveNextControl = True
        Me.txtItemCateName.IsASCII = False
        Me.txtItemCateName.IsCanEdit = True
        Me.txtItemCateName.Location = New System.Drawing.Point(107, 38)
        Me.txtItemCateName.Name = "txtItemCateName"
        Me.txtItemCateName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemCateName.Properties.Appearance.Options.UseFont = True
        Me.txtItemCateName.Properties.MaxLength = 150
        Me.txtItemCateName.Size = New System.Drawing.Size(269, 20)
        Me.txtItemCateName.TabIndex = 7
        '
        'JS_Label2
        '
        Me.JS_Label2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label2.Appearance.Options.UseFont = True
        Me.JS_Label2.Location = New System.Drawing.Point(11, 41)
        Me.JS_Label2.Name = "JS_Label2"
        Me.JS_Label2.Size = New System.Drawing.Size(92, 14)
        Me.JS_Label2.TabIndex = 6
        Me.JS_Label2.Text = "Tên nhóm hàng:"
        '
        'txtItemCateID
        '
        Me.txtItemCateID.EditValue = ""
        Me.txtItemCateID.EnterMoveNextControl = True
        Me.txtItemCateID.IsASCII = True
        Me.txtItemCateID.IsCanEdit = True
        Me.txtItemCateID.Location = New System.Drawing.Point(107, 15)
        Me.txtItemCateID.Name = "txtItemCateID"
        Me.txtItemCateID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemCateID.Properties.Appearance.Options.UseFont = True
        Me.txtItemCateID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtItemCateID.Properties.MaxLength = 15
        Me.txtItemCateID.Size = New System.Drawing.Size(120, 20)
        Me.txtItemCateID.TabIndex = 1
        '
        'JS_Label1
        '
        Me.JS_Label1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label1.Appearance.Options.UseFont = True
        Me.JS_Label1.Location = New System.Drawing.Point(15, 18)
        Me.JS_Label1.Name = "JS_Label1"
        Me.JS_Label1.Size = New System.Drawing.Size(85, 14)
        Me.JS_Label1.TabIndex = 0
        Me.JS_Label1.Text = "Mã nhóm hàng:"
        '
        'CL_frmItemCate
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1084, 561)
        Me.Controls.Add(Me.grbList)
        Me.Controls.Add(Me.DockPanel1)
        Me.Name = "CL_frmItemCate"
        Me.Padding = New System.Windows.Forms.Padding(0)
        Me.Text = "Danh mục Nhóm hàng"
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockPanel1.ResumeLayout(False)
        Me.DockPanel1_Container.ResumeLayout(False)
        CType(Me.grbList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbList.ResumeLayout(False)
        CType(Me.flpLogs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpLogs.ResumeLayout(False)
        CType(Me.dgcList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl1.ResumeLayout(False)
        Me.JS_PanelControl1.PerformLayout()
        CType(Me.cmbItemGrpID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItemGrpName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudmWarr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbKindID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKindName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUMName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsLocked.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsSeri.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItemCateName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItemCateID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DockManager1 As DevExpress.XtraBars.Docking.DockManager
    Friend WithEvents DockPanel1 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel1_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents grbList As JS_GroupControl
    Friend WithEvents JS_FindBar1 As JS_FindBar
    Friend WithEvents dgcList As JS_GridControl
    Friend WithEvents dgvList As JS_GridView
    Friend WithEvents JS_ActionBar1 As JS_ActionBar
    Friend WithEvents JS_PanelControl1 As JS_PanelControl
    Friend WithEvents chkIsLocked As JS_CheckBox
    Friend WithEvents chkIsSeri As JS_CheckBox
    Friend WithEvents txtItemCateName As JS_TextBox
    Friend WithEvents JS_Label2 As JS_Label
    Friend WithEvents txtItemCateID As JS_TextBox
    Friend WithEvents JS_Label1 As JS_Label
    Friend WithEvents btnReID As JS_Button
    Friend WithEvents txtKindName As JS_TextBox
    Friend WithEvents JS_Label5 As JS_Label
    Friend WithEvents txtUMName As JS_TextBox
    Friend WithEvents JS_Label4 As JS_Label
    Friend WithEvents cmbKindID As JS_Combo
    Friend WithEvents nudmWarr As JS_CalcEdit
    Friend WithEvents JS_Label3 As JS_Label
    Friend WithEvents flpLogs As DevExpress.Utils.FlyoutPanel
    Friend WithEvents JS_EntryLogs1 As JS_EntryLogs
    Friend WithEvents cmbItemGrpID As JS_Combo
    Friend WithEvents txtItemGrpName As JS_TextBox
    Friend WithEvents JS_Label6 As JS_Label
End Class
