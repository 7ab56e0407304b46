<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WM_frmMove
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
        Dim ButtonImageOptions2 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WM_frmMove))
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions3 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.DockManager1 = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.DockPanel1 = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel1_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.JS_FindBar1 = New Normevel.Libs.JS_FindBar()
        Me.grbList = New Normevel.Libs.JS_GroupControl()
        Me.tabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.pageList = New DevExpress.XtraTab.XtraTabPage()
        Me.dgcItem = New Normevel.Libs.JS_GridControl()
        Me.dgvItem = New Normevel.Libs.JS_GridView()
        Me.flpLogs = New DevExpress.Utils.FlyoutPanel()
        Me.JS_EntryLogs1 = New Normevel.Libs.JS_EntryLogs()
        Me.flpStatus = New DevExpress.Utils.FlyoutPanel()
        Me.JS_EntryBar1 = New Normevel.Libs.JS_EntryBar()
        Me.dgcList = New Normevel.Libs.JS_GridControl()
        Me.dgvList = New Normevel.Libs.JS_GridView()
        Me.pageEntry = New DevExpress.XtraTab.XtraTabPage()
        Me.tabControl3 = New DevExpress.XtraTab.XtraTabControl()
        Me.pageItem = New DevExpress.XtraTab.XtraTabPage()
        Me.flpSeri = New DevExpress.Utils.FlyoutPanel()
        Me.dgcSeri = New Normevel.Libs.JS_GridControl()
        Me.dgvSeri = New Normevel.Libs.JS_GridView()
        Me.tabControl2 = New DevExpress.XtraTab.XtraTabControl()
        Me.pageMaster = New DevExpress.XtraTab.XtraTabPage()
        Me.cmbOwnerID2 = New Normevel.Libs.JS_Combo()
        Me.JS_Label8 = New Normevel.Libs.JS_Label()
        Me.cmbOwnerID1 = New Normevel.Libs.JS_Combo()
        Me.JS_Label7 = New Normevel.Libs.JS_Label()
        Me.cmbStoreID2 = New Normevel.Libs.JS_Combo()
        Me.JS_Label6 = New Normevel.Libs.JS_Label()
        Me.cmbStoreID1 = New Normevel.Libs.JS_Combo()
        Me.JS_Label3 = New Normevel.Libs.JS_Label()
        Me.txtSeriScan = New Normevel.Libs.JS_TextBox()
        Me.txtMRowID = New Normevel.Libs.JS_TextBox()
        Me.txtMemo2 = New Normevel.Libs.JS_TextBox()
        Me.txtMemo1 = New Normevel.Libs.JS_TextBox()
        Me.JS_Label9 = New Normevel.Libs.JS_Label()
        Me.txtObjectName = New Normevel.Libs.JS_TextBox()
        Me.cmbObjectID = New Normevel.Libs.JS_Combo()
        Me.JS_Label4 = New Normevel.Libs.JS_Label()
        Me.cmbBranchID = New Normevel.Libs.JS_Combo()
        Me.JS_Label5 = New Normevel.Libs.JS_Label()
        Me.cldEntryDate = New Normevel.Libs.JS_DateEdit()
        Me.JS_Label2 = New Normevel.Libs.JS_Label()
        Me.btnAutoID = New Normevel.Libs.JS_Button()
        Me.txtEntryID = New Normevel.Libs.JS_TextBox()
        Me.JS_Label1 = New Normevel.Libs.JS_Label()
        Me.JS_ActionBar1 = New Normevel.Libs.JS_ActionBar()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockPanel1.SuspendLayout()
        Me.DockPanel1_Container.SuspendLayout()
        CType(Me.grbList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbList.SuspendLayout()
        CType(Me.tabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabControl1.SuspendLayout()
        Me.pageList.SuspendLayout()
        CType(Me.dgcItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flpLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpLogs.SuspendLayout()
        CType(Me.flpStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpStatus.SuspendLayout()
        CType(Me.dgcList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageEntry.SuspendLayout()
        CType(Me.tabControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabControl3.SuspendLayout()
        Me.pageItem.SuspendLayout()
        CType(Me.flpSeri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpSeri.SuspendLayout()
        CType(Me.dgcSeri, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSeri, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabControl2.SuspendLayout()
        Me.pageMaster.SuspendLayout()
        CType(Me.cmbOwnerID2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbOwnerID1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbStoreID2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbStoreID1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSeriScan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMRowID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMemo2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMemo1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtObjectName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbObjectID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBranchID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldEntryDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldEntryDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEntryID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.DockPanel1.SavedSizeFactor = 0.0R
        Me.DockPanel1.Size = New System.Drawing.Size(280, 729)
        Me.DockPanel1.Text = "Công cụ Tìm kiếm"
        '
        'DockPanel1_Container
        '
        Me.DockPanel1_Container.AutoScroll = True
        Me.DockPanel1_Container.Controls.Add(Me.JS_FindBar1)
        Me.DockPanel1_Container.Location = New System.Drawing.Point(5, 23)
        Me.DockPanel1_Container.Name = "DockPanel1_Container"
        Me.DockPanel1_Container.Size = New System.Drawing.Size(271, 702)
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
        Me.JS_FindBar1.Size = New System.Drawing.Size(271, 702)
        Me.JS_FindBar1.TabIndex = 0
        Me.JS_FindBar1.UpdateVisible = True
        '
        'grbList
        '
        Me.grbList.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grbList.AppearanceCaption.Options.UseFont = True
        Me.grbList.CaptionImageOptions.Image = My.Resources.Resources.right_16x16
        Me.grbList.Controls.Add(Me.tabControl1)
        Me.grbList.Controls.Add(Me.JS_ActionBar1)
        ButtonImageOptions1.Image = My.Resources.Resources.left_16x16
        ButtonImageOptions2.Image = My.Resources.Resources.up2_16x16
        Me.grbList.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Tình trạng", False, ButtonImageOptions1, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "Tình trạng chứng từ", -1, True, Nothing, True, False, True, "Status", -1), New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Tasks and Logs", False, ButtonImageOptions2, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "Tasks and Logs", -1, True, Nothing, True, False, True, "Task", -1)})
        Me.grbList.CustomHeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.grbList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbList.IsCanEdit = False
        Me.grbList.Location = New System.Drawing.Point(0, 0)
        Me.grbList.Name = "grbList"
        Me.grbList.Size = New System.Drawing.Size(1070, 729)
        Me.grbList.TabIndex = 0
        Me.grbList.Text = "PHIẾU BÀN GIAO HÀNG"
        Me.grbList.Value = 0
        '
        'tabControl1
        '
        Me.tabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabControl1.Location = New System.Drawing.Point(2, 30)
        Me.tabControl1.Name = "tabControl1"
        Me.tabControl1.SelectedTabPage = Me.pageList
        Me.tabControl1.Size = New System.Drawing.Size(1066, 659)
        Me.tabControl1.TabIndex = 0
        Me.tabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.pageList, Me.pageEntry})
        '
        'pageList
        '
        Me.pageList.Controls.Add(Me.flpLogs)
        Me.pageList.Controls.Add(Me.flpStatus)
        Me.pageList.Controls.Add(Me.dgcList)
        Me.pageList.Name = "pageList"
        Me.pageList.Size = New System.Drawing.Size(1060, 630)
        Me.pageList.Text = "Danh sách"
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
        'flpLogs
        '
        Me.flpLogs.Controls.Add(Me.JS_EntryLogs1)
        Me.flpLogs.Location = New System.Drawing.Point(26, 281)
        Me.flpLogs.Name = "flpLogs"
        Me.flpLogs.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.Bottom
        Me.flpLogs.Options.AnimationType = DevExpress.Utils.Win.PopupToolWindowAnimation.None
        Me.flpLogs.Options.CloseOnOuterClick = True
        Me.flpLogs.OwnerControl = Me.tabControl1
        Me.flpLogs.ParentForm = Me
        Me.flpLogs.Size = New System.Drawing.Size(428, 176)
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
        Me.JS_EntryLogs1.Size = New System.Drawing.Size(428, 176)
        Me.JS_EntryLogs1.TabIndex = 0
        '
        'flpStatus
        '
        Me.flpStatus.Controls.Add(Me.JS_EntryBar1)
        Me.flpStatus.Location = New System.Drawing.Point(432, 54)
        Me.flpStatus.Name = "flpStatus"
        Me.flpStatus.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.Left
        Me.flpStatus.Options.AnimationType = DevExpress.Utils.Win.PopupToolWindowAnimation.None
        Me.flpStatus.Options.CloseOnOuterClick = True
        Me.flpStatus.OwnerControl = Me.tabControl1
        Me.flpStatus.ParentForm = Me
        Me.flpStatus.Size = New System.Drawing.Size(250, 200)
        Me.flpStatus.TabIndex = 4
        '
        'JS_EntryBar1
        '
        Me.JS_EntryBar1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_EntryBar1.Appearance.Options.UseFont = True
        Me.JS_EntryBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JS_EntryBar1.IsMultiClose = False
        Me.JS_EntryBar1.Location = New System.Drawing.Point(0, 0)
        Me.JS_EntryBar1.Name = "JS_EntryBar1"
        Me.JS_EntryBar1.Size = New System.Drawing.Size(250, 200)
        Me.JS_EntryBar1.TabIndex = 0
        '
        'dgcList
        '
        Me.dgcList.Location = New System.Drawing.Point(26, 54)
        Me.dgcList.MainView = Me.dgvList
        Me.dgcList.Name = "dgcList"
        Me.dgcList.Size = New System.Drawing.Size(400, 200)
        Me.dgcList.TabIndex = 3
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
        'pageEntry
        '
        Me.pageEntry.Controls.Add(Me.tabControl3)
        Me.pageEntry.Controls.Add(Me.tabControl2)
        Me.pageEntry.Name = "pageEntry"
        Me.pageEntry.Size = New System.Drawing.Size(1060, 630)
        Me.pageEntry.Text = "Chứng từ"
        '
        'tabControl3
        '
        EditorButtonImageOptions1.Image = My.Resources.Resources.Notes2
        SerializableAppearanceObject1.Options.UseTextOptions = True
        Me.tabControl3.CustomHeaderButtons.AddRange(New DevExpress.XtraTab.Buttons.CustomHeaderButton() {New DevExpress.XtraTab.Buttons.CustomHeaderButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Select", -1, True, True, EditorButtonImageOptions1, SerializableAppearanceObject1, "Tìm và chọn hàng", "Item", Nothing)})
        Me.tabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabControl3.Location = New System.Drawing.Point(0, 143)
        Me.tabControl3.Name = "tabControl3"
        Me.tabControl3.SelectedTabPage = Me.pageItem
        Me.tabControl3.Size = New System.Drawing.Size(1060, 487)
        Me.tabControl3.TabIndex = 1
        Me.tabControl3.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.pageItem})
        '
        'pageItem
        '
        Me.pageItem.Controls.Add(Me.flpSeri)
        Me.pageItem.Controls.Add(Me.dgcItem)
        Me.pageItem.Name = "pageItem"
        Me.pageItem.Size = New System.Drawing.Size(1054, 458)
        Me.pageItem.Text = "Mặt hàng"
        '
        'flpSeri
        '
        Me.flpSeri.Controls.Add(Me.dgcSeri)
        Me.flpSeri.Location = New System.Drawing.Point(422, 3)
        Me.flpSeri.Name = "flpSeri"
        Me.flpSeri.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.TopRight
        Me.flpSeri.Options.AnimationType = DevExpress.Utils.Win.PopupToolWindowAnimation.None
        Me.flpSeri.Options.CloseOnOuterClick = True
        Me.flpSeri.OwnerControl = Me.tabControl3
        Me.flpSeri.ParentForm = Me
        Me.flpSeri.Size = New System.Drawing.Size(600, 250)
        Me.flpSeri.TabIndex = 1
        '
        'dgcSeri
        '
        Me.dgcSeri.Location = New System.Drawing.Point(100, 25)
        Me.dgcSeri.MainView = Me.dgvSeri
        Me.dgcSeri.Name = "dgcSeri"
        Me.dgcSeri.Size = New System.Drawing.Size(400, 200)
        Me.dgcSeri.TabIndex = 1
        Me.dgcSeri.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvSeri})
        '
        'dgvSeri
        '
        Me.dgvSeri.CheckSelection = Nothing
        Me.dgvSeri.ColumnCheck = CType(resources.GetObject("dgvSeri.ColumnCheck"), System.Collections.ObjectModel.Collection(Of String))
        Me.dgvSeri.GridControl = Me.dgcSeri
        Me.dgvSeri.GridID = ""
        Me.dgvSeri.IsCopyRight = False
        Me.dgvSeri.IsCustomSelection = False
        Me.dgvSeri.IsEnterFocus = False
        Me.dgvSeri.IsRowHeader = True
        Me.dgvSeri.MenuID = ""
        Me.dgvSeri.MouseMoving = False
        Me.dgvSeri.Name = "dgvSeri"
        Me.dgvSeri.SetFocusCol = 0
        '
        'tabControl2
        '
        EditorButtonImageOptions3.Image = My.Resources.Resources.properties_16x16
        SerializableAppearanceObject2.Options.UseTextOptions = True
        Me.tabControl2.CustomHeaderButtons.AddRange(New DevExpress.XtraTab.Buttons.CustomHeaderButton() {New DevExpress.XtraTab.Buttons.CustomHeaderButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, EditorButtonImageOptions3, SerializableAppearanceObject2, "Khai báo dữ liệu mặc định", "ADV", Nothing)})
        Me.tabControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabControl2.Location = New System.Drawing.Point(0, 0)
        Me.tabControl2.Name = "tabControl2"
        Me.tabControl2.SelectedTabPage = Me.pageMaster
        Me.tabControl2.Size = New System.Drawing.Size(1060, 143)
        Me.tabControl2.TabIndex = 0
        Me.tabControl2.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.pageMaster})
        '
        'pageMaster
        '
        Me.pageMaster.Appearance.BackColor = System.Drawing.Color.Empty
        Me.pageMaster.Appearance.Options.UseBackColor = True
        Me.pageMaster.AutoScroll = True
        Me.pageMaster.Controls.Add(Me.cmbOwnerID2)
        Me.pageMaster.Controls.Add(Me.JS_Label8)
        Me.pageMaster.Controls.Add(Me.cmbOwnerID1)
        Me.pageMaster.Controls.Add(Me.JS_Label7)
        Me.pageMaster.Controls.Add(Me.cmbStoreID2)
        Me.pageMaster.Controls.Add(Me.JS_Label6)
        Me.pageMaster.Controls.Add(Me.cmbStoreID1)
        Me.pageMaster.Controls.Add(Me.JS_Label3)
        Me.pageMaster.Controls.Add(Me.txtSeriScan)
        Me.pageMaster.Controls.Add(Me.txtMRowID)
        Me.pageMaster.Controls.Add(Me.txtMemo2)
        Me.pageMaster.Controls.Add(Me.txtMemo1)
        Me.pageMaster.Controls.Add(Me.JS_Label9)
        Me.pageMaster.Controls.Add(Me.txtObjectName)
        Me.pageMaster.Controls.Add(Me.cmbObjectID)
        Me.pageMaster.Controls.Add(Me.JS_Label4)
        Me.pageMaster.Controls.Add(Me.cmbBranchID)
        Me.pageMaster.Controls.Add(Me.JS_Label5)
        Me.pageMaster.Controls.Add(Me.cldEntryDate)
        Me.pageMaster.Controls.Add(Me.JS_Label2)
        Me.pageMaster.Controls.Add(Me.btnAutoID)
        Me.pageMaster.Controls.Add(Me.txtEntryID)
        Me.pageMaster.Controls.Add(Me.JS_Label1)
        Me.pageMaster.Name = "pageMaster"
        Me.pageMaster.Size = New System.Drawing.Size(1054, 114)
        Me.pageMaster.Text = "Thông tin chung"
        '
        'cmbOwnerID2
        '
        Me.cmbOwnerID2.ComboID = ""
        Me.cmbOwnerID2.DataSource = Nothing
        Me.cmbOwnerID2.EditValue = ""
        Me.cmbOwnerID2.EnterMoveNextControl = True
        Me.cmbOwnerID2.IsCanEdit = True
        Me.cmbOwnerID2.IsMenuHide = False
        Me.cmbOwnerID2.Location = New System.Drawing.Point(597, 81)
        Me.cmbOwnerID2.MenuID = ""
        Me.cmbOwnerID2.Name = "cmbOwnerID2"
        Me.cmbOwnerID2.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbOwnerID2.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbOwnerID2.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbOwnerID2.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbOwnerID2.Properties.Appearance.Options.UseFont = True
        Me.cmbOwnerID2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbOwnerID2.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbOwnerID2.Properties.DropDownRows = 10
        Me.cmbOwnerID2.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbOwnerID2.Size = New System.Drawing.Size(100, 20)
        Me.cmbOwnerID2.TabIndex = 20
        Me.cmbOwnerID2.ToolTip = "Đối tượng nhận hàng"
        '
        'JS_Label8
        '
        Me.JS_Label8.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label8.Appearance.Options.UseFont = True
        Me.JS_Label8.Location = New System.Drawing.Point(529, 84)
        Me.JS_Label8.Name = "JS_Label8"
        Me.JS_Label8.Size = New System.Drawing.Size(67, 14)
        Me.JS_Label8.TabIndex = 19
        Me.JS_Label8.Text = "Người nhận:"
        '
        'cmbOwnerID1
        '
        Me.cmbOwnerID1.ComboID = ""
        Me.cmbOwnerID1.DataSource = Nothing
        Me.cmbOwnerID1.EditValue = ""
        Me.cmbOwnerID1.EnterMoveNextControl = True
        Me.cmbOwnerID1.IsCanEdit = True
        Me.cmbOwnerID1.IsMenuHide = False
        Me.cmbOwnerID1.Location = New System.Drawing.Point(597, 35)
        Me.cmbOwnerID1.MenuID = ""
        Me.cmbOwnerID1.Name = "cmbOwnerID1"
        Me.cmbOwnerID1.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbOwnerID1.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbOwnerID1.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbOwnerID1.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbOwnerID1.Properties.Appearance.Options.UseFont = True
        Me.cmbOwnerID1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbOwnerID1.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbOwnerID1.Properties.DropDownRows = 10
        Me.cmbOwnerID1.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbOwnerID1.Size = New System.Drawing.Size(100, 20)
        Me.cmbOwnerID1.TabIndex = 16
        Me.cmbOwnerID1.ToolTip = "Đối tượng nhận hàng"
        '
        'JS_Label7
        '
        Me.JS_Label7.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label7.Appearance.Options.UseFont = True
        Me.JS_Label7.Location = New System.Drawing.Point(529, 38)
        Me.JS_Label7.Name = "JS_Label7"
        Me.JS_Label7.Size = New System.Drawing.Size(62, 14)
        Me.JS_Label7.TabIndex = 15
        Me.JS_Label7.Text = "Người giao:"
        '
        'cmbStoreID2
        '
        Me.cmbStoreID2.ComboID = ""
        Me.cmbStoreID2.DataSource = Nothing
        Me.cmbStoreID2.EditValue = ""
        Me.cmbStoreID2.EnterMoveNextControl = True
        Me.cmbStoreID2.IsCanEdit = True
        Me.cmbStoreID2.IsMenuHide = False
        Me.cmbStoreID2.Location = New System.Drawing.Point(597, 58)
        Me.cmbStoreID2.MenuID = ""
        Me.cmbStoreID2.Name = "cmbStoreID2"
        Me.cmbStoreID2.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbStoreID2.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbStoreID2.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbStoreID2.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStoreID2.Properties.Appearance.Options.UseFont = True
        Me.cmbStoreID2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbStoreID2.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbStoreID2.Properties.DropDownRows = 10
        Me.cmbStoreID2.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbStoreID2.Size = New System.Drawing.Size(100, 20)
        Me.cmbStoreID2.TabIndex = 18
        Me.cmbStoreID2.ToolTip = "Đối tượng nhận hàng"
        '
        'JS_Label6
        '
        Me.JS_Label6.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label6.Appearance.Options.UseFont = True
        Me.JS_Label6.Location = New System.Drawing.Point(529, 61)
        Me.JS_Label6.Name = "JS_Label6"
        Me.JS_Label6.Size = New System.Drawing.Size(56, 14)
        Me.JS_Label6.TabIndex = 17
        Me.JS_Label6.Text = "Kho nhập:"
        '
        'cmbStoreID1
        '
        Me.cmbStoreID1.ComboID = ""
        Me.cmbStoreID1.DataSource = Nothing
        Me.cmbStoreID1.EditValue = ""
        Me.cmbStoreID1.EnterMoveNextControl = True
        Me.cmbStoreID1.IsCanEdit = True
        Me.cmbStoreID1.IsMenuHide = False
        Me.cmbStoreID1.Location = New System.Drawing.Point(597, 12)
        Me.cmbStoreID1.MenuID = ""
        Me.cmbStoreID1.Name = "cmbStoreID1"
        Me.cmbStoreID1.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbStoreID1.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbStoreID1.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbStoreID1.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStoreID1.Properties.Appearance.Options.UseFont = True
        Me.cmbStoreID1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbStoreID1.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbStoreID1.Properties.DropDownRows = 10
        Me.cmbStoreID1.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbStoreID1.Size = New System.Drawing.Size(100, 20)
        Me.cmbStoreID1.TabIndex = 14
        Me.cmbStoreID1.ToolTip = "Đối tượng nhận hàng"
        '
        'JS_Label3
        '
        Me.JS_Label3.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label3.Appearance.Options.UseFont = True
        Me.JS_Label3.Location = New System.Drawing.Point(529, 15)
        Me.JS_Label3.Name = "JS_Label3"
        Me.JS_Label3.Size = New System.Drawing.Size(53, 14)
        Me.JS_Label3.TabIndex = 13
        Me.JS_Label3.Text = "Kho xuất:"
        '
        'txtSeriScan
        '
        Me.txtSeriScan.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSeriScan.EditValue = ""
        Me.txtSeriScan.EnterMoveNextControl = True
        Me.txtSeriScan.IsASCII = True
        Me.txtSeriScan.IsCanEdit = True
        Me.txtSeriScan.Location = New System.Drawing.Point(840, 71)
        Me.txtSeriScan.Name = "txtSeriScan"
        Me.txtSeriScan.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSeriScan.Properties.Appearance.Options.UseFont = True
        Me.txtSeriScan.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSeriScan.Properties.MaxLength = 30
        Me.txtSeriScan.Size = New System.Drawing.Size(200, 30)
        Me.txtSeriScan.TabIndex = 21
        Me.txtSeriScan.ToolTip = "Đọc/Nhập số serial" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Nhấn F7 để con trỏ chuột nhảy vào ô này)"
        Me.txtSeriScan.Visible = False
        '
        'txtMRowID
        '
        Me.txtMRowID.EditValue = ""
        Me.txtMRowID.EnterMoveNextControl = True
        Me.txtMRowID.IsASCII = True
        Me.txtMRowID.IsCanEdit = True
        Me.txtMRowID.Location = New System.Drawing.Point(994, 35)
        Me.txtMRowID.Name = "txtMRowID"
        Me.txtMRowID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMRowID.Properties.Appearance.Options.UseFont = True
        Me.txtMRowID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMRowID.Properties.MaxLength = 15
        Me.txtMRowID.Size = New System.Drawing.Size(25, 20)
        Me.txtMRowID.TabIndex = 22
        '
        'txtMemo2
        '
        Me.txtMemo2.EditValue = ""
        Me.txtMemo2.EnterMoveNextControl = True
        Me.txtMemo2.IsASCII = False
        Me.txtMemo2.IsCanEdit = True
        Me.txtMemo2.Location = New System.Drawing.Point(80, 81)
        Me.txtMemo2.Name = "txtMemo2"
        Me.txtMemo2.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMemo2.Properties.Appearance.Options.UseFont = True
        Me.txtMemo2.Properties.MaxLength = 150
        Me.txtMemo2.Size = New System.Drawing.Size(438, 20)
        Me.txtMemo2.TabIndex = 12
        '
        'txtMemo1
        '
        Me.txtMemo1.EditValue = ""
        Me.txtMemo1.EnterMoveNextControl = True
        Me.txtMemo1.IsASCII = False
        Me.txtMemo1.IsCanEdit = True
        Me.txtMemo1.Location = New System.Drawing.Point(80, 58)
        Me.txtMemo1.Name = "txtMemo1"
        Me.txtMemo1.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMemo1.Properties.Appearance.Options.UseFont = True
        Me.txtMemo1.Properties.MaxLength = 150
        Me.txtMemo1.Size = New System.Drawing.Size(438, 20)
        Me.txtMemo1.TabIndex = 11
        '
        'JS_Label9
        '
        Me.JS_Label9.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label9.Appearance.Options.UseFont = True
        Me.JS_Label9.Location = New System.Drawing.Point(15, 61)
        Me.JS_Label9.Name = "JS_Label9"
        Me.JS_Label9.Size = New System.Drawing.Size(53, 14)
        Me.JS_Label9.TabIndex = 10
        Me.JS_Label9.Text = "Nội dung:"
        '
        'txtObjectName
        '
        Me.txtObjectName.EditValue = ""
        Me.txtObjectName.Enabled = False
        Me.txtObjectName.EnterMoveNextControl = True
        Me.txtObjectName.IsASCII = False
        Me.txtObjectName.IsCanEdit = False
        Me.txtObjectName.Location = New System.Drawing.Point(206, 35)
        Me.txtObjectName.Name = "txtObjectName"
        Me.txtObjectName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObjectName.Properties.Appearance.Options.UseFont = True
        Me.txtObjectName.Size = New System.Drawing.Size(312, 20)
        Me.txtObjectName.TabIndex = 9
        '
        'cmbObjectID
        '
        Me.cmbObjectID.ComboID = ""
        Me.cmbObjectID.DataSource = Nothing
        Me.cmbObjectID.EditValue = ""
        Me.cmbObjectID.EnterMoveNextControl = True
        Me.cmbObjectID.IsCanEdit = True
        Me.cmbObjectID.IsMenuHide = False
        Me.cmbObjectID.Location = New System.Drawing.Point(80, 35)
        Me.cmbObjectID.MenuID = ""
        Me.cmbObjectID.Name = "cmbObjectID"
        Me.cmbObjectID.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbObjectID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbObjectID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbObjectID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbObjectID.Properties.Appearance.Options.UseFont = True
        Me.cmbObjectID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbObjectID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbObjectID.Properties.DropDownRows = 10
        Me.cmbObjectID.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbObjectID.Size = New System.Drawing.Size(120, 20)
        Me.cmbObjectID.TabIndex = 8
        Me.cmbObjectID.ToolTip = "Đối tượng nhận hàng"
        '
        'JS_Label4
        '
        Me.JS_Label4.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label4.Appearance.Options.UseFont = True
        Me.JS_Label4.Location = New System.Drawing.Point(15, 38)
        Me.JS_Label4.Name = "JS_Label4"
        Me.JS_Label4.Size = New System.Drawing.Size(59, 14)
        Me.JS_Label4.TabIndex = 7
        Me.JS_Label4.Text = "Đối tượng:"
        '
        'cmbBranchID
        '
        Me.cmbBranchID.ComboID = ""
        Me.cmbBranchID.DataSource = Nothing
        Me.cmbBranchID.EditValue = ""
        Me.cmbBranchID.EnterMoveNextControl = True
        Me.cmbBranchID.IsCanEdit = True
        Me.cmbBranchID.IsMenuHide = False
        Me.cmbBranchID.Location = New System.Drawing.Point(438, 12)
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
        Me.cmbBranchID.Size = New System.Drawing.Size(80, 20)
        Me.cmbBranchID.TabIndex = 6
        '
        'JS_Label5
        '
        Me.JS_Label5.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label5.Appearance.Options.UseFont = True
        Me.JS_Label5.Location = New System.Drawing.Point(394, 15)
        Me.JS_Label5.Name = "JS_Label5"
        Me.JS_Label5.Size = New System.Drawing.Size(38, 14)
        Me.JS_Label5.TabIndex = 5
        Me.JS_Label5.Text = "Đơn vị:"
        '
        'cldEntryDate
        '
        Me.cldEntryDate.EditValue = Nothing
        Me.cldEntryDate.Enabled = False
        Me.cldEntryDate.EnterMoveNextControl = True
        Me.cldEntryDate.IsCanEdit = False
        Me.cldEntryDate.Location = New System.Drawing.Point(288, 12)
        Me.cldEntryDate.Name = "cldEntryDate"
        Me.cldEntryDate.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cldEntryDate.Properties.Appearance.Options.UseFont = True
        Me.cldEntryDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldEntryDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldEntryDate.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTimeAdvancingCaret
        Me.cldEntryDate.Properties.ShowOk = DevExpress.Utils.DefaultBoolean.[True]
        Me.cldEntryDate.Size = New System.Drawing.Size(100, 20)
        Me.cldEntryDate.TabIndex = 4
        '
        'JS_Label2
        '
        Me.JS_Label2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label2.Appearance.Options.UseFont = True
        Me.JS_Label2.Location = New System.Drawing.Point(232, 15)
        Me.JS_Label2.Name = "JS_Label2"
        Me.JS_Label2.Size = New System.Drawing.Size(50, 14)
        Me.JS_Label2.TabIndex = 3
        Me.JS_Label2.Text = "Ngày lập:"
        '
        'btnAutoID
        '
        Me.btnAutoID.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAutoID.Appearance.Options.UseFont = True
        Me.btnAutoID.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnAutoID.ImageOptions.Image = My.Resources.Resources.reverssort_16x16
        Me.btnAutoID.IsCanEdit = False
        Me.btnAutoID.Location = New System.Drawing.Point(206, 12)
        Me.btnAutoID.MenuStrip = Nothing
        Me.btnAutoID.Name = "btnAutoID"
        Me.btnAutoID.Size = New System.Drawing.Size(20, 20)
        Me.btnAutoID.TabIndex = 2
        '
        'txtEntryID
        '
        Me.txtEntryID.EditValue = ""
        Me.txtEntryID.Enabled = False
        Me.txtEntryID.EnterMoveNextControl = True
        Me.txtEntryID.IsASCII = True
        Me.txtEntryID.IsCanEdit = False
        Me.txtEntryID.Location = New System.Drawing.Point(80, 12)
        Me.txtEntryID.Name = "txtEntryID"
        Me.txtEntryID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryID.Properties.Appearance.Options.UseFont = True
        Me.txtEntryID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEntryID.Properties.MaxLength = 15
        Me.txtEntryID.Size = New System.Drawing.Size(120, 20)
        Me.txtEntryID.TabIndex = 1
        '
        'JS_Label1
        '
        Me.JS_Label1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label1.Appearance.Options.UseFont = True
        Me.JS_Label1.Location = New System.Drawing.Point(15, 15)
        Me.JS_Label1.Name = "JS_Label1"
        Me.JS_Label1.Size = New System.Drawing.Size(57, 14)
        Me.JS_Label1.TabIndex = 0
        Me.JS_Label1.Text = "Chứng từ:"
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
        Me.JS_ActionBar1.TabIndex = 4
        Me.JS_ActionBar1.UndoEnable = True
        Me.JS_ActionBar1.UndoImage = CType(resources.GetObject("JS_ActionBar1.UndoImage"), System.Drawing.Image)
        Me.JS_ActionBar1.UndoText = "Khôi phục"
        Me.JS_ActionBar1.UndoVisible = True
        '
        'WM_frmMove
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1350, 729)
        Me.Controls.Add(Me.grbList)
        Me.Controls.Add(Me.DockPanel1)
        Me.Name = "WM_frmMove"
        Me.Padding = New System.Windows.Forms.Padding(0)
        Me.Text = "Phiếu bàn giao hàng"
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockPanel1.ResumeLayout(False)
        Me.DockPanel1_Container.ResumeLayout(False)
        CType(Me.grbList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbList.ResumeLayout(False)
        CType(Me.tabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabControl1.ResumeLayout(False)
        Me.pageList.ResumeLayout(False)
        CType(Me.dgcItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flpLogs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpLogs.ResumeLayout(False)
        CType(Me.flpStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpStatus.ResumeLayout(False)
        CType(Me.dgcList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageEntry.ResumeLayout(False)
        CType(Me.tabControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabControl3.ResumeLayout(False)
        Me.pageItem.ResumeLayout(False)
        CType(Me.flpSeri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpSeri.ResumeLayout(False)
        CType(Me.dgcSeri, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSeri, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabControl2.ResumeLayout(False)
        Me.pageMaster.ResumeLayout(False)
        Me.pageMaster.PerformLayout()
        CType(Me.cmbOwnerID2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbOwnerID1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbStoreID2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbStoreID1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSeriScan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMRowID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMemo2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMemo1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtObjectName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbObjectID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBranchID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldEntryDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldEntryDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEntryID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents tabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents pageList As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents pageEntry As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tabControl3 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents pageItem As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tabControl2 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents pageMaster As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents cldEntryDate As JS_DateEdit
    Friend WithEvents JS_Label2 As JS_Label
    Friend WithEvents btnAutoID As JS_Button
    Friend WithEvents txtEntryID As JS_TextBox
    Friend WithEvents JS_Label1 As JS_Label
    Friend WithEvents txtObjectName As JS_TextBox
    Friend WithEvents cmbObjectID As JS_Combo
    Friend WithEvents JS_Label4 As JS_Label
    Friend WithEvents cmbBranchID As JS_Combo
    Friend WithEvents JS_Label5 As JS_Label
    Friend WithEvents txtMemo2 As JS_TextBox
    Friend WithEvents txtMemo1 As JS_TextBox
    Friend WithEvents JS_Label9 As JS_Label
    Friend WithEvents dgcItem As JS_GridControl
    Friend WithEvents dgvItem As JS_GridView
    Friend WithEvents txtMRowID As JS_TextBox
    Friend WithEvents flpStatus As DevExpress.Utils.FlyoutPanel
    Friend WithEvents JS_EntryBar1 As JS_EntryBar
    Friend WithEvents flpLogs As DevExpress.Utils.FlyoutPanel
    Friend WithEvents JS_EntryLogs1 As JS_EntryLogs
    Friend WithEvents txtSeriScan As JS_TextBox
    Friend WithEvents flpSeri As DevExpress.Utils.FlyoutPanel
    Friend WithEvents dgcSeri As JS_GridControl
    Friend WithEvents dgvSeri As JS_GridView
    Friend WithEvents cmbStoreID2 As JS_Combo
    Friend WithEvents JS_Label6 As JS_Label
    Friend WithEvents cmbStoreID1 As JS_Combo
    Friend WithEvents JS_Label3 As JS_Label
    Friend WithEvents cmbOwnerID2 As JS_Combo
    Friend WithEvents JS_Label8 As JS_Label
    Friend WithEvents cmbOwnerID1 As JS_Combo
    Friend WithEvents JS_Label7 As JS_Label
End Class
