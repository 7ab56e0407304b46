<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CL_frmObjectList
    Inherits Libs.JS_Form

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
        Me.components = New System.ComponentModel.Container()
        Dim DockingContainer1 As DevExpress.XtraBars.Docking.DockingContainer = New DevExpress.XtraBars.Docking.DockingContainer()
        Dim ButtonImageOptions1 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Dim ButtonImageOptions2 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CL_frmObjectList))
        Me.DockManager1 = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.DockPanel1 = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel1_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.JS_FindBar1 = New Libs.JS_FindBar()
        Me.grbList = New Libs.JS_GroupControl()
        Me.flpLogs = New DevExpress.Utils.FlyoutPanel()
        Me.JS_EntryLogs1 = New Libs.JS_EntryLogs()
        Me.dgcList = New Libs.JS_GridControl()
        Me.dgvList = New Libs.JS_GridView()
        Me.JS_ActionBar1 = New Libs.JS_ActionBar()
        Me.JS_PanelControl1 = New Libs.JS_PanelControl()
        Me.txtObjCateName = New Libs.JS_TextBox()
        Me.cmbObjCateID = New Libs.JS_Combo()
        Me.JS_Label12 = New Libs.JS_Label()
        Me.txtProvinceName = New Libs.JS_TextBox()
        Me.cmbProvinceID = New Libs.JS_Combo()
        Me.JS_Label11 = New Libs.JS_Label()
        Me.txtMobile = New Libs.JS_TextBox()
        Me.JS_Label9 = New Libs.JS_Label()
        Me.txtEmail = New Libs.JS_TextBox()
        Me.JS_Label10 = New Libs.JS_Label()
        Me.txtTitle = New Libs.JS_TextBox()
        Me.JS_Label7 = New Libs.JS_Label()
        Me.txtContact = New Libs.JS_TextBox()
        Me.JS_Label8 = New Libs.JS_Label()
        Me.txtFax = New Libs.JS_TextBox()
        Me.JS_Label6 = New Libs.JS_Label()
        Me.txtTel = New Libs.JS_TextBox()
        Me.JS_Label5 = New Libs.JS_Label()
        Me.txtTaxCode = New Libs.JS_TextBox()
        Me.JS_Label4 = New Libs.JS_Label()
        Me.txtAddr = New Libs.JS_TextBox()
        Me.JS_Label3 = New Libs.JS_Label()
        Me.chkIsDepart = New Libs.JS_CheckBox()
        Me.chkIsEmployee = New Libs.JS_CheckBox()
        Me.chkIsVendor = New Libs.JS_CheckBox()
        Me.btnReID = New Libs.JS_Button()
        Me.chkIsLocked = New Libs.JS_CheckBox()
        Me.chkIsCustomer = New Libs.JS_CheckBox()
        Me.txtObjectName = New Libs.JS_TextBox()
        Me.JS_Label2 = New Libs.JS_Label()
        Me.txtObjectID = New Libs.JS_TextBox()
        Me.JS_Label1 = New Libs.JS_Label()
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
        CType(Me.txtObjCateName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbObjCateID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProvinceName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbProvinceID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMobile.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmail.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtContact.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFax.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsDepart.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsEmployee.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsVendor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsLocked.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsCustomer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtObjectName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtObjectID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DockManager1
        '
        DockingContainer1.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(226, Byte), Integer))
        DockingContainer1.Appearance.Options.UseBackColor = True
        Me.DockManager1.Containers.AddRange(New DevExpress.XtraBars.Docking.DockingContainer() {DockingContainer1})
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
        Me.grbList.CaptionImageOptions.Image = Global.Normevel.Libs.My.Resources.Resources.right_16x16
        Me.grbList.Controls.Add(Me.flpLogs)
        Me.grbList.Controls.Add(Me.dgcList)
        Me.grbList.Controls.Add(Me.JS_ActionBar1)
        Me.grbList.Controls.Add(Me.JS_PanelControl1)
        ButtonImageOptions1.Image = Global.Normevel.Libs.My.Resources.Resources.left_16x16
        ButtonImageOptions2.Image = Global.Normevel.Libs.My.Resources.Resources.up2_16x16
        Me.grbList.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Tình trạng", False, ButtonImageOptions1, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "Tình trạng chứng từ", -1, True, Nothing, True, False, True, "Status", -1), New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Tasks and Logs", False, ButtonImageOptions2, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "Tasks and Logs", -1, True, Nothing, True, False, True, "Task", -1)})
        Me.grbList.CustomHeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.grbList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbList.IsCanEdit = False
        Me.grbList.Location = New System.Drawing.Point(0, 0)
        Me.grbList.Name = "grbList"
        Me.grbList.Size = New System.Drawing.Size(804, 561)
        Me.grbList.TabIndex = 0
        Me.grbList.Text = "DANH MỤC ĐỐI TƯỢNG"
        Me.grbList.Value = 0
        '
        'flpLogs
        '
        Me.flpLogs.Controls.Add(Me.JS_EntryLogs1)
        Me.flpLogs.Location = New System.Drawing.Point(14, 271)
        Me.flpLogs.Name = "flpLogs"
        Me.flpLogs.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.Bottom
        Me.flpLogs.Options.AnimationType = DevExpress.Utils.Win.PopupToolWindowAnimation.None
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
        Me.dgcList.Location = New System.Drawing.Point(496, 261)
        Me.dgcList.MainView = Me.dgvList
        Me.dgcList.Name = "dgcList"
        Me.dgcList.Size = New System.Drawing.Size(306, 200)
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
        Me.dgvList.SetFocusCol = CType(0, Short)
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
        Me.JS_ActionBar1.Location = New System.Drawing.Point(2, 217)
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
        Me.JS_PanelControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.JS_PanelControl1.Controls.Add(Me.txtObjCateName)
        Me.JS_PanelControl1.Controls.Add(Me.cmbObjCateID)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label12)
        Me.JS_PanelControl1.Controls.Add(Me.txtProvinceName)
        Me.JS_PanelControl1.Controls.Add(Me.cmbProvinceID)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label11)
        Me.JS_PanelControl1.Controls.Add(Me.txtMobile)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label9)
        Me.JS_PanelControl1.Controls.Add(Me.txtEmail)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label10)
        Me.JS_PanelControl1.Controls.Add(Me.txtTitle)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label7)
        Me.JS_PanelControl1.Controls.Add(Me.txtContact)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label8)
        Me.JS_PanelControl1.Controls.Add(Me.txtFax)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label6)
        Me.JS_PanelControl1.Controls.Add(Me.txtTel)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label5)
        Me.JS_PanelControl1.Controls.Add(Me.txtTaxCode)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label4)
        Me.JS_PanelControl1.Controls.Add(Me.txtAddr)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label3)
        Me.JS_PanelControl1.Controls.Add(Me.chkIsDepart)
        Me.JS_PanelControl1.Controls.Add(Me.chkIsEmployee)
        Me.JS_PanelControl1.Controls.Add(Me.chkIsVendor)
        Me.JS_PanelControl1.Controls.Add(Me.btnReID)
        Me.JS_PanelControl1.Controls.Add(Me.chkIsLocked)
        Me.JS_PanelControl1.Controls.Add(Me.chkIsCustomer)
        Me.JS_PanelControl1.Controls.Add(Me.txtObjectName)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label2)
        Me.JS_PanelControl1.Controls.Add(Me.txtObjectID)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label1)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(2, 30)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(800, 187)
        Me.JS_PanelControl1.TabIndex = 0
        Me.JS_PanelControl1.Value = 0
        '
        'txtObjCateName
        '
        Me.txtObjCateName.EditValue = ""
        Me.txtObjCateName.Enabled = False
        Me.txtObjCateName.EnterMoveNextControl = True
        Me.txtObjCateName.IsASCII = False
        Me.txtObjCateName.IsCanEdit = False
        Me.txtObjCateName.Location = New System.Drawing.Point(565, 130)
        Me.txtObjCateName.Name = "txtObjCateName"
        Me.txtObjCateName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObjCateName.Properties.Appearance.Options.UseFont = True
        Me.txtObjCateName.Properties.MaxLength = 20
        Me.txtObjCateName.Size = New System.Drawing.Size(219, 20)
        Me.txtObjCateName.TabIndex = 30
        '
        'cmbObjCateID
        '
        Me.cmbObjCateID.ComboID = ""
        Me.cmbObjCateID.DataSource = Nothing
        Me.cmbObjCateID.EditValue = ""
        Me.cmbObjCateID.EnterMoveNextControl = True
        Me.cmbObjCateID.IsCanEdit = True
        Me.cmbObjCateID.IsMenuHide = False
        Me.cmbObjCateID.Location = New System.Drawing.Point(565, 107)
        Me.cmbObjCateID.MenuID = ""
        Me.cmbObjCateID.Name = "cmbObjCateID"
        Me.cmbObjCateID.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbObjCateID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbObjCateID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbObjCateID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbObjCateID.Properties.Appearance.Options.UseFont = True
        Me.cmbObjCateID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.cmbObjCateID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbObjCateID.Properties.DropDownRows = 10
        Me.cmbObjCateID.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbObjCateID.Size = New System.Drawing.Size(100, 20)
        Me.cmbObjCateID.TabIndex = 29
        '
        'JS_Label12
        '
        Me.JS_Label12.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label12.Appearance.Options.UseFont = True
        Me.JS_Label12.Location = New System.Drawing.Point(473, 110)
        Me.JS_Label12.Name = "JS_Label12"
        Me.JS_Label12.Size = New System.Drawing.Size(85, 14)
        Me.JS_Label12.TabIndex = 28
        Me.JS_Label12.Text = "Nhóm đ.tượng:"
        '
        'txtProvinceName
        '
        Me.txtProvinceName.EditValue = ""
        Me.txtProvinceName.Enabled = False
        Me.txtProvinceName.EnterMoveNextControl = True
        Me.txtProvinceName.IsASCII = False
        Me.txtProvinceName.IsCanEdit = False
        Me.txtProvinceName.Location = New System.Drawing.Point(237, 84)
        Me.txtProvinceName.Name = "txtProvinceName"
        Me.txtProvinceName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProvinceName.Properties.Appearance.Options.UseFont = True
        Me.txtProvinceName.Properties.MaxLength = 20
        Me.txtProvinceName.Size = New System.Drawing.Size(230, 20)
        Me.txtProvinceName.TabIndex = 11
        '
        'cmbProvinceID
        '
        Me.cmbProvinceID.ComboID = ""
        Me.cmbProvinceID.DataSource = Nothing
        Me.cmbProvinceID.EditValue = ""
        Me.cmbProvinceID.EnterMoveNextControl = True
        Me.cmbProvinceID.IsCanEdit = True
        Me.cmbProvinceID.IsMenuHide = False
        Me.cmbProvinceID.Location = New System.Drawing.Point(107, 84)
        Me.cmbProvinceID.MenuID = ""
        Me.cmbProvinceID.Name = "cmbProvinceID"
        Me.cmbProvinceID.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbProvinceID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbProvinceID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbProvinceID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbProvinceID.Properties.Appearance.Options.UseFont = True
        Me.cmbProvinceID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.cmbProvinceID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbProvinceID.Properties.DropDownRows = 10
        Me.cmbProvinceID.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbProvinceID.Size = New System.Drawing.Size(124, 20)
        Me.cmbProvinceID.TabIndex = 10
        '
        'JS_Label11
        '
        Me.JS_Label11.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label11.Appearance.Options.UseFont = True
        Me.JS_Label11.Location = New System.Drawing.Point(12, 87)
        Me.JS_Label11.Name = "JS_Label11"
        Me.JS_Label11.Size = New System.Drawing.Size(90, 14)
        Me.JS_Label11.TabIndex = 9
        Me.JS_Label11.Text = "Tỉnh/thành phố:"
        '
        'txtMobile
        '
        Me.txtMobile.EditValue = ""
        Me.txtMobile.EnterMoveNextControl = True
        Me.txtMobile.IsASCII = False
        Me.txtMobile.IsCanEdit = True
        Me.txtMobile.Location = New System.Drawing.Point(107, 153)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMobile.Properties.Appearance.Options.UseFont = True
        Me.txtMobile.Properties.MaxLength = 100
        Me.txtMobile.Size = New System.Drawing.Size(360, 20)
        Me.txtMobile.TabIndex = 19
        '
        'JS_Label9
        '
        Me.JS_Label9.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label9.Appearance.Options.UseFont = True
        Me.JS_Label9.Location = New System.Drawing.Point(12, 156)
        Me.JS_Label9.Name = "JS_Label9"
        Me.JS_Label9.Size = New System.Drawing.Size(63, 14)
        Me.JS_Label9.TabIndex = 18
        Me.JS_Label9.Text = "Số di động:"
        '
        'txtEmail
        '
        Me.txtEmail.EditValue = ""
        Me.txtEmail.EnterMoveNextControl = True
        Me.txtEmail.IsASCII = False
        Me.txtEmail.IsCanEdit = True
        Me.txtEmail.Location = New System.Drawing.Point(107, 130)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Properties.Appearance.Options.UseFont = True
        Me.txtEmail.Properties.MaxLength = 100
        Me.txtEmail.Size = New System.Drawing.Size(360, 20)
        Me.txtEmail.TabIndex = 17
        '
        'JS_Label10
        '
        Me.JS_Label10.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label10.Appearance.Options.UseFont = True
        Me.JS_Label10.Location = New System.Drawing.Point(12, 133)
        Me.JS_Label10.Name = "JS_Label10"
        Me.JS_Label10.Size = New System.Drawing.Size(70, 14)
        Me.JS_Label10.TabIndex = 16
        Me.JS_Label10.Text = "Địa chỉ email:"
        '
        'txtTitle
        '
        Me.txtTitle.EditValue = ""
        Me.txtTitle.EnterMoveNextControl = True
        Me.txtTitle.IsASCII = False
        Me.txtTitle.IsCanEdit = True
        Me.txtTitle.Location = New System.Drawing.Point(334, 107)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitle.Properties.Appearance.Options.UseFont = True
        Me.txtTitle.Properties.MaxLength = 100
        Me.txtTitle.Size = New System.Drawing.Size(133, 20)
        Me.txtTitle.TabIndex = 15
        '
        'JS_Label7
        '
        Me.JS_Label7.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label7.Appearance.Options.UseFont = True
        Me.JS_Label7.Location = New System.Drawing.Point(263, 110)
        Me.JS_Label7.Name = "JS_Label7"
        Me.JS_Label7.Size = New System.Drawing.Size(63, 14)
        Me.JS_Label7.TabIndex = 14
        Me.JS_Label7.Text = "Chức danh:"
        '
        'txtContact
        '
        Me.txtContact.EditValue = ""
        Me.txtContact.EnterMoveNextControl = True
        Me.txtContact.IsASCII = False
        Me.txtContact.IsCanEdit = True
        Me.txtContact.Location = New System.Drawing.Point(107, 107)
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContact.Properties.Appearance.Options.UseFont = True
        Me.txtContact.Properties.MaxLength = 100
        Me.txtContact.Size = New System.Drawing.Size(150, 20)
        Me.txtContact.TabIndex = 13
        '
        'JS_Label8
        '
        Me.JS_Label8.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label8.Appearance.Options.UseFont = True
        Me.JS_Label8.Location = New System.Drawing.Point(12, 110)
        Me.JS_Label8.Name = "JS_Label8"
        Me.JS_Label8.Size = New System.Drawing.Size(76, 14)
        Me.JS_Label8.TabIndex = 12
        Me.JS_Label8.Text = "Người liên hệ:"
        '
        'txtFax
        '
        Me.txtFax.EditValue = ""
        Me.txtFax.EnterMoveNextControl = True
        Me.txtFax.IsASCII = False
        Me.txtFax.IsCanEdit = True
        Me.txtFax.Location = New System.Drawing.Point(500, 84)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFax.Properties.Appearance.Options.UseFont = True
        Me.txtFax.Properties.MaxLength = 50
        Me.txtFax.Size = New System.Drawing.Size(284, 20)
        Me.txtFax.TabIndex = 27
        '
        'JS_Label6
        '
        Me.JS_Label6.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label6.Appearance.Options.UseFont = True
        Me.JS_Label6.Location = New System.Drawing.Point(473, 87)
        Me.JS_Label6.Name = "JS_Label6"
        Me.JS_Label6.Size = New System.Drawing.Size(22, 14)
        Me.JS_Label6.TabIndex = 26
        Me.JS_Label6.Text = "Fax:"
        '
        'txtTel
        '
        Me.txtTel.EditValue = ""
        Me.txtTel.EnterMoveNextControl = True
        Me.txtTel.IsASCII = False
        Me.txtTel.IsCanEdit = True
        Me.txtTel.Location = New System.Drawing.Point(500, 61)
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTel.Properties.Appearance.Options.UseFont = True
        Me.txtTel.Properties.MaxLength = 50
        Me.txtTel.Size = New System.Drawing.Size(284, 20)
        Me.txtTel.TabIndex = 25
        '
        'JS_Label5
        '
        Me.JS_Label5.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label5.Appearance.Options.UseFont = True
        Me.JS_Label5.Location = New System.Drawing.Point(473, 64)
        Me.JS_Label5.Name = "JS_Label5"
        Me.JS_Label5.Size = New System.Drawing.Size(21, 14)
        Me.JS_Label5.TabIndex = 24
        Me.JS_Label5.Text = "Tel:"
        '
        'txtTaxCode
        '
        Me.txtTaxCode.EditValue = ""
        Me.txtTaxCode.EnterMoveNextControl = True
        Me.txtTaxCode.IsASCII = True
        Me.txtTaxCode.IsCanEdit = True
        Me.txtTaxCode.Location = New System.Drawing.Point(334, 15)
        Me.txtTaxCode.Name = "txtTaxCode"
        Me.txtTaxCode.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxCode.Properties.Appearance.Options.UseFont = True
        Me.txtTaxCode.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTaxCode.Properties.MaxLength = 20
        Me.txtTaxCode.Size = New System.Drawing.Size(133, 20)
        Me.txtTaxCode.TabIndex = 4
        '
        'JS_Label4
        '
        Me.JS_Label4.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label4.Appearance.Options.UseFont = True
        Me.JS_Label4.Location = New System.Drawing.Point(263, 18)
        Me.JS_Label4.Name = "JS_Label4"
        Me.JS_Label4.Size = New System.Drawing.Size(65, 14)
        Me.JS_Label4.TabIndex = 3
        Me.JS_Label4.Text = "Mã số thuế:"
        '
        'txtAddr
        '
        Me.txtAddr.EditValue = ""
        Me.txtAddr.EnterMoveNextControl = True
        Me.txtAddr.IsASCII = False
        Me.txtAddr.IsCanEdit = True
        Me.txtAddr.Location = New System.Drawing.Point(107, 61)
        Me.txtAddr.Name = "txtAddr"
        Me.txtAddr.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddr.Properties.Appearance.Options.UseFont = True
        Me.txtAddr.Properties.MaxLength = 250
        Me.txtAddr.Size = New System.Drawing.Size(360, 20)
        Me.txtAddr.TabIndex = 8
        '
        'JS_Label3
        '
        Me.JS_Label3.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label3.Appearance.Options.UseFont = True
        Me.JS_Label3.Location = New System.Drawing.Point(12, 64)
        Me.JS_Label3.Name = "JS_Label3"
        Me.JS_Label3.Size = New System.Drawing.Size(91, 14)
        Me.JS_Label3.TabIndex = 7
        Me.JS_Label3.Text = "Địa chỉ giao dịch:"
        '
        'chkIsDepart
        '
        Me.chkIsDepart.EnterMoveNextControl = True
        Me.chkIsDepart.IsCanEdit = True
        Me.chkIsDepart.Location = New System.Drawing.Point(611, 38)
        Me.chkIsDepart.Name = "chkIsDepart"
        Me.chkIsDepart.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsDepart.Properties.Appearance.Options.UseFont = True
        Me.chkIsDepart.Properties.AutoHeight = False
        Me.chkIsDepart.Properties.AutoWidth = True
        Me.chkIsDepart.Properties.Caption = "Bộ phận"
        Me.chkIsDepart.Size = New System.Drawing.Size(67, 20)
        Me.chkIsDepart.TabIndex = 23
        Me.chkIsDepart.Value = 0
        '
        'chkIsEmployee
        '
        Me.chkIsEmployee.EnterMoveNextControl = True
        Me.chkIsEmployee.IsCanEdit = True
        Me.chkIsEmployee.Location = New System.Drawing.Point(500, 38)
        Me.chkIsEmployee.Name = "chkIsEmployee"
        Me.chkIsEmployee.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsEmployee.Properties.Appearance.Options.UseFont = True
        Me.chkIsEmployee.Properties.AutoHeight = False
        Me.chkIsEmployee.Properties.AutoWidth = True
        Me.chkIsEmployee.Properties.Caption = "Nhân viên"
        Me.chkIsEmployee.Size = New System.Drawing.Size(76, 20)
        Me.chkIsEmployee.TabIndex = 22
        Me.chkIsEmployee.Value = 0
        '
        'chkIsVendor
        '
        Me.chkIsVendor.EnterMoveNextControl = True
        Me.chkIsVendor.IsCanEdit = True
        Me.chkIsVendor.Location = New System.Drawing.Point(611, 15)
        Me.chkIsVendor.Name = "chkIsVendor"
        Me.chkIsVendor.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsVendor.Properties.Appearance.Options.UseFont = True
        Me.chkIsVendor.Properties.AutoHeight = False
        Me.chkIsVendor.Properties.AutoWidth = True
        Me.chkIsVendor.Properties.Caption = "Nhà cung cấp"
        Me.chkIsVendor.Size = New System.Drawing.Size(97, 20)
        Me.chkIsVendor.TabIndex = 21
        Me.chkIsVendor.Value = 0
        '
        'btnReID
        '
        Me.btnReID.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReID.Appearance.Options.UseFont = True
        Me.btnReID.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Hide
        Me.btnReID.ImageOptions.Image = Global.Normevel.Libs.My.Resources.Resources.reverssort_16x16
        Me.btnReID.IsCanEdit = False
        Me.btnReID.Location = New System.Drawing.Point(237, 15)
        Me.btnReID.MenuStrip = Nothing
        Me.btnReID.Name = "btnReID"
        Me.btnReID.Size = New System.Drawing.Size(20, 20)
        Me.btnReID.TabIndex = 2
        '
        'chkIsLocked
        '
        Me.chkIsLocked.EnterMoveNextControl = True
        Me.chkIsLocked.IsCanEdit = True
        Me.chkIsLocked.Location = New System.Drawing.Point(735, 15)
        Me.chkIsLocked.Name = "chkIsLocked"
        Me.chkIsLocked.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsLocked.Properties.Appearance.Options.UseFont = True
        Me.chkIsLocked.Properties.AutoHeight = False
        Me.chkIsLocked.Properties.AutoWidth = True
        Me.chkIsLocked.Properties.Caption = "Khóa"
        Me.chkIsLocked.Size = New System.Drawing.Size(49, 20)
        Me.chkIsLocked.TabIndex = 31
        Me.chkIsLocked.Value = 0
        '
        'chkIsCustomer
        '
        Me.chkIsCustomer.EnterMoveNextControl = True
        Me.chkIsCustomer.IsCanEdit = True
        Me.chkIsCustomer.Location = New System.Drawing.Point(500, 15)
        Me.chkIsCustomer.Name = "chkIsCustomer"
        Me.chkIsCustomer.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsCustomer.Properties.Appearance.Options.UseFont = True
        Me.chkIsCustomer.Properties.AutoHeight = False
        Me.chkIsCustomer.Properties.AutoWidth = True
        Me.chkIsCustomer.Properties.Caption = "Khách hàng"
        Me.chkIsCustomer.Size = New System.Drawing.Size(86, 20)
        Me.chkIsCustomer.TabIndex = 20
        Me.chkIsCustomer.Value = 0
        '
        'txtObjectName
        '
        Me.txtObjectName.EditValue = ""
        Me.txtObjectName.EnterMoveNextControl = True
        Me.txtObjectName.IsASCII = False
        Me.txtObjectName.IsCanEdit = True
        Me.txtObjectName.Location = New System.Drawing.Point(107, 38)
        Me.txtObjectName.Name = "txtObjectName"
        Me.txtObjectName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObjectName.Properties.Appearance.Options.UseFont = True
        Me.txtObjectName.Properties.MaxLength = 250
        Me.txtObjectName.Size = New System.Drawing.Size(360, 20)
        Me.txtObjectName.TabIndex = 6
        '
        'JS_Label2
        '
        Me.JS_Label2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label2.Appearance.Options.UseFont = True
        Me.JS_Label2.Location = New System.Drawing.Point(12, 41)
        Me.JS_Label2.Name = "JS_Label2"
        Me.JS_Label2.Size = New System.Drawing.Size(84, 14)
        Me.JS_Label2.TabIndex = 5
        Me.JS_Label2.Text = "Tên đối tượng:"
        '
        'txtObjectID
        '
        Me.txtObjectID.EditValue = ""
        Me.txtObjectID.EnterMoveNextControl = True
        Me.txtObjectID.IsASCII = True
        Me.txtObjectID.IsCanEdit = True
        Me.txtObjectID.Location = New System.Drawing.Point(107, 15)
        Me.txtObjectID.Name = "txtObjectID"
        Me.txtObjectID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObjectID.Properties.Appearance.Options.UseFont = True
        Me.txtObjectID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtObjectID.Properties.MaxLength = 20
        Me.txtObjectID.Size = New System.Drawing.Size(124, 20)
        Me.txtObjectID.TabIndex = 1
        '
        'JS_Label1
        '
        Me.JS_Label1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label1.Appearance.Options.UseFont = True
        Me.JS_Label1.Location = New System.Drawing.Point(12, 18)
        Me.JS_Label1.Name = "JS_Label1"
        Me.JS_Label1.Size = New System.Drawing.Size(77, 14)
        Me.JS_Label1.TabIndex = 0
        Me.JS_Label1.Text = "Mã đối tượng:"
        '
        'CL_frmObjectList
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1084, 561)
        Me.Controls.Add(Me.grbList)
        Me.Controls.Add(Me.DockPanel1)
        Me.Name = "CL_frmObjectList"
        Me.Padding = New System.Windows.Forms.Padding(0)
        Me.Text = "Danh mục Đối tượng"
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
        CType(Me.txtObjCateName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbObjCateID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProvinceName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbProvinceID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMobile.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmail.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtContact.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFax.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsDepart.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsEmployee.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsVendor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsLocked.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsCustomer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtObjectName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtObjectID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents chkIsCustomer As JS_CheckBox
    Friend WithEvents txtObjectName As JS_TextBox
    Friend WithEvents JS_Label2 As JS_Label
    Friend WithEvents txtObjectID As JS_TextBox
    Friend WithEvents JS_Label1 As JS_Label
    Friend WithEvents btnReID As JS_Button
    Friend WithEvents txtMobile As JS_TextBox
    Friend WithEvents JS_Label9 As JS_Label
    Friend WithEvents txtEmail As JS_TextBox
    Friend WithEvents JS_Label10 As JS_Label
    Friend WithEvents txtTitle As JS_TextBox
    Friend WithEvents JS_Label7 As JS_Label
    Friend WithEvents txtContact As JS_TextBox
    Friend WithEvents JS_Label8 As JS_Label
    Friend WithEvents txtFax As JS_TextBox
    Friend WithEvents JS_Label6 As JS_Label
    Friend WithEvents txtTel As JS_TextBox
    Friend WithEvents JS_Label5 As JS_Label
    Friend WithEvents txtTaxCode As JS_TextBox
    Friend WithEvents JS_Label4 As JS_Label
    Friend WithEvents txtAddr As JS_TextBox
    Friend WithEvents JS_Label3 As JS_Label
    Friend WithEvents chkIsDepart As JS_CheckBox
    Friend WithEvents chkIsEmployee As JS_CheckBox
    Friend WithEvents chkIsVendor As JS_CheckBox
    Friend WithEvents txtProvinceName As JS_TextBox
    Friend WithEvents cmbProvinceID As JS_Combo
    Friend WithEvents JS_Label11 As JS_Label
    Friend WithEvents flpLogs As DevExpress.Utils.FlyoutPanel
    Friend WithEvents JS_EntryLogs1 As JS_EntryLogs
    Friend WithEvents txtObjCateName As JS_TextBox
    Friend WithEvents cmbObjCateID As JS_Combo
    Friend WithEvents JS_Label12 As JS_Label
End Class
