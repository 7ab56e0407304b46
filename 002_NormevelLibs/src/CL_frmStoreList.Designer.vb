<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CL_frmStoreList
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
        Dim ButtonImageOptions1 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Dim ButtonImageOptions2 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CL_frmStoreList))
        Me.DockManager1 = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.DockPanel1 = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel1_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.JS_FindBar1 = New JS_FindBar()
        Me.grbList = New JS_GroupControl()
        Me.flpLogs = New DevExpress.Utils.FlyoutPanel()
        Me.JS_EntryLogs1 = New JS_EntryLogs()
        Me.dgcList = New JS_GridControl()
        Me.dgvList = New JS_GridView()
        Me.JS_ActionBar1 = New JS_ActionBar()
        Me.JS_PanelControl1 = New JS_PanelControl()
        Me.cmbBranchID = New JS_Combo()
        Me.JS_Label4 = New JS_Label()
        Me.btnReID = New JS_Button()
        Me.txtKindName = New JS_TextBox()
        Me.cmbKindID = New JS_Combo()
        Me.chkIsLocked = New JS_CheckBox()
        Me.chkIsLessZero = New JS_CheckBox()
        Me.JS_Label3 = New JS_Label()
        Me.txtStoreName = New JS_TextBox()
        Me.JS_Label2 = New JS_Label()
        Me.txtStoreID = New JS_TextBox()
        Me.JS_Label1 = New JS_Label()
        Me.cmbUserID = New JS_Combo()
        Me.JS_Label5 = New JS_Label()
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
        CType(Me.cmbBranchID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKindName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbKindID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsLocked.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsLessZero.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStoreName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStoreID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbUserID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'DockManager1
        Me.DockManager1.DockingOptions.ShowCloseButton = False
        Me.DockManager1.DockingOptions.ShowMaximizeButton = False
        Me.DockManager1.Form = Me
        Me.DockManager1.RootPanels.AddRange(New DevExpress.XtraBars.Docking.DockPanel() {Me.DockPanel1})
        Me.DockManager1.TopZIndexControls.AddRange(New String() {"DevExpress.XtraBars.BarDockControl", "DevExpress.XtraBars.StandaloneBarDockControl", "System.Windows.Forms.StatusBar", "System.Windows.Forms.MenuStrip", "System.Windows.Forms.StatusStrip", "DevExpress.XtraBars.Ribbon.RibbonStatusBar", "DevExpress.XtraBars.Ribbon.RibbonControl", "DevExpress.XtraBars.Navigation.OfficeNavigationBar", "DevExpress.XtraBars.Navigation.TileNavPane", "DevExpress.XtraBars.TabFormControl"})
        'DockPanel1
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
        'DockPanel1_Container
        Me.DockPanel1_Container.AutoScroll = True
        Me.DockPanel1_Container.Controls.Add(Me.JS_FindBar1)
        Me.DockPanel1_Container.Location = New System.Drawing.Point(5, 23)
        Me.DockPanel1_Container.Name = "DockPanel1_Container"
        Me.DockPanel1_Container.Size = New System.Drawing.Size(271, 534)
        Me.DockPanel1_Container.TabIndex = 0
        'JS_FindBar1
        Me.JS_FindBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JS_FindBar1.IsCustomImp = False
        Me.JS_FindBar1.IsUpdate = False
        Me.JS_FindBar1.Location = New System.Drawing.Point(0, 0)
        Me.JS_FindBar1.Name = "JS_FindBar1"
        Me.JS_FindBar1.SelectedVisible = False
        Me.JS_FindBar1.Size = New System.Drawing.Size(271, 534)
        Me.JS_FindBar1.TabIndex = 0
        Me.JS_FindBar1.UpdateVisible = True
        'grbList
        Me.grbList.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grbList.AppearanceCaption.Options.UseFont = True
        Me.grbList.CaptionImageOptions.Image = My.Resources.Resources.right_16x16
        Me.grbList.Controls.Add(Me.flpLogs)
        Me.grbList.Controls.Add(Me.dgcList)
        Me.grbList.Controls.Add(Me.JS_ActionBar1)
        Me.grbList.Controls.Add(Me.JS_PanelControl1)
        ButtonImageOptions1.Image = My.Resources.Resources.left_16x16
        ButtonImageOptions2.Image = My.Resources.Resources.up2_16x16
        Me.grbList.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Tình trạng", False, ButtonImageOptions1, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "Tình trạng chứng từ", -1, True, Nothing, True, False, True, "Status", -1), New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Tasks and Logs", False, ButtonImageOptions2, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "Tasks and Logs", -1, True, Nothing, True, False, True, "Task", -1)})
        Me.grbList.CustomHeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.grbList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbList.IsCanEdit = False
        Me.grbList.Location = New System.Drawing.Point(0, 0)
        Me.grbList.Name = "grbList"
        Me.grbList.Size = New System.Drawing.Size(804, 561)
        Me.grbList.TabIndex = 0
        Me.grbList.Text = "DANH MỤC KHO HÀNG"
        Me.grbList.Value = 0
        'flpLogs
        Me.flpLogs.Controls.Add(Me.JS_EntryLogs1)
        Me.flpLogs.Location = New System.Drawing.Point(28, 209)
        Me.flpLogs.Name = "flpLogs"
        Me.flpLogs.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.Right
        Me.flpLogs.Options.AnimationType = DevExpress.Utils.Win.PopupToolWindowAnimation.Slide
        Me.flpLogs.Options.CloseOnOuterClick = True
        Me.flpLogs.OwnerControl = Me.dgcList
        Me.flpLogs.ParentForm = Me
        Me.flpLogs.Size = New System.Drawing.Size(325, 200)
        Me.flpLogs.TabIndex = 7
        'JS_EntryLogs1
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
        'dgcList
        Me.dgcList.Location = New System.Drawing.Point(470, 209)
        Me.dgcList.MainView = Me.dgvList
        Me.dgcList.Name = "dgcList"
        Me.dgcList.Size = New System.Drawing.Size(310, 200)
        Me.dgcList.TabIndex = 2
        Me.dgcList.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvList})
        'dgvList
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
        'JS_ActionBar1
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
        Me.JS_ActionBar1.Location = New System.Drawing.Point(2, 126)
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
        'JS_PanelControl1
        Me.JS_PanelControl1.Controls.Add(Me.cmbUserID)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label5)
        Me.JS_PanelControl1.Controls.Add(Me.cmbBranchID)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label4)
        Me.JS_PanelControl1.Controls.Add(Me.btnReID)
        Me.JS_PanelControl1.Controls.Add(Me.txtKindName)
        Me.JS_PanelControl1.Controls.Add(Me.cmbKindID)
        Me.JS_PanelControl1.Controls.Add(Me.chkIsLocked)
        Me.JS_PanelControl1.Controls.Add(Me.chkIsLessZero)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label3)
        Me.JS_PanelControl1.Controls.Add(Me.txtStoreName)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label2)
        Me.JS_PanelControl1.Controls.Add(Me.txtStoreID)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label1)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(2, 30)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(800, 96)
        Me.JS_PanelControl1.TabIndex = 0
        Me.JS_PanelControl1.Value = 0
        'cmbBranchID
        Me.cmbBranchID.ComboID = ""
        Me.cmbBranchID.DataSource = Nothing
        Me.cmbBranchID.EditValue = ""
        Me.cmbBranchID.EnterMoveNextControl = True
        Me.cmbBranchID.IsCanEdit = True
        Me.cmbBranchID.IsMenuHide = False
        Me.cmbBranchID.Location = New System.Drawing.Point(251, 15)
        Me.cmbBranchID.MenuID = ""
        Me.cmbBranchID.Name = "cmbBranchID"
        Me.cmbBranchID.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbBranchID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbBranchID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbBranchID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBranchID.Properties.Appearance.Options.UseFont = True
        Me.cmbBranchID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.DropDown)})
        Me.cmbBranchID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbBranchID.Properties.DropDownRows = 10
        Me.cmbBranchID.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbBranchID.Size = New System.Drawing.Size(100, 20)
        Me.cmbBranchID.TabIndex = 4
        'JS_Label4
        Me.JS_Label4.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label4.Appearance.Options.UseFont = True
        Me.JS_Label4.Location = New System.Drawing.Point(201, 18)
        Me.JS_Label4.Name = "JS_Label4"
        Me.JS_Label4.Size = New System.Drawing.Size(38, 14)
        Me.JS_Label4.TabIndex = 3
        Me.JS_Label4.Text = "Đơn vị:"
        'btnReID
        Me.btnReID.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReID.Appearance.Options.UseFont = True
        Me.btnReID.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnReID.ImageOptions.Image = My.Resources.Resources.reverssort_16x16
        Me.btnReID.IsCanEdit = False
        Me.btnReID.Location = New System.Drawing.Point(175, 15)
        Me.btnReID.MenuStrip = Nothing
        Me.btnReID.Name = "btnReID"
        Me.btnReID.Size = New System.Drawing.Size(20, 20)
        Me.btnReID.TabIndex = 2
        'txtKindName
        Me.txtKindName.EditValue = ""
        Me.txtKindName.Enabled = False
        Me.txtKindName.EnterMoveNextControl = True
        Me.txtKindName.IsASCII = False
        Me.txtKindName.IsCanEdit = False
        Me.txtKindName.Location = New System.Drawing.Point(175, 61)
        Me.txtKindName.Name = "txtKindName"
        Me.txtKindName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKindName.Properties.Appearance.Options.UseFont = True
        Me.txtKindName.Size = New System.Drawing.Size(176, 20)
        Me.txtKindName.TabIndex = 11
        'cmbKindID
        Me.cmbKindID.ComboID = ""
        Me.cmbKindID.DataSource = Nothing
        Me.cmbKindID.EditValue = ""
        Me.cmbKindID.EnterMoveNextControl = True
        Me.cmbKindID.IsCanEdit = True
        Me.cmbKindID.IsMenuHide = False
        Me.cmbKindID.Location = New System.Drawing.Point(69, 61)
        Me.cmbKindID.MenuID = ""
        Me.cmbKindID.Name = "cmbKindID"
        Me.cmbKindID.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbKindID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbKindID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbKindID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbKindID.Properties.Appearance.Options.UseFont = True
        Me.cmbKindID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.DropDown)})
        Me.cmbKindID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbKindID.Properties.DropDownRows = 10
        Me.cmbKindID.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbKindID.Size = New System.Drawing.Size(100, 20)
        Me.cmbKindID.TabIndex = 10
        'chkIsLocked
        Me.chkIsLocked.EnterMoveNextControl = True
        Me.chkIsLocked.IsCanEdit = True
        Me.chkIsLocked.Location = New System.Drawing.Point(359, 61)
        Me.chkIsLocked.Name = "chkIsLocked"
        Me.chkIsLocked.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsLocked.Properties.Appearance.Options.UseFont = True
        Me.chkIsLocked.Properties.AutoHeight = False
        Me.chkIsLocked.Properties.AutoWidth = True
        Me.chkIsLocked.Properties.Caption = "Khóa"
        Me.chkIsLocked.Size = New System.Drawing.Size(49, 20)
        Me.chkIsLocked.TabIndex = 13
        Me.chkIsLocked.Value = 0
        'chkIsLessZero
        Me.chkIsLessZero.EnterMoveNextControl = True
        Me.chkIsLessZero.IsCanEdit = True
        Me.chkIsLessZero.Location = New System.Drawing.Point(359, 38)
        Me.chkIsLessZero.Name = "chkIsLessZero"
        Me.chkIsLessZero.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsLessZero.Properties.Appearance.Options.UseFont = True
        Me.chkIsLessZero.Properties.AutoHeight = False
        Me.chkIsLessZero.Properties.AutoWidth = True
        Me.chkIsLessZero.Properties.Caption = "Cho phép âm kho"
        Me.chkIsLessZero.Size = New System.Drawing.Size(119, 20)
        Me.chkIsLessZero.TabIndex = 12
        Me.chkIsLessZero.Value = 0
        'JS_Label3
        Me.JS_Label3.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label3.Appearance.Options.UseFont = True
        Me.JS_Label3.Location = New System.Drawing.Point(12, 64)
        Me.JS_Label3.Name = "JS_Label3"
        Me.JS_Label3.Size = New System.Drawing.Size(49, 14)
        Me.JS_Label3.TabIndex = 9
        Me.JS_Label3.Text = "Loại kho:"
        'txtStoreName
        Me.txtStoreName.EditValue = ""
        Me.txtStoreName.EnterMoveNextControl = True
        Me.txtStoreName.IsASCII = False
        Me.txtStoreName.IsCanEdit = True
        Me.txtStoreName.Location = New System.Drawing.Point(69, 38)
        Me.txtStoreName.Name = "txtStoreName"
        Me.txtStoreName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoreName.Properties.Appearance.Options.UseFont = True
        Me.txtStoreName.Properties.MaxLength = 100
        Me.txtStoreName.Size = New System.Drawing.Size(282, 20)
        Me.txtStoreName.TabIndex = 8
        'JS_Label2
        Me.JS_Label2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label2.Appearance.Options.UseFont = True
        Me.JS_Label2.Location = New System.Drawing.Point(12, 41)
        Me.JS_Label2.Name = "JS_Label2"
        Me.JS_Label2.Size = New System.Drawing.Size(50, 14)
        Me.JS_Label2.TabIndex = 7
        Me.JS_Label2.Text = "Tên kho:"
        'txtStoreID
        Me.txtStoreID.EditValue = ""
        Me.txtStoreID.EnterMoveNextControl = True
        Me.txtStoreID.IsASCII = True
        Me.txtStoreID.IsCanEdit = True
        Me.txtStoreID.Location = New System.Drawing.Point(69, 15)
        Me.txtStoreID.Name = "txtStoreID"
        Me.txtStoreID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoreID.Properties.Appearance.Options.UseFont = True
        Me.txtStoreID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtStoreID.Properties.MaxLength = 10
        Me.txtStoreID.Size = New System.Drawing.Size(100, 20)
        Me.txtStoreID.TabIndex = 1
        'JS_Label1
        Me.JS_Label1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label1.Appearance.Options.UseFont = True
        Me.JS_Label1.Location = New System.Drawing.Point(12, 18)
        Me.JS_Label1.Name = "JS_Label1"
        Me.JS_Label1.Size = New System.Drawing.Size(43, 14)
        Me.JS_Label1.TabIndex = 0
        Me.JS_Label1.Text = "Mã kho:"
        'cmbUserID
        Me.cmbUserID.ComboID = ""
        Me.cmbUserID.DataSource = Nothing
        Me.cmbUserID.EditValue = ""
        Me.cmbUserID.EnterMoveNextControl = True
        Me.cmbUserID.IsCanEdit = True
        Me.cmbUserID.IsMenuHide = False
        Me.cmbUserID.Location = New System.Drawing.Point(422, 15)
        Me.cmbUserID.MenuID = ""
        Me.cmbUserID.Name = "cmbUserID"
        Me.cmbUserID.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbUserID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbUserID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbUserID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUserID.Properties.Appearance.Options.UseFont = True
        Me.cmbUserID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.DropDown)})
        Me.cmbUserID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbUserID.Properties.DropDownRows = 10
        Me.cmbUserID.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbUserID.Size = New System.Drawing.Size(100, 20)
        Me.cmbUserID.TabIndex = 6
        Me.cmbUserID.ToolTip = "Người quản lý kho" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Mặc định)"
        'JS_Label5
        Me.JS_Label5.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label5.Appearance.Options.UseFont = True
        Me.JS_Label5.Location = New System.Drawing.Point(361, 18)
        Me.JS_Label5.Name = "JS_Label5"
        Me.JS_Label5.Size = New System.Drawing.Size(55, 14)
        Me.JS_Label5.TabIndex = 5
        Me.JS_Label5.Text = "Người QL:"
        'CL_frmStoreList
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1084, 561)
        Me.Controls.Add(Me.grbList)
        Me.Controls.Add(Me.DockPanel1)
        Me.Name = "CL_frmStoreList"
        Me.Padding = New System.Windows.Forms.Padding(0)
        Me.Text = "Danh mục kho hàng"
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
        CType(Me.cmbBranchID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKindName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbKindID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsLocked.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsLessZero.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStoreName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStoreID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbUserID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents txtKindName As JS_TextBox
    Friend WithEvents cmbKindID As JS_Combo
    Friend WithEvents chkIsLocked As JS_CheckBox
    Friend WithEvents chkIsLessZero As JS_CheckBox
    Friend WithEvents JS_Label3 As JS_Label
    Friend WithEvents txtStoreName As JS_TextBox
    Friend WithEvents JS_Label2 As JS_Label
    Friend WithEvents txtStoreID As JS_TextBox
    Friend WithEvents JS_Label1 As JS_Label
    Friend WithEvents btnReID As JS_Button
    Friend WithEvents cmbBranchID As JS_Combo
    Friend WithEvents JS_Label4 As JS_Label
    Friend WithEvents flpLogs As DevExpress.Utils.FlyoutPanel
    Friend WithEvents JS_EntryLogs1 As JS_EntryLogs
    Friend WithEvents cmbUserID As JS_Combo
    Friend WithEvents JS_Label5 As JS_Label
End Class
