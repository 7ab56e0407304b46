Partial Class WM_frmWork
    Inherits Normevel.Libs.JS_Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ButtonImageOptions1 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Dim EditorButtonImageOptions3 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WM_frmWork))
        Dim EditorButtonImageOptions4 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions5 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions6 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions7 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.DockManager1 = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.DockPanel1 = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel1_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.JS_FindBar1 = New Normevel.Libs.JS_FindBar()
        Me.grbList = New Normevel.Libs.JS_GroupControl()
        Me.tabList = New DevExpress.XtraTab.XtraTabControl()
        Me.pageList = New DevExpress.XtraTab.XtraTabPage()
        Me.dgcList = New Normevel.Libs.JS_GridControl()
        Me.dgvList = New Normevel.Libs.JS_GridView()
        Me.JS_PanelControl1 = New Normevel.Libs.JS_PanelControl()
        Me.txtSeriScan = New Normevel.Libs.JS_TextBox()
        Me.cmbWStoreID = New Normevel.Libs.JS_Combo()
        Me.chkIsStore = New Normevel.Libs.JS_CheckBox()
        Me.flpLogs = New DevExpress.Utils.FlyoutPanel()
        Me.JS_EntryLogs1 = New Normevel.Libs.JS_EntryLogs()
        Me.pageEntry = New DevExpress.XtraTab.XtraTabPage()
        Me.tabItem = New DevExpress.XtraTab.XtraTabControl()
        Me.pageItem = New DevExpress.XtraTab.XtraTabPage()
        Me.flpZalo = New DevExpress.Utils.FlyoutPanel()
        Me.dgcLogs = New Normevel.Libs.JS_GridControl()
        Me.dgvLogs = New Normevel.Libs.JS_GridView()
        Me.dgcItem = New Normevel.Libs.JS_GridControl()
        Me.dgvItem = New Normevel.Libs.JS_GridView()
        Me.tabControl2 = New DevExpress.XtraTab.XtraTabControl()
        Me.pageMaster = New DevExpress.XtraTab.XtraTabPage()
        Me.txtRepairedNote = New Normevel.Libs.JS_MemoText()
        Me.JS_Label9 = New Normevel.Libs.JS_Label()
        Me.txtReasonName = New Normevel.Libs.JS_TextBox()
        Me.cmbReasonID = New Normevel.Libs.JS_Combo()
        Me.JS_Label18 = New Normevel.Libs.JS_Label()
        Me.txtEntryID = New Normevel.Libs.JS_TextBox()
        Me.txtTestName = New Normevel.Libs.JS_TextBox()
        Me.txtRepairName = New Normevel.Libs.JS_TextBox()
        Me.grbLK = New Normevel.Libs.JS_GroupControl()
        Me.cldEntryDate = New Normevel.Libs.JS_DateEdit()
        Me.JS_Label17 = New Normevel.Libs.JS_Label()
        Me.cmbOwnerID = New Normevel.Libs.JS_Combo()
        Me.JS_Label16 = New Normevel.Libs.JS_Label()
        Me.cmbStoreID = New Normevel.Libs.JS_Combo()
        Me.JS_Label15 = New Normevel.Libs.JS_Label()
        Me.txtMRowID = New Normevel.Libs.JS_TextBox()
        Me.txtObjectID = New Normevel.Libs.JS_TextBox()
        Me.txtErrorName = New Normevel.Libs.JS_TextBox()
        Me.cmbTestID = New Normevel.Libs.JS_Combo()
        Me.JS_Label14 = New Normevel.Libs.JS_Label()
        Me.cmbRepairID = New Normevel.Libs.JS_Combo()
        Me.JS_Label13 = New Normevel.Libs.JS_Label()
        Me.cmbErrorID = New Normevel.Libs.JS_Combo()
        Me.JS_Label12 = New Normevel.Libs.JS_Label()
        Me.txtSeriNo = New Normevel.Libs.JS_TextBox()
        Me.JS_Label11 = New Normevel.Libs.JS_Label()
        Me.txtItemID = New Normevel.Libs.JS_TextBox()
        Me.JS_Label10 = New Normevel.Libs.JS_Label()
        Me.cldDueDate = New Normevel.Libs.JS_DateEdit()
        Me.JS_Label3 = New Normevel.Libs.JS_Label()
        Me.txtWRowID = New Normevel.Libs.JS_TextBox()
        Me.cmbKindID = New Normevel.Libs.JS_Combo()
        Me.JS_Label8 = New Normevel.Libs.JS_Label()
        Me.txtMobile = New Normevel.Libs.JS_TextBox()
        Me.JS_Label7 = New Normevel.Libs.JS_Label()
        Me.txtContact = New Normevel.Libs.JS_TextBox()
        Me.JS_Label6 = New Normevel.Libs.JS_Label()
        Me.JS_Label4 = New Normevel.Libs.JS_Label()
        Me.cmbBranchID = New Normevel.Libs.JS_Combo()
        Me.JS_Label5 = New Normevel.Libs.JS_Label()
        Me.cldWRDate = New Normevel.Libs.JS_DateEdit()
        Me.JS_Label2 = New Normevel.Libs.JS_Label()
        Me.txtWRID = New Normevel.Libs.JS_TextBox()
        Me.JS_Label1 = New Normevel.Libs.JS_Label()
        Me.JS_ActionBar1 = New Normevel.Libs.JS_ActionBar()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockPanel1.SuspendLayout()
        Me.DockPanel1_Container.SuspendLayout()
        CType(Me.grbList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbList.SuspendLayout()
        CType(Me.tabList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabList.SuspendLayout()
        Me.pageList.SuspendLayout()
        CType(Me.dgcList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl1.SuspendLayout()
        CType(Me.txtSeriScan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbWStoreID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsStore.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flpLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpLogs.SuspendLayout()
        Me.pageEntry.SuspendLayout()
        CType(Me.tabItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabItem.SuspendLayout()
        Me.pageItem.SuspendLayout()
        CType(Me.flpZalo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpZalo.SuspendLayout()
        CType(Me.dgcLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgcItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabControl2.SuspendLayout()
        Me.pageMaster.SuspendLayout()
        CType(Me.txtRepairedNote.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReasonName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbReasonID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEntryID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTestName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRepairName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grbLK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbLK.SuspendLayout()
        CType(Me.cldEntryDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldEntryDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbOwnerID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbStoreID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMRowID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtObjectID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtErrorName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTestID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbRepairID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbErrorID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSeriNo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItemID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldDueDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldDueDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWRowID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbKindID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMobile.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtContact.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBranchID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldWRDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldWRDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWRID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.DockPanel1.Location = New System.Drawing.Point(1070, 0)
        Me.DockPanel1.Name = "DockPanel1"
        Me.DockPanel1.Options.AllowDockAsTabbedDocument = False
        Me.DockPanel1.Options.AllowDockFill = False
        Me.DockPanel1.Options.FloatOnDblClick = False
        Me.DockPanel1.Options.ShowCloseButton = False
        Me.DockPanel1.Options.ShowMaximizeButton = False
        Me.DockPanel1.OriginalSize = New System.Drawing.Size(280, 200)
        Me.DockPanel1.Size = New System.Drawing.Size(280, 729)
        Me.DockPanel1.Text = "Công cụ Tìm kiếm"
        '
        'DockPanel1_Container
        '
        Me.DockPanel1_Container.AutoScroll = True
        Me.DockPanel1_Container.Controls.Add(Me.JS_FindBar1)
        Me.DockPanel1_Container.Location = New System.Drawing.Point(4, 26)
        Me.DockPanel1_Container.Name = "DockPanel1_Container"
        Me.DockPanel1_Container.Size = New System.Drawing.Size(273, 700)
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
        Me.JS_FindBar1.Size = New System.Drawing.Size(273, 700)
        Me.JS_FindBar1.TabIndex = 0
        Me.JS_FindBar1.UpdateVisible = True
        '
        'grbList
        '
        Me.grbList.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grbList.AppearanceCaption.Options.UseFont = True
        Me.grbList.CaptionImageOptions.Image = My.Resources.Resources.right_16x16
        Me.grbList.Controls.Add(Me.tabList)
        Me.grbList.Controls.Add(Me.JS_ActionBar1)
        ButtonImageOptions1.Image = My.Resources.Resources.up2_16x16
        Me.grbList.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Tasks and Logs", False, ButtonImageOptions1, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "Tasks and Logs", -1, True, Nothing, True, False, True, "Task", -1)})
        Me.grbList.CustomHeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.grbList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbList.IsCanEdit = False
        Me.grbList.Location = New System.Drawing.Point(0, 0)
        Me.grbList.Name = "grbList"
        Me.grbList.Size = New System.Drawing.Size(1070, 729)
        Me.grbList.TabIndex = 0
        Me.grbList.Text = "XỬ LÝ BẢO HÀNH"
        Me.grbList.Value = 0
        '
        'tabList
        '
        EditorButtonImageOptions3.Image = My.Resources.Resources.Zalo
        Me.tabList.CustomHeaderButtons.AddRange(New DevExpress.XtraTab.Buttons.CustomHeaderButton() {New DevExpress.XtraTab.Buttons.CustomHeaderButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, EditorButtonImageOptions3, SerializableAppearanceObject3, "Gửi tin Zalo", "Zalo", Nothing)})
        Me.tabList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabList.Location = New System.Drawing.Point(2, 24)
        Me.tabList.Name = "tabList"
        Me.tabList.SelectedTabPage = Me.pageList
        Me.tabList.Size = New System.Drawing.Size(1066, 665)
        Me.tabList.TabIndex = 0
        Me.tabList.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.pageList, Me.pageEntry})
        '
        'pageList
        '
        Me.pageList.Controls.Add(Me.dgcList)
        Me.pageList.Controls.Add(Me.JS_PanelControl1)
        Me.pageList.Controls.Add(Me.flpLogs)
        Me.pageList.Name = "pageList"
        Me.pageList.Size = New System.Drawing.Size(1064, 639)
        Me.pageList.Text = "Danh sách"
        '
        'dgcList
        '
        Me.dgcList.Location = New System.Drawing.Point(54, 54)
        Me.dgcList.MainView = Me.dgvList
        Me.dgcList.Name = "dgcList"
        Me.dgcList.Size = New System.Drawing.Size(400, 200)
        Me.dgcList.TabIndex = 1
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
        'JS_PanelControl1
        '
        Me.JS_PanelControl1.Controls.Add(Me.txtSeriScan)
        Me.JS_PanelControl1.Controls.Add(Me.cmbWStoreID)
        Me.JS_PanelControl1.Controls.Add(Me.chkIsStore)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(1064, 50)
        Me.JS_PanelControl1.TabIndex = 0
        Me.JS_PanelControl1.Value = 0
        '
        'txtSeriScan
        '
        Me.txtSeriScan.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSeriScan.EditValue = ""
        Me.txtSeriScan.EnterMoveNextControl = True
        Me.txtSeriScan.IsASCII = False
        Me.txtSeriScan.IsCanEdit = False
        Me.txtSeriScan.Location = New System.Drawing.Point(845, 10)
        Me.txtSeriScan.Name = "txtSeriScan"
        Me.txtSeriScan.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSeriScan.Properties.Appearance.Options.UseFont = True
        Me.txtSeriScan.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSeriScan.Properties.MaxLength = 30
        Me.txtSeriScan.Size = New System.Drawing.Size(200, 30)
        Me.txtSeriScan.TabIndex = 2
        Me.txtSeriScan.ToolTip = "Nhấn F7 để con trỏ chuột nhảy vào ô này."
        '
        'cmbWStoreID
        '
        Me.cmbWStoreID.ComboID = ""
        Me.cmbWStoreID.DataSource = Nothing
        Me.cmbWStoreID.EditValue = ""
        Me.cmbWStoreID.EnterMoveNextControl = True
        Me.cmbWStoreID.IsCanEdit = False
        Me.cmbWStoreID.IsMenuHide = False
        Me.cmbWStoreID.Location = New System.Drawing.Point(251, 15)
        Me.cmbWStoreID.MenuID = ""
        Me.cmbWStoreID.Name = "cmbWStoreID"
        Me.cmbWStoreID.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbWStoreID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbWStoreID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbWStoreID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbWStoreID.Properties.Appearance.Options.UseFont = True
        Me.cmbWStoreID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbWStoreID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbWStoreID.Properties.DropDownRows = 10
        Me.cmbWStoreID.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbWStoreID.Size = New System.Drawing.Size(100, 20)
        Me.cmbWStoreID.TabIndex = 1
        '
        'chkIsStore
        '
        Me.chkIsStore.EnterMoveNextControl = True
        Me.chkIsStore.IsCanEdit = False
        Me.chkIsStore.Location = New System.Drawing.Point(20, 15)
        Me.chkIsStore.Name = "chkIsStore"
        Me.chkIsStore.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsStore.Properties.Appearance.Options.UseFont = True
        Me.chkIsStore.Properties.AutoHeight = False
        Me.chkIsStore.Properties.AutoWidth = True
        Me.chkIsStore.Properties.Caption = "Chỉ hiện danh sách hàng đang ở kho:"
        Me.chkIsStore.Size = New System.Drawing.Size(226, 20)
        Me.chkIsStore.TabIndex = 0
        Me.chkIsStore.Value = 0
        '
        'flpLogs
        '
        Me.flpLogs.Controls.Add(Me.JS_EntryLogs1)
        Me.flpLogs.Location = New System.Drawing.Point(98, 282)
        Me.flpLogs.Name = "flpLogs"
        Me.flpLogs.Options.AnchorType = CType(3, DevExpress.Utils.Win.PopupToolWindowAnchor)
        Me.flpLogs.Options.AnimationType = CType(0, DevExpress.Utils.Win.PopupToolWindowAnimation)
        Me.flpLogs.Options.CloseOnOuterClick = True
        Me.flpLogs.OwnerControl = Me.tabList
        Me.flpLogs.ParentForm = Me
        Me.flpLogs.Size = New System.Drawing.Size(671, 250)
        Me.flpLogs.TabIndex = 5
        '
        'JS_EntryLogs1
        '
        Me.JS_EntryLogs1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JS_EntryLogs1.IsInherit = True
        Me.JS_EntryLogs1.IsLogs = True
        Me.JS_EntryLogs1.IsTabInherit = True
        Me.JS_EntryLogs1.IsTabLogs = True
        Me.JS_EntryLogs1.Location = New System.Drawing.Point(0, 0)
        Me.JS_EntryLogs1.MenuID = Nothing
        Me.JS_EntryLogs1.MRowID = Nothing
        Me.JS_EntryLogs1.Name = "JS_EntryLogs1"
        Me.JS_EntryLogs1.Size = New System.Drawing.Size(671, 250)
        Me.JS_EntryLogs1.TabIndex = 0
        '
        'pageEntry
        '
        Me.pageEntry.Controls.Add(Me.tabItem)
        Me.pageEntry.Controls.Add(Me.tabControl2)
        Me.pageEntry.Name = "pageEntry"
        Me.pageEntry.Size = New System.Drawing.Size(1064, 639)
        Me.pageEntry.Text = "Mặt hàng"
        '
        'tabItem
        '
        EditorButtonImageOptions1.Image = My.Resources.Resources.Zalo
        Me.tabItem.CustomHeaderButtons.AddRange(New DevExpress.XtraTab.Buttons.CustomHeaderButton() {New DevExpress.XtraTab.Buttons.CustomHeaderButton(CType(9, DevExpress.XtraEditors.Controls.ButtonPredefines), "", -1, True, True, EditorButtonImageOptions4, SerializableAppearanceObject4, "Chọn LK đang tồn", "LK", Nothing), New DevExpress.XtraTab.Buttons.CustomHeaderButton(CType(2, DevExpress.XtraEditors.Controls.ButtonPredefines), "", -1, True, True, EditorButtonImageOptions2, SerializableAppearanceObject2, "Xóa dòng LK đang đứng (chỉ Admin mới có quyền)", "Del", Nothing), New DevExpress.XtraTab.Buttons.CustomHeaderButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, EditorButtonImageOptions1, SerializableAppearanceObject1, "Gửi tin Zalo", "Zalo", Nothing), New DevExpress.XtraTab.Buttons.CustomHeaderButton(CType(-8, DevExpress.XtraEditors.Controls.ButtonPredefines), "", -1, True, True, EditorButtonImageOptions5, SerializableAppearanceObject5, "Lịch sử nhắn tin Zalo", "Logs", Nothing)})
        Me.tabItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabItem.Location = New System.Drawing.Point(0, 190)
        Me.tabItem.Name = "tabItem"
        Me.tabItem.SelectedTabPage = Me.pageItem
        Me.tabItem.Size = New System.Drawing.Size(1064, 449)
        Me.tabItem.TabIndex = 1
        Me.tabItem.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.pageItem})
        '
        'pageItem
        '
        Me.pageItem.Controls.Add(Me.flpZalo)
        Me.pageItem.Controls.Add(Me.dgcItem)
        Me.pageItem.Name = "pageItem"
        Me.pageItem.Size = New System.Drawing.Size(1062, 423)
        Me.pageItem.Text = "Linh kiện sử dụng"
        '
        'flpZalo
        '
        Me.flpZalo.Controls.Add(Me.dgcLogs)
        Me.flpZalo.Location = New System.Drawing.Point(650, 31)
        Me.flpZalo.Name = "flpZalo"
        Me.flpZalo.Options.AnchorType = CType(5, DevExpress.Utils.Win.PopupToolWindowAnchor)
        Me.flpZalo.OwnerControl = Me.pageItem
        Me.flpZalo.ParentForm = Me
        Me.flpZalo.Size = New System.Drawing.Size(359, 204)
        Me.flpZalo.TabIndex = 1
        '
        'dgcLogs
        '
        Me.dgcLogs.Location = New System.Drawing.Point(-21, 2)
        Me.dgcLogs.MainView = Me.dgvLogs
        Me.dgcLogs.Name = "dgcLogs"
        Me.dgcLogs.Size = New System.Drawing.Size(400, 200)
        Me.dgcLogs.TabIndex = 1
        Me.dgcLogs.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvLogs})
        '
        'dgvLogs
        '
        Me.dgvLogs.CheckSelection = Nothing
        Me.dgvLogs.ColumnCheck = CType(resources.GetObject("dgvLogs.ColumnCheck"), System.Collections.ObjectModel.Collection(Of String))
        Me.dgvLogs.GridControl = Me.dgcLogs
        Me.dgvLogs.GridID = ""
        Me.dgvLogs.IsCopyRight = False
        Me.dgvLogs.IsCustomSelection = False
        Me.dgvLogs.IsEnterFocus = False
        Me.dgvLogs.IsRowHeader = True
        Me.dgvLogs.MenuID = ""
        Me.dgvLogs.MouseMoving = False
        Me.dgvLogs.Name = "dgvLogs"
        Me.dgvLogs.SetFocusCol = 0
        '
        'dgcItem
        '
        Me.dgcItem.Location = New System.Drawing.Point(16, 31)
        Me.dgcItem.MainView = Me.dgvItem
        Me.dgcItem.Name = "dgcItem"
        Me.dgcItem.Size = New System.Drawing.Size(400, 200)
        Me.dgcItem.TabIndex = 0
        Me.dgcItem.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvItem})
        '
        'dgvItem
        '
        Me.dgvItem.CheckSelection = Nothing
        Me.dgvItem.ColumnCheck = CType(resources.GetObject("dgvItem.ColumnCheck"), System.Collections.ObjectModel.Collection(Of String))
        Me.dgvItem.GridControl = Me.dgcItem
        Me.dgvItem.GridID = ""
        Me.dgvItem.IsCopyRight = False
        Me.dgvItem.IsCustomSelection = False
        Me.dgvItem.IsEnterFocus = False
        Me.dgvItem.IsRowHeader = True
        Me.dgvItem.MenuID = ""
        Me.dgvItem.MouseMoving = False
        Me.dgvItem.Name = "dgvItem"
        Me.dgvItem.SetFocusCol = 0
        '
        'tabControl2
        '
        EditorButtonImageOptions6.Image = My.Resources.Resources.show_16x16
        EditorButtonImageOptions7.Image = My.Resources.Resources.properties_16x16
        Me.tabControl2.CustomHeaderButtons.AddRange(New DevExpress.XtraTab.Buttons.CustomHeaderButton() {New DevExpress.XtraTab.Buttons.CustomHeaderButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, EditorButtonImageOptions6, SerializableAppearanceObject6, "Hình ảnh", "Img", Nothing), New DevExpress.XtraTab.Buttons.CustomHeaderButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, EditorButtonImageOptions7, SerializableAppearanceObject7, "Khai báo dữ liệu mặc định", "ADV", Nothing)})
        Me.tabControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabControl2.Location = New System.Drawing.Point(0, 0)
        Me.tabControl2.Name = "tabControl2"
        Me.tabControl2.SelectedTabPage = Me.pageMaster
        Me.tabControl2.Size = New System.Drawing.Size(1064, 190)
        Me.tabControl2.TabIndex = 0
        Me.tabControl2.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.pageMaster})
        '
        'pageMaster
        '
        Me.pageMaster.AutoScroll = True
        Me.pageMaster.Controls.Add(Me.txtRepairedNote)
        Me.pageMaster.Controls.Add(Me.JS_Label9)
        Me.pageMaster.Controls.Add(Me.txtReasonName)
        Me.pageMaster.Controls.Add(Me.cmbReasonID)
        Me.pageMaster.Controls.Add(Me.JS_Label18)
        Me.pageMaster.Controls.Add(Me.txtEntryID)
        Me.pageMaster.Controls.Add(Me.txtTestName)
        Me.pageMaster.Controls.Add(Me.txtRepairName)
        Me.pageMaster.Controls.Add(Me.grbLK)
        Me.pageMaster.Controls.Add(Me.txtMRowID)
        Me.pageMaster.Controls.Add(Me.txtObjectID)
        Me.pageMaster.Controls.Add(Me.txtErrorName)
        Me.pageMaster.Controls.Add(Me.cmbTestID)
        Me.pageMaster.Controls.Add(Me.JS_Label14)
        Me.pageMaster.Controls.Add(Me.cmbRepairID)
        Me.pageMaster.Controls.Add(Me.JS_Label13)
        Me.pageMaster.Controls.Add(Me.cmbErrorID)
        Me.pageMaster.Controls.Add(Me.JS_Label12)
        Me.pageMaster.Controls.Add(Me.txtSeriNo)
        Me.pageMaster.Controls.Add(Me.JS_Label11)
        Me.pageMaster.Controls.Add(Me.txtItemID)
        Me.pageMaster.Controls.Add(Me.JS_Label10)
        Me.pageMaster.Controls.Add(Me.cldDueDate)
        Me.pageMaster.Controls.Add(Me.JS_Label3)
        Me.pageMaster.Controls.Add(Me.txtWRowID)
        Me.pageMaster.Controls.Add(Me.cmbKindID)
        Me.pageMaster.Controls.Add(Me.JS_Label8)
        Me.pageMaster.Controls.Add(Me.txtMobile)
        Me.pageMaster.Controls.Add(Me.JS_Label7)
        Me.pageMaster.Controls.Add(Me.txtContact)
        Me.pageMaster.Controls.Add(Me.JS_Label6)
        Me.pageMaster.Controls.Add(Me.JS_Label4)
        Me.pageMaster.Controls.Add(Me.cmbBranchID)
        Me.pageMaster.Controls.Add(Me.JS_Label5)
        Me.pageMaster.Controls.Add(Me.cldWRDate)
        Me.pageMaster.Controls.Add(Me.JS_Label2)
        Me.pageMaster.Controls.Add(Me.txtWRID)
        Me.pageMaster.Controls.Add(Me.JS_Label1)
        Me.pageMaster.Name = "pageMaster"
        Me.pageMaster.Size = New System.Drawing.Size(1062, 164)
        Me.pageMaster.Text = "Thông tin chung"
        '
        'txtRepairedNote
        '
        Me.txtRepairedNote.EditValue = ""
        Me.txtRepairedNote.IsCanEdit = True
        Me.txtRepairedNote.Location = New System.Drawing.Point(96, 107)
        Me.txtRepairedNote.Name = "txtRepairedNote"
        Me.txtRepairedNote.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRepairedNote.Properties.Appearance.Options.UseFont = True
        Me.txtRepairedNote.Properties.MaxLength = 500
        Me.txtRepairedNote.Size = New System.Drawing.Size(732, 42)
        Me.txtRepairedNote.TabIndex = 21
        '
        'JS_Label9
        '
        Me.JS_Label9.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label9.Appearance.Options.UseFont = True
        Me.JS_Label9.Location = New System.Drawing.Point(15, 107)
        Me.JS_Label9.Name = "JS_Label9"
        Me.JS_Label9.Size = New System.Drawing.Size(63, 14)
        Me.JS_Label9.TabIndex = 20
        Me.JS_Label9.Text = "Ghi chú SC:"
        '
        'txtReasonName
        '
        Me.txtReasonName.EditValue = ""
        Me.txtReasonName.Enabled = False
        Me.txtReasonName.EnterMoveNextControl = True
        Me.txtReasonName.IsASCII = False
        Me.txtReasonName.IsCanEdit = False
        Me.txtReasonName.Location = New System.Drawing.Point(669, 58)
        Me.txtReasonName.Name = "txtReasonName"
        Me.txtReasonName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReasonName.Properties.Appearance.Options.UseFont = True
        Me.txtReasonName.Size = New System.Drawing.Size(159, 20)
        Me.txtReasonName.TabIndex = 30
        '
        'cmbReasonID
        '
        Me.cmbReasonID.ComboID = ""
        Me.cmbReasonID.DataSource = Nothing
        Me.cmbReasonID.EditValue = ""
        Me.cmbReasonID.EnterMoveNextControl = True
        Me.cmbReasonID.IsCanEdit = True
        Me.cmbReasonID.IsMenuHide = True
        Me.cmbReasonID.Location = New System.Drawing.Point(587, 58)
        Me.cmbReasonID.MenuID = ""
        Me.cmbReasonID.Name = "cmbReasonID"
        Me.cmbReasonID.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbReasonID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbReasonID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbReasonID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbReasonID.Properties.Appearance.Options.UseFont = True
        Me.cmbReasonID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbReasonID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbReasonID.Properties.DropDownRows = 10
        Me.cmbReasonID.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbReasonID.Size = New System.Drawing.Size(76, 20)
        Me.cmbReasonID.TabIndex = 29
        '
        'JS_Label18
        '
        Me.JS_Label18.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label18.Appearance.Options.UseFont = True
        Me.JS_Label18.Location = New System.Drawing.Point(532, 61)
        Me.JS_Label18.Name = "JS_Label18"
        Me.JS_Label18.Size = New System.Drawing.Size(49, 14)
        Me.JS_Label18.TabIndex = 28
        Me.JS_Label18.Text = "Mã lý do:"
        '
        'txtEntryID
        '
        Me.txtEntryID.EditValue = ""
        Me.txtEntryID.Enabled = False
        Me.txtEntryID.EnterMoveNextControl = True
        Me.txtEntryID.IsASCII = False
        Me.txtEntryID.IsCanEdit = False
        Me.txtEntryID.Location = New System.Drawing.Point(1015, 12)
        Me.txtEntryID.Name = "txtEntryID"
        Me.txtEntryID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryID.Properties.Appearance.Options.UseFont = True
        Me.txtEntryID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEntryID.Properties.MaxLength = 15
        Me.txtEntryID.Size = New System.Drawing.Size(36, 20)
        Me.txtEntryID.TabIndex = 35
        '
        'txtTestName
        '
        Me.txtTestName.EditValue = ""
        Me.txtTestName.Enabled = False
        Me.txtTestName.EnterMoveNextControl = True
        Me.txtTestName.IsASCII = False
        Me.txtTestName.IsCanEdit = False
        Me.txtTestName.Location = New System.Drawing.Point(669, 81)
        Me.txtTestName.Name = "txtTestName"
        Me.txtTestName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTestName.Properties.Appearance.Options.UseFont = True
        Me.txtTestName.Size = New System.Drawing.Size(159, 20)
        Me.txtTestName.TabIndex = 33
        '
        'txtRepairName
        '
        Me.txtRepairName.EditValue = ""
        Me.txtRepairName.Enabled = False
        Me.txtRepairName.EnterMoveNextControl = True
        Me.txtRepairName.IsASCII = False
        Me.txtRepairName.IsCanEdit = False
        Me.txtRepairName.Location = New System.Drawing.Point(669, 35)
        Me.txtRepairName.Name = "txtRepairName"
        Me.txtRepairName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRepairName.Properties.Appearance.Options.UseFont = True
        Me.txtRepairName.Size = New System.Drawing.Size(159, 20)
        Me.txtRepairName.TabIndex = 27
        '
        'grbLK
        '
        Me.grbLK.Controls.Add(Me.cldEntryDate)
        Me.grbLK.Controls.Add(Me.JS_Label17)
        Me.grbLK.Controls.Add(Me.cmbOwnerID)
        Me.grbLK.Controls.Add(Me.JS_Label16)
        Me.grbLK.Controls.Add(Me.cmbStoreID)
        Me.grbLK.Controls.Add(Me.JS_Label15)
        Me.grbLK.IsCanEdit = False
        Me.grbLK.Location = New System.Drawing.Point(834, 12)
        Me.grbLK.Name = "grbLK"
        Me.grbLK.Size = New System.Drawing.Size(175, 137)
        Me.grbLK.TabIndex = 34
        Me.grbLK.Text = "Linh kiện"
        Me.grbLK.Value = 0
        '
        'cldEntryDate
        '
        Me.cldEntryDate.EditValue = Nothing
        Me.cldEntryDate.Enabled = False
        Me.cldEntryDate.EnterMoveNextControl = True
        Me.cldEntryDate.IsCanEdit = False
        Me.cldEntryDate.Location = New System.Drawing.Point(73, 69)
        Me.cldEntryDate.Name = "cldEntryDate"
        Me.cldEntryDate.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cldEntryDate.Properties.Appearance.Options.UseFont = True
        Me.cldEntryDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldEntryDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldEntryDate.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTimeAdvancingCaret
        Me.cldEntryDate.Properties.ShowOk = DevExpress.Utils.DefaultBoolean.[True]
        Me.cldEntryDate.Size = New System.Drawing.Size(90, 20)
        Me.cldEntryDate.TabIndex = 5
        Me.cldEntryDate.TabStop = False
        '
        'JS_Label17
        '
        Me.JS_Label17.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label17.Appearance.Options.UseFont = True
        Me.JS_Label17.Location = New System.Drawing.Point(12, 72)
        Me.JS_Label17.Name = "JS_Label17"
        Me.JS_Label17.Size = New System.Drawing.Size(54, 14)
        Me.JS_Label17.TabIndex = 4
        Me.JS_Label17.Text = "Ngày sửa:"
        '
        'cmbOwnerID
        '
        Me.cmbOwnerID.ComboID = ""
        Me.cmbOwnerID.DataSource = Nothing
        Me.cmbOwnerID.EditValue = ""
        Me.cmbOwnerID.EnterMoveNextControl = True
        Me.cmbOwnerID.IsCanEdit = True
        Me.cmbOwnerID.IsMenuHide = True
        Me.cmbOwnerID.Location = New System.Drawing.Point(73, 46)
        Me.cmbOwnerID.MenuID = ""
        Me.cmbOwnerID.Name = "cmbOwnerID"
        Me.cmbOwnerID.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbOwnerID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbOwnerID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbOwnerID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbOwnerID.Properties.Appearance.Options.UseFont = True
        Me.cmbOwnerID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbOwnerID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbOwnerID.Properties.DropDownRows = 10
        Me.cmbOwnerID.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbOwnerID.Size = New System.Drawing.Size(90, 20)
        Me.cmbOwnerID.TabIndex = 3
        '
        'JS_Label16
        '
        Me.JS_Label16.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label16.Appearance.Options.UseFont = True
        Me.JS_Label16.Location = New System.Drawing.Point(12, 49)
        Me.JS_Label16.Name = "JS_Label16"
        Me.JS_Label16.Size = New System.Drawing.Size(55, 14)
        Me.JS_Label16.TabIndex = 2
        Me.JS_Label16.Text = "Người QL:"
        '
        'cmbStoreID
        '
        Me.cmbStoreID.ComboID = ""
        Me.cmbStoreID.DataSource = Nothing
        Me.cmbStoreID.EditValue = ""
        Me.cmbStoreID.EnterMoveNextControl = True
        Me.cmbStoreID.IsCanEdit = True
        Me.cmbStoreID.IsMenuHide = True
        Me.cmbStoreID.Location = New System.Drawing.Point(73, 23)
        Me.cmbStoreID.MenuID = ""
        Me.cmbStoreID.Name = "cmbStoreID"
        Me.cmbStoreID.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbStoreID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbStoreID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbStoreID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStoreID.Properties.Appearance.Options.UseFont = True
        Me.cmbStoreID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbStoreID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbStoreID.Properties.DropDownRows = 10
        Me.cmbStoreID.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbStoreID.Size = New System.Drawing.Size(90, 20)
        Me.cmbStoreID.TabIndex = 1
        '
        'JS_Label15
        '
        Me.JS_Label15.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label15.Appearance.Options.UseFont = True
        Me.JS_Label15.Location = New System.Drawing.Point(12, 26)
        Me.JS_Label15.Name = "JS_Label15"
        Me.JS_Label15.Size = New System.Drawing.Size(42, 14)
        Me.JS_Label15.TabIndex = 0
        Me.JS_Label15.Text = "Kho LK:"
        '
        'txtMRowID
        '
        Me.txtMRowID.EditValue = ""
        Me.txtMRowID.Enabled = False
        Me.txtMRowID.EnterMoveNextControl = True
        Me.txtMRowID.IsASCII = False
        Me.txtMRowID.IsCanEdit = False
        Me.txtMRowID.Location = New System.Drawing.Point(1015, 38)
        Me.txtMRowID.Name = "txtMRowID"
        Me.txtMRowID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMRowID.Properties.Appearance.Options.UseFont = True
        Me.txtMRowID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMRowID.Properties.MaxLength = 15
        Me.txtMRowID.Size = New System.Drawing.Size(36, 20)
        Me.txtMRowID.TabIndex = 36
        '
        'txtObjectID
        '
        Me.txtObjectID.EditValue = ""
        Me.txtObjectID.Enabled = False
        Me.txtObjectID.EnterMoveNextControl = True
        Me.txtObjectID.IsASCII = True
        Me.txtObjectID.IsCanEdit = False
        Me.txtObjectID.Location = New System.Drawing.Point(96, 35)
        Me.txtObjectID.Name = "txtObjectID"
        Me.txtObjectID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObjectID.Properties.Appearance.Options.UseFont = True
        Me.txtObjectID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtObjectID.Properties.MaxLength = 15
        Me.txtObjectID.Size = New System.Drawing.Size(120, 20)
        Me.txtObjectID.TabIndex = 7
        '
        'txtErrorName
        '
        Me.txtErrorName.EditValue = ""
        Me.txtErrorName.Enabled = False
        Me.txtErrorName.EnterMoveNextControl = True
        Me.txtErrorName.IsASCII = False
        Me.txtErrorName.IsCanEdit = False
        Me.txtErrorName.Location = New System.Drawing.Point(669, 12)
        Me.txtErrorName.Name = "txtErrorName"
        Me.txtErrorName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtErrorName.Properties.Appearance.Options.UseFont = True
        Me.txtErrorName.Size = New System.Drawing.Size(159, 20)
        Me.txtErrorName.TabIndex = 24
        '
        'cmbTestID
        '
        Me.cmbTestID.ComboID = ""
        Me.cmbTestID.DataSource = Nothing
        Me.cmbTestID.EditValue = ""
        Me.cmbTestID.Enabled = False
        Me.cmbTestID.EnterMoveNextControl = True
        Me.cmbTestID.IsCanEdit = False
        Me.cmbTestID.IsMenuHide = True
        Me.cmbTestID.Location = New System.Drawing.Point(587, 81)
        Me.cmbTestID.MenuID = ""
        Me.cmbTestID.Name = "cmbTestID"
        Me.cmbTestID.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbTestID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbTestID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbTestID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTestID.Properties.Appearance.Options.UseFont = True
        Me.cmbTestID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbTestID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbTestID.Properties.DropDownRows = 10
        Me.cmbTestID.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbTestID.Size = New System.Drawing.Size(76, 20)
        Me.cmbTestID.TabIndex = 32
        '
        'JS_Label14
        '
        Me.JS_Label14.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label14.Appearance.Options.UseFont = True
        Me.JS_Label14.Location = New System.Drawing.Point(532, 84)
        Me.JS_Label14.Name = "JS_Label14"
        Me.JS_Label14.Size = New System.Drawing.Size(45, 14)
        Me.JS_Label14.TabIndex = 31
        Me.JS_Label14.Text = "Mã test:"
        '
        'cmbRepairID
        '
        Me.cmbRepairID.ComboID = ""
        Me.cmbRepairID.DataSource = Nothing
        Me.cmbRepairID.EditValue = ""
        Me.cmbRepairID.EnterMoveNextControl = True
        Me.cmbRepairID.IsCanEdit = True
        Me.cmbRepairID.IsMenuHide = True
        Me.cmbRepairID.Location = New System.Drawing.Point(587, 35)
        Me.cmbRepairID.MenuID = ""
        Me.cmbRepairID.Name = "cmbRepairID"
        Me.cmbRepairID.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbRepairID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbRepairID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbRepairID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRepairID.Properties.Appearance.Options.UseFont = True
        Me.cmbRepairID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbRepairID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbRepairID.Properties.DropDownRows = 10
        Me.cmbRepairID.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbRepairID.Size = New System.Drawing.Size(76, 20)
        Me.cmbRepairID.TabIndex = 26
        '
        'JS_Label13
        '
        Me.JS_Label13.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label13.Appearance.Options.UseFont = True
        Me.JS_Label13.Location = New System.Drawing.Point(532, 38)
        Me.JS_Label13.Name = "JS_Label13"
        Me.JS_Label13.Size = New System.Drawing.Size(42, 14)
        Me.JS_Label13.TabIndex = 25
        Me.JS_Label13.Text = "Mã sửa:"
        '
        'cmbErrorID
        '
        Me.cmbErrorID.ComboID = ""
        Me.cmbErrorID.DataSource = Nothing
        Me.cmbErrorID.EditValue = ""
        Me.cmbErrorID.EnterMoveNextControl = True
        Me.cmbErrorID.IsCanEdit = True
        Me.cmbErrorID.IsMenuHide = True
        Me.cmbErrorID.Location = New System.Drawing.Point(587, 12)
        Me.cmbErrorID.MenuID = ""
        Me.cmbErrorID.Name = "cmbErrorID"
        Me.cmbErrorID.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbErrorID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbErrorID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbErrorID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbErrorID.Properties.Appearance.Options.UseFont = True
        Me.cmbErrorID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbErrorID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbErrorID.Properties.DropDownRows = 10
        Me.cmbErrorID.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbErrorID.Size = New System.Drawing.Size(76, 20)
        Me.cmbErrorID.TabIndex = 23
        '
        'JS_Label12
        '
        Me.JS_Label12.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label12.Appearance.Options.UseFont = True
        Me.JS_Label12.Location = New System.Drawing.Point(532, 15)
        Me.JS_Label12.Name = "JS_Label12"
        Me.JS_Label12.Size = New System.Drawing.Size(34, 14)
        Me.JS_Label12.TabIndex = 22
        Me.JS_Label12.Text = "Mã lỗi:"
        '
        'txtSeriNo
        '
        Me.txtSeriNo.EditValue = ""
        Me.txtSeriNo.EnterMoveNextControl = True
        Me.txtSeriNo.IsASCII = False
        Me.txtSeriNo.IsCanEdit = False
        Me.txtSeriNo.Location = New System.Drawing.Point(316, 81)
        Me.txtSeriNo.Name = "txtSeriNo"
        Me.txtSeriNo.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSeriNo.Properties.Appearance.Options.UseFont = True
        Me.txtSeriNo.Properties.MaxLength = 50
        Me.txtSeriNo.Properties.ReadOnly = True
        Me.txtSeriNo.Size = New System.Drawing.Size(205, 20)
        Me.txtSeriNo.TabIndex = 19
        '
        'JS_Label11
        '
        Me.JS_Label11.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label11.Appearance.Options.UseFont = True
        Me.JS_Label11.Location = New System.Drawing.Point(260, 84)
        Me.JS_Label11.Name = "JS_Label11"
        Me.JS_Label11.Size = New System.Drawing.Size(50, 14)
        Me.JS_Label11.TabIndex = 18
        Me.JS_Label11.Text = "Số Serial:"
        '
        'txtItemID
        '
        Me.txtItemID.EditValue = ""
        Me.txtItemID.Enabled = False
        Me.txtItemID.EnterMoveNextControl = True
        Me.txtItemID.IsASCII = False
        Me.txtItemID.IsCanEdit = False
        Me.txtItemID.Location = New System.Drawing.Point(96, 81)
        Me.txtItemID.Name = "txtItemID"
        Me.txtItemID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemID.Properties.Appearance.Options.UseFont = True
        Me.txtItemID.Properties.MaxLength = 50
        Me.txtItemID.Size = New System.Drawing.Size(158, 20)
        Me.txtItemID.TabIndex = 17
        '
        'JS_Label10
        '
        Me.JS_Label10.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label10.Appearance.Options.UseFont = True
        Me.JS_Label10.Location = New System.Drawing.Point(15, 84)
        Me.JS_Label10.Name = "JS_Label10"
        Me.JS_Label10.Size = New System.Drawing.Size(55, 14)
        Me.JS_Label10.TabIndex = 16
        Me.JS_Label10.Text = "Mặt hàng:"
        '
        'cldDueDate
        '
        Me.cldDueDate.EditValue = Nothing
        Me.cldDueDate.Enabled = False
        Me.cldDueDate.EnterMoveNextControl = True
        Me.cldDueDate.IsCanEdit = False
        Me.cldDueDate.Location = New System.Drawing.Point(304, 35)
        Me.cldDueDate.Name = "cldDueDate"
        Me.cldDueDate.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cldDueDate.Properties.Appearance.Options.UseFont = True
        Me.cldDueDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldDueDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldDueDate.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTimeAdvancingCaret
        Me.cldDueDate.Properties.ShowOk = DevExpress.Utils.DefaultBoolean.[True]
        Me.cldDueDate.Size = New System.Drawing.Size(100, 20)
        Me.cldDueDate.TabIndex = 9
        '
        'JS_Label3
        '
        Me.JS_Label3.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label3.Appearance.Options.UseFont = True
        Me.JS_Label3.Location = New System.Drawing.Point(223, 38)
        Me.JS_Label3.Name = "JS_Label3"
        Me.JS_Label3.Size = New System.Drawing.Size(75, 14)
        Me.JS_Label3.TabIndex = 8
        Me.JS_Label3.Text = "Ngày hẹn trả:"
        '
        'txtWRowID
        '
        Me.txtWRowID.EditValue = ""
        Me.txtWRowID.Enabled = False
        Me.txtWRowID.EnterMoveNextControl = True
        Me.txtWRowID.IsASCII = False
        Me.txtWRowID.IsCanEdit = False
        Me.txtWRowID.Location = New System.Drawing.Point(1015, 64)
        Me.txtWRowID.Name = "txtWRowID"
        Me.txtWRowID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWRowID.Properties.Appearance.Options.UseFont = True
        Me.txtWRowID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtWRowID.Properties.MaxLength = 15
        Me.txtWRowID.Size = New System.Drawing.Size(36, 20)
        Me.txtWRowID.TabIndex = 37
        '
        'cmbKindID
        '
        Me.cmbKindID.ComboID = ""
        Me.cmbKindID.DataSource = Nothing
        Me.cmbKindID.EditValue = ""
        Me.cmbKindID.Enabled = False
        Me.cmbKindID.EnterMoveNextControl = True
        Me.cmbKindID.IsCanEdit = False
        Me.cmbKindID.IsMenuHide = False
        Me.cmbKindID.Location = New System.Drawing.Point(467, 35)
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
        Me.cmbKindID.Size = New System.Drawing.Size(54, 20)
        Me.cmbKindID.TabIndex = 11
        '
        'JS_Label8
        '
        Me.JS_Label8.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label8.Appearance.Options.UseFont = True
        Me.JS_Label8.Location = New System.Drawing.Point(410, 38)
        Me.JS_Label8.Name = "JS_Label8"
        Me.JS_Label8.Size = New System.Drawing.Size(52, 14)
        Me.JS_Label8.TabIndex = 10
        Me.JS_Label8.Text = "Phân loại:"
        '
        'txtMobile
        '
        Me.txtMobile.EditValue = ""
        Me.txtMobile.Enabled = False
        Me.txtMobile.EnterMoveNextControl = True
        Me.txtMobile.IsASCII = False
        Me.txtMobile.IsCanEdit = False
        Me.txtMobile.Location = New System.Drawing.Point(401, 58)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMobile.Properties.Appearance.Options.UseFont = True
        Me.txtMobile.Properties.MaxLength = 50
        Me.txtMobile.Size = New System.Drawing.Size(120, 20)
        Me.txtMobile.TabIndex = 15
        '
        'JS_Label7
        '
        Me.JS_Label7.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label7.Appearance.Options.UseFont = True
        Me.JS_Label7.Location = New System.Drawing.Point(316, 61)
        Me.JS_Label7.Name = "JS_Label7"
        Me.JS_Label7.Size = New System.Drawing.Size(79, 14)
        Me.JS_Label7.TabIndex = 14
        Me.JS_Label7.Text = "Số đt di động:"
        '
        'txtContact
        '
        Me.txtContact.EditValue = ""
        Me.txtContact.Enabled = False
        Me.txtContact.EnterMoveNextControl = True
        Me.txtContact.IsASCII = False
        Me.txtContact.IsCanEdit = False
        Me.txtContact.Location = New System.Drawing.Point(96, 58)
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContact.Properties.Appearance.Options.UseFont = True
        Me.txtContact.Properties.MaxLength = 50
        Me.txtContact.Size = New System.Drawing.Size(214, 20)
        Me.txtContact.TabIndex = 13
        '
        'JS_Label6
        '
        Me.JS_Label6.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label6.Appearance.Options.UseFont = True
        Me.JS_Label6.Location = New System.Drawing.Point(15, 61)
        Me.JS_Label6.Name = "JS_Label6"
        Me.JS_Label6.Size = New System.Drawing.Size(76, 14)
        Me.JS_Label6.TabIndex = 12
        Me.JS_Label6.Text = "Người liên hệ:"
        '
        'JS_Label4
        '
        Me.JS_Label4.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label4.Appearance.Options.UseFont = True
        Me.JS_Label4.Location = New System.Drawing.Point(15, 38)
        Me.JS_Label4.Name = "JS_Label4"
        Me.JS_Label4.Size = New System.Drawing.Size(59, 14)
        Me.JS_Label4.TabIndex = 6
        Me.JS_Label4.Text = "Đối tượng:"
        '
        'cmbBranchID
        '
        Me.cmbBranchID.ComboID = ""
        Me.cmbBranchID.DataSource = Nothing
        Me.cmbBranchID.EditValue = ""
        Me.cmbBranchID.Enabled = False
        Me.cmbBranchID.EnterMoveNextControl = True
        Me.cmbBranchID.IsCanEdit = False
        Me.cmbBranchID.IsMenuHide = False
        Me.cmbBranchID.Location = New System.Drawing.Point(454, 12)
        Me.cmbBranchID.MenuID = ""
        Me.cmbBranchID.Name = "cmbBranchID"
        Me.cmbBranchID.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbBranchID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbBranchID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbBranchID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBranchID.Properties.Appearance.Options.UseFont = True
        Me.cmbBranchID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBranchID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbBranchID.Properties.DropDownRows = 10
        Me.cmbBranchID.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbBranchID.Size = New System.Drawing.Size(67, 20)
        Me.cmbBranchID.TabIndex = 5
        '
        'JS_Label5
        '
        Me.JS_Label5.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label5.Appearance.Options.UseFont = True
        Me.JS_Label5.Location = New System.Drawing.Point(410, 15)
        Me.JS_Label5.Name = "JS_Label5"
        Me.JS_Label5.Size = New System.Drawing.Size(38, 14)
        Me.JS_Label5.TabIndex = 4
        Me.JS_Label5.Text = "Đơn vị:"
        '
        'cldWRDate
        '
        Me.cldWRDate.EditValue = Nothing
        Me.cldWRDate.Enabled = False
        Me.cldWRDate.EnterMoveNextControl = True
        Me.cldWRDate.IsCanEdit = False
        Me.cldWRDate.Location = New System.Drawing.Point(304, 12)
        Me.cldWRDate.Name = "cldWRDate"
        Me.cldWRDate.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cldWRDate.Properties.Appearance.Options.UseFont = True
        Me.cldWRDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldWRDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldWRDate.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTimeAdvancingCaret
        Me.cldWRDate.Properties.ShowOk = DevExpress.Utils.DefaultBoolean.[True]
        Me.cldWRDate.Size = New System.Drawing.Size(100, 20)
        Me.cldWRDate.TabIndex = 3
        '
        'JS_Label2
        '
        Me.JS_Label2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label2.Appearance.Options.UseFont = True
        Me.JS_Label2.Location = New System.Drawing.Point(223, 15)
        Me.JS_Label2.Name = "JS_Label2"
        Me.JS_Label2.Size = New System.Drawing.Size(62, 14)
        Me.JS_Label2.TabIndex = 2
        Me.JS_Label2.Text = "Ngày nhận:"
        '
        'txtWRID
        '
        Me.txtWRID.EditValue = ""
        Me.txtWRID.Enabled = False
        Me.txtWRID.EnterMoveNextControl = True
        Me.txtWRID.IsASCII = True
        Me.txtWRID.IsCanEdit = False
        Me.txtWRID.Location = New System.Drawing.Point(96, 12)
        Me.txtWRID.Name = "txtWRID"
        Me.txtWRID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWRID.Properties.Appearance.Options.UseFont = True
        Me.txtWRID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtWRID.Properties.MaxLength = 15
        Me.txtWRID.Size = New System.Drawing.Size(120, 20)
        Me.txtWRID.TabIndex = 1
        '
        'JS_Label1
        '
        Me.JS_Label1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label1.Appearance.Options.UseFont = True
        Me.JS_Label1.Location = New System.Drawing.Point(15, 15)
        Me.JS_Label1.Name = "JS_Label1"
        Me.JS_Label1.Size = New System.Drawing.Size(65, 14)
        Me.JS_Label1.TabIndex = 0
        Me.JS_Label1.Text = "Phiếu nhận:"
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
        Me.JS_ActionBar1.DelVisible = True
        Me.JS_ActionBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.JS_ActionBar1.EditEnable = True
        Me.JS_ActionBar1.EditImage = CType(resources.GetObject("JS_ActionBar1.EditImage"), System.Drawing.Image)
        Me.JS_ActionBar1.EditText = "Sửa"
        Me.JS_ActionBar1.EditVisible = True
        Me.JS_ActionBar1.IsAllow = False
        Me.JS_ActionBar1.IsLockControl = True
        Me.JS_ActionBar1.IsShowAlert = True
        Me.JS_ActionBar1.Location = New System.Drawing.Point(2, 689)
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
        Me.JS_ActionBar1.Size = New System.Drawing.Size(1066, 38)
        Me.JS_ActionBar1.TabIndex = 1
        Me.JS_ActionBar1.UndoEnable = True
        Me.JS_ActionBar1.UndoImage = CType(resources.GetObject("JS_ActionBar1.UndoImage"), System.Drawing.Image)
        Me.JS_ActionBar1.UndoText = "Khôi phục"
        Me.JS_ActionBar1.UndoVisible = True
        '
        'WM_frmWork
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1350, 729)
        Me.Controls.Add(Me.grbList)
        Me.Controls.Add(Me.DockPanel1)
        Me.Name = "WM_frmWork"
        Me.Padding = New System.Windows.Forms.Padding(0)
        Me.Text = "Xử lý bảo hành"
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockPanel1.ResumeLayout(False)
        Me.DockPanel1_Container.ResumeLayout(False)
        CType(Me.grbList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbList.ResumeLayout(False)
        CType(Me.tabList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabList.ResumeLayout(False)
        Me.pageList.ResumeLayout(False)
        CType(Me.dgcList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl1.ResumeLayout(False)
        Me.JS_PanelControl1.PerformLayout()
        CType(Me.txtSeriScan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbWStoreID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsStore.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flpLogs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpLogs.ResumeLayout(False)
        Me.pageEntry.ResumeLayout(False)
        CType(Me.tabItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabItem.ResumeLayout(False)
        Me.pageItem.ResumeLayout(False)
        CType(Me.flpZalo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpZalo.ResumeLayout(False)
        CType(Me.dgcLogs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvLogs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgcItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabControl2.ResumeLayout(False)
        Me.pageMaster.ResumeLayout(False)
        Me.pageMaster.PerformLayout()
        CType(Me.txtRepairedNote.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReasonName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbReasonID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEntryID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTestName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRepairName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grbLK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbLK.ResumeLayout(False)
        Me.grbLK.PerformLayout()
        CType(Me.cldEntryDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldEntryDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbOwnerID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbStoreID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMRowID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtObjectID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtErrorName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTestID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbRepairID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbErrorID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSeriNo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItemID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldDueDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldDueDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWRowID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbKindID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMobile.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtContact.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBranchID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldWRDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldWRDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWRID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
