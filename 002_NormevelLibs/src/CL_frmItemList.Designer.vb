<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CL_frmItemList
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
        Dim ButtonImageOptions4 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Dim ButtonImageOptions5 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CL_frmItemList))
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
        Me.txtRemark = New Normevel.Libs.JS_MemoText()
        Me.JS_Label8 = New Normevel.Libs.JS_Label()
        Me.txtBarcode = New Normevel.Libs.JS_TextBox()
        Me.JS_Label7 = New Normevel.Libs.JS_Label()
        Me.cmbItemCateID = New Normevel.Libs.JS_Combo()
        Me.txtItemCateName = New Normevel.Libs.JS_TextBox()
        Me.JS_Label5 = New Normevel.Libs.JS_Label()
        Me.txtUMName = New Normevel.Libs.JS_TextBox()
        Me.JS_Label4 = New Normevel.Libs.JS_Label()
        Me.btnReID = New Normevel.Libs.JS_Button()
        Me.chkIsLocked = New Normevel.Libs.JS_CheckBox()
        Me.chkIsSeri = New Normevel.Libs.JS_CheckBox()
        Me.txtItemName = New Normevel.Libs.JS_TextBox()
        Me.JS_Label2 = New Normevel.Libs.JS_Label()
        Me.txtItemID = New Normevel.Libs.JS_TextBox()
        Me.JS_Label1 = New Normevel.Libs.JS_Label()
        Me.txtModel = New Normevel.Libs.JS_TextBox()
        Me.JS_Label3 = New Normevel.Libs.JS_Label()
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
        CType(Me.txtRemark.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBarcode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbItemCateID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItemCateName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUMName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsLocked.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsSeri.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItemName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItemID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtModel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.DockPanel1.SavedSizeFactor = 0R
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
        ButtonImageOptions4.Image = My.Resources.Resources.left_16x16
        ButtonImageOptions5.Image = My.Resources.Resources.up2_16x16
        Me.grbList.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Tình trạng", False, ButtonImageOptions4, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "Tình trạng chứng từ", -1, True, Nothing, True, False, True, "Status", -1), New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Tasks and Logs", False, ButtonImageOptions5, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "Tasks and Logs", -1, True, Nothing, True, False, True, "Task", -1)})
        Me.grbList.CustomHeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.BeforeText
        Me.grbList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbList.IsCanEdit = False
        Me.grbList.Location = New System.Drawing.Point(0, 0)
        Me.grbList.Name = "grbList"
        Me.grbList.Size = New System.Drawing.Size(804, 561)
        Me.grbList.TabIndex = 0
        Me.grbList.Text = "DANH MỤC MẶT HÀNG"
        Me.grbList.Value = 0
        '
        'flpLogs
        '
        Me.flpLogs.Controls.Add(Me.JS_EntryLogs1)
        Me.flpLogs.Location = New System.Drawing.Point(27, 241)
        Me.flpLogs.Name = "flpLogs"
        Me.flpLogs.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.Manual
        Me.flpLogs.Options.AnimationType = DevExpress.Utils.Win.PopupToolWindowAnimation.None
        Me.flpLogs.Options.CloseOnOuterClick = True
        Me.flpLogs.OwnerControl = Me.dgcList
        Me.flpLogs.ParentForm = Me
        Me.flpLogs.Size = New System.Drawing.Size(325, 200)
        Me.flpLogs.TabIndex = 6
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
        Me.dgcList.Location = New System.Drawing.Point(398, 241)
        Me.dgcList.MainView = Me.dgvList
        Me.dgcList.Name = "dgcList"
        Me.dgcList.Size = New System.Drawing.Size(400, 200)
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
        Me.JS_ActionBar1.Location = New System.Drawing.Point(2, 198)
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
        Me.JS_PanelControl1.Controls.Add(Me.txtModel)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label3)
        Me.JS_PanelControl1.Controls.Add(Me.txtRemark)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label8)
        Me.JS_PanelControl1.Controls.Add(Me.txtBarcode)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label7)
        Me.JS_PanelControl1.Controls.Add(Me.cmbItemCateID)
        Me.JS_PanelControl1.Controls.Add(Me.txtItemCateName)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label5)
        Me.JS_PanelControl1.Controls.Add(Me.txtUMName)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label4)
        Me.JS_PanelControl1.Controls.Add(Me.btnReID)
        Me.JS_PanelControl1.Controls.Add(Me.chkIsLocked)
        Me.JS_PanelControl1.Controls.Add(Me.chkIsSeri)
        Me.JS_PanelControl1.Controls.Add(Me.txtItemName)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label2)
        Me.JS_PanelControl1.Controls.Add(Me.txtItemID)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label1)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(2, 30)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(800, 168)
        Me.JS_PanelControl1.TabIndex = 0
        Me.JS_PanelControl1.Value = 0
        '
        'txtRemark
        '
        Me.txtRemark.EditValue = ""
        Me.txtRemark.IsCanEdit = True
        Me.txtRemark.Location = New System.Drawing.Point(107, 107)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark.Properties.Appearance.Options.UseFont = True
        CType(Me.txtRemark.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength = 250
        Me.txtRemark.Size = New System.Drawing.Size(481, 43)
        Me.txtRemark.TabIndex = 17
        '
        'JS_Label8
        '
        Me.JS_Label8.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label8.Appearance.Options.UseFont = True
        Me.JS_Label8.Location = New System.Drawing.Point(15, 121)
        Me.JS_Label8.Name = "JS_Label8"
        Me.JS_Label8.Size = New System.Drawing.Size(82, 14)
        Me.JS_Label8.TabIndex = 16
        Me.JS_Label8.Text = "Ghi chú/mô tả:"
        '
        'txtBarcode
        '
        Me.txtBarcode.EditValue = ""
        Me.txtBarcode.EnterMoveNextControl = True
        Me.txtBarcode.IsASCII = True
        Me.txtBarcode.IsCanEdit = True
        Me.txtBarcode.Location = New System.Drawing.Point(373, 15)
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarcode.Properties.Appearance.Options.UseFont = True
        Me.txtBarcode.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBarcode.Properties.MaxLength = 30
        Me.txtBarcode.Size = New System.Drawing.Size(120, 20)
        Me.txtBarcode.TabIndex = 4
        '
        'JS_Label7
        '
        Me.JS_Label7.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label7.Appearance.Options.UseFont = True
        Me.JS_Label7.Location = New System.Drawing.Point(319, 18)
        Me.JS_Label7.Name = "JS_Label7"
        Me.JS_Label7.Size = New System.Drawing.Size(48, 14)
        Me.JS_Label7.TabIndex = 3
        Me.JS_Label7.Text = "Mã vạch:"
        '
        'cmbItemCateID
        '
        Me.cmbItemCateID.ComboID = ""
        Me.cmbItemCateID.DataSource = Nothing
        Me.cmbItemCateID.EditValue = ""
        Me.cmbItemCateID.EnterMoveNextControl = True
        Me.cmbItemCateID.IsCanEdit = True
        Me.cmbItemCateID.IsMenuHide = False
        Me.cmbItemCateID.Location = New System.Drawing.Point(107, 61)
        Me.cmbItemCateID.MenuID = ""
        Me.cmbItemCateID.Name = "cmbItemCateID"
        Me.cmbItemCateID.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbItemCateID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbItemCateID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbItemCateID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbItemCateID.Properties.Appearance.Options.UseFont = True
        Me.cmbItemCateID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Down)})
        Me.cmbItemCateID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbItemCateID.Properties.DropDownRows = 10
        Me.cmbItemCateID.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbItemCateID.Size = New System.Drawing.Size(100, 20)
        Me.cmbItemCateID.TabIndex = 10
        '
        'txtItemCateName
        '
        Me.txtItemCateName.EditValue = ""
        Me.txtItemCateName.Enabled = False
        Me.txtItemCateName.EnterMoveNextControl = True
        Me.txtItemCateName.IsASCII = False
        Me.txtItemCateName.IsCanEdit = False
        Me.txtItemCateName.Location = New System.Drawing.Point(213, 61)
        Me.txtItemCateName.Name = "txtItemCateName"
        Me.txtItemCateName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemCateName.Properties.Appearance.Options.UseFont = True
        Me.txtItemCateName.Size = New System.Drawing.Size(375, 20)
        Me.txtItemCateName.TabIndex = 11
        '
        'JS_Label5
        '
        Me.JS_Label5.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label5.Appearance.Options.UseFont = True
        Me.JS_Label5.Location = New System.Drawing.Point(15, 64)
        Me.JS_Label5.Name = "JS_Label5"
        Me.JS_Label5.Size = New System.Drawing.Size(67, 14)
        Me.JS_Label5.TabIndex = 9
        Me.JS_Label5.Text = "Nhóm hàng:"
        '
        'txtUMName
        '
        Me.txtUMName.EditValue = ""
        Me.txtUMName.EnterMoveNextControl = True
        Me.txtUMName.IsASCII = False
        Me.txtUMName.IsCanEdit = True
        Me.txtUMName.Location = New System.Drawing.Point(528, 15)
        Me.txtUMName.Name = "txtUMName"
        Me.txtUMName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUMName.Properties.Appearance.Options.UseFont = True
        Me.txtUMName.Properties.MaxLength = 20
        Me.txtUMName.Size = New System.Drawing.Size(60, 20)
        Me.txtUMName.TabIndex = 6
        '
        'JS_Label4
        '
        Me.JS_Label4.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label4.Appearance.Options.UseFont = True
        Me.JS_Label4.Location = New System.Drawing.Point(499, 18)
        Me.JS_Label4.Name = "JS_Label4"
        Me.JS_Label4.Size = New System.Drawing.Size(23, 14)
        Me.JS_Label4.TabIndex = 5
        Me.JS_Label4.Text = "Đvt:"
        '
        'btnReID
        '
        Me.btnReID.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReID.Appearance.Options.UseFont = True
        Me.btnReID.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Hidden
        Me.btnReID.ImageOptions.Image = My.Resources.Resources.reverssort_16x16
        Me.btnReID.IsCanEdit = False
        Me.btnReID.Location = New System.Drawing.Point(293, 15)
        Me.btnReID.MenuStrip = Nothing
        Me.btnReID.Name = "btnReID"
        Me.btnReID.Size = New System.Drawing.Size(20, 20)
        Me.btnReID.TabIndex = 2
        '
        'chkIsLocked
        '
        Me.chkIsLocked.EnterMoveNextControl = True
        Me.chkIsLocked.IsCanEdit = True
        Me.chkIsLocked.Location = New System.Drawing.Point(539, 84)
        Me.chkIsLocked.Name = "chkIsLocked"
        Me.chkIsLocked.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsLocked.Properties.Appearance.Options.UseFont = True
        Me.chkIsLocked.Properties.AutoHeight = False
        Me.chkIsLocked.Properties.AutoWidth = True
        Me.chkIsLocked.Properties.Caption = "Khóa"
        Me.chkIsLocked.Size = New System.Drawing.Size(49, 20)
        Me.chkIsLocked.TabIndex = 15
        Me.chkIsLocked.Value = 0
        '
        'chkIsSeri
        '
        Me.chkIsSeri.EnterMoveNextControl = True
        Me.chkIsSeri.IsCanEdit = True
        Me.chkIsSeri.Location = New System.Drawing.Point(416, 84)
        Me.chkIsSeri.Name = "chkIsSeri"
        Me.chkIsSeri.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsSeri.Properties.Appearance.Options.UseFont = True
        Me.chkIsSeri.Properties.AutoHeight = False
        Me.chkIsSeri.Properties.AutoWidth = True
        Me.chkIsSeri.Properties.Caption = "Quản lý theo Seri"
        Me.chkIsSeri.Size = New System.Drawing.Size(117, 20)
        Me.chkIsSeri.TabIndex = 14
        Me.chkIsSeri.Value = 0
        '
        'txtItemName
        '
        Me.txtItemName.EditValue = ""
        Me.txtItemName.EnterMoveNextControl = True
        Me.txtItemName.IsASCII = False
        Me.txtItemName.IsCanEdit = True
        Me.txtItemName.Location = New System.Drawing.Point(107, 38)
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemName.Properties.Appearance.Options.UseFont = True
        Me.txtItemName.Properties.MaxLength = 250
        Me.txtItemName.Size = New System.Drawing.Size(481, 20)
        Me.txtItemName.TabIndex = 8
        '
        'JS_Label2
        '
        Me.JS_Label2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label2.Appearance.Options.UseFont = True
        Me.JS_Label2.Location = New System.Drawing.Point(15, 41)
        Me.JS_Label2.Name = "JS_Label2"
        Me.JS_Label2.Size = New System.Drawing.Size(82, 14)
        Me.JS_Label2.TabIndex = 7
        Me.JS_Label2.Text = "Tên mặt hàng:"
        '
        'txtItemID
        '
        Me.txtItemID.EditValue = ""
        Me.txtItemID.EnterMoveNextControl = True
        Me.txtItemID.IsASCII = True
        Me.txtItemID.IsCanEdit = True
        Me.txtItemID.Location = New System.Drawing.Point(107, 15)
        Me.txtItemID.Name = "txtItemID"
        Me.txtItemID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemID.Properties.Appearance.Options.UseFont = True
        Me.txtItemID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtItemID.Properties.MaxLength = 25
        Me.txtItemID.Size = New System.Drawing.Size(180, 20)
        Me.txtItemID.TabIndex = 1
        '
        'JS_Label1
        '
        Me.JS_Label1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label1.Appearance.Options.UseFont = True
        Me.JS_Label1.Location = New System.Drawing.Point(15, 18)
        Me.JS_Label1.Name = "JS_Label1"
        Me.JS_Label1.Size = New System.Drawing.Size(75, 14)
        Me.JS_Label1.TabIndex = 0
        Me.JS_Label1.Text = "Mã mặt hàng:"
        '
        'txtModel
        '
        Me.txtModel.EditValue = ""
        Me.txtModel.EnterMoveNextControl = True
        Me.txtModel.IsASCII = False
        Me.txtModel.IsCanEdit = True
        Me.txtModel.Location = New System.Drawing.Point(107, 84)
        Me.txtModel.Name = "txtModel"
        Me.txtModel.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtModel.Properties.Appearance.Options.UseFont = True
        Me.txtModel.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtModel.Properties.MaxLength = 50
        Me.txtModel.Size = New System.Drawing.Size(180, 20)
        Me.txtModel.TabIndex = 13
        '
        'JS_Label3
        '
        Me.JS_Label3.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label3.Appearance.Options.UseFont = True
        Me.JS_Label3.Location = New System.Drawing.Point(15, 87)
        Me.JS_Label3.Name = "JS_Label3"
        Me.JS_Label3.Size = New System.Drawing.Size(36, 14)
        Me.JS_Label3.TabIndex = 12
        Me.JS_Label3.Text = "Model:"
        '
        'CL_frmItemList
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1084, 561)
        Me.Controls.Add(Me.grbList)
        Me.Controls.Add(Me.DockPanel1)
        Me.Name = "CL_frmItemList"
        Me.Padding = New System.Windows.Forms.Padding(0)
        Me.Text = "Danh mục Mặt hàng"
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
        CType(Me.txtRemark.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBarcode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbItemCateID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItemCateName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUMName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsLocked.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsSeri.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItemName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItemID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtModel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DockManager1 As DevExpress.XtraBars.Docking.DockManager
    Friend WithEvents DockPanel1 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel1_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents grbList As Normevel.Libs.JS_GroupControl
    Friend WithEvents JS_FindBar1 As Normevel.Libs.JS_FindBar
    Friend WithEvents dgcList As Normevel.Libs.JS_GridControl
    Friend WithEvents dgvList As Normevel.Libs.JS_GridView
    Friend WithEvents JS_ActionBar1 As Normevel.Libs.JS_ActionBar
    Friend WithEvents JS_PanelControl1 As Normevel.Libs.JS_PanelControl
    Friend WithEvents chkIsLocked As Normevel.Libs.JS_CheckBox
    Friend WithEvents chkIsSeri As Normevel.Libs.JS_CheckBox
    Friend WithEvents txtItemName As Normevel.Libs.JS_TextBox
    Friend WithEvents JS_Label2 As Normevel.Libs.JS_Label
    Friend WithEvents txtItemID As Normevel.Libs.JS_TextBox
    Friend WithEvents JS_Label1 As Normevel.Libs.JS_Label
    Friend WithEvents btnReID As Normevel.Libs.JS_Button
    Friend WithEvents txtItemCateName As Normevel.Libs.JS_TextBox
    Friend WithEvents JS_Label5 As Normevel.Libs.JS_Label
    Friend WithEvents txtUMName As Normevel.Libs.JS_TextBox
    Friend WithEvents JS_Label4 As Normevel.Libs.JS_Label
    Friend WithEvents cmbItemCateID As Normevel.Libs.JS_Combo
    Friend WithEvents txtBarcode As Normevel.Libs.JS_TextBox
    Friend WithEvents JS_Label7 As Normevel.Libs.JS_Label
    Friend WithEvents txtRemark As Normevel.Libs.JS_MemoText
    Friend WithEvents JS_Label8 As Normevel.Libs.JS_Label
    Friend WithEvents flpLogs As DevExpress.Utils.FlyoutPanel
    Friend WithEvents JS_EntryLogs1 As Normevel.Libs.JS_EntryLogs
    Friend WithEvents txtModel As Normevel.Libs.JS_TextBox
    Friend WithEvents JS_Label3 As Normevel.Libs.JS_Label
End Class
