<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AD_frmUserList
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
        Dim ButtonImageOptions3 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Dim ButtonImageOptions4 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Me.DockManager1 = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.DockPanel1 = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel1_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.flpAllow = New DevExpress.Utils.FlyoutPanel()
        Me.dgcList = New Normevel.Libs.JS_GridControl()
        Me.dgvList = New Normevel.Libs.JS_GridView()
        Me.JS_FindBar1 = New Normevel.Libs.JS_FindBar()
        Me.JS_PanelControl1 = New Normevel.Libs.JS_PanelControl()
        Me.cmbUserGrpID = New Normevel.Libs.JS_Combo()
        Me.JS_Label1 = New Normevel.Libs.JS_Label()
        Me.btnID = New Normevel.Libs.JS_Button()
        Me.cmbBranchID = New Normevel.Libs.JS_Combo()
        Me.LabelControl11 = New Normevel.Libs.JS_Label()
        Me.btnReset = New Normevel.Libs.JS_Button()
        Me.chkIsLocked = New Normevel.Libs.JS_CheckBox()
        Me.chkIsAdmin = New Normevel.Libs.JS_CheckBox()
        Me.txtUserPass2 = New Normevel.Libs.JS_TextBox()
        Me.LabelControl5 = New Normevel.Libs.JS_Label()
        Me.txtUserPass1 = New Normevel.Libs.JS_TextBox()
        Me.LabelControl4 = New Normevel.Libs.JS_Label()
        Me.txtEmailAddr = New Normevel.Libs.JS_TextBox()
        Me.LabelControl3 = New Normevel.Libs.JS_Label()
        Me.txtUserName = New Normevel.Libs.JS_TextBox()
        Me.LabelControl2 = New Normevel.Libs.JS_Label()
        Me.txtUserID = New Normevel.Libs.JS_TextBox()
        Me.LabelControl1 = New Normevel.Libs.JS_Label()
        Me.grbList = New Normevel.Libs.JS_GroupControl()
        Me.JS_ActionBar1 = New Normevel.Libs.JS_ActionBar()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockPanel1.SuspendLayout()
        Me.DockPanel1_Container.SuspendLayout()
        CType(Me.flpAllow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgcList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl1.SuspendLayout()
        CType(Me.cmbUserGrpID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBranchID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsLocked.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsAdmin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUserPass2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUserPass1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmailAddr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUserName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUserID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grbList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbList.SuspendLayout()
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
        Me.DockPanel1_Container.Controls.Add(Me.flpAllow)
        Me.DockPanel1_Container.Controls.Add(Me.JS_FindBar1)
        Me.DockPanel1_Container.Location = New System.Drawing.Point(4, 26)
        Me.DockPanel1_Container.Name = "DockPanel1_Container"
        Me.DockPanel1_Container.Size = New System.Drawing.Size(273, 700)
        Me.DockPanel1_Container.TabIndex = 0
        '
        'flpAllow
        '
        Me.flpAllow.Location = New System.Drawing.Point(35, 100)
        Me.flpAllow.Name = "flpAllow"
        Me.flpAllow.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.Center
        Me.flpAllow.Options.AnimationType = DevExpress.Utils.Win.PopupToolWindowAnimation.None
        Me.flpAllow.OwnerControl = Me.dgcList
        Me.flpAllow.ParentForm = Me
        Me.flpAllow.Size = New System.Drawing.Size(200, 150)
        Me.flpAllow.TabIndex = 1
        '
        'dgcList
        '
        Me.dgcList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgcList.Location = New System.Drawing.Point(2, 195)
        Me.dgcList.MainView = Me.dgvList
        Me.dgcList.Name = "dgcList"
        Me.dgcList.Size = New System.Drawing.Size(1066, 532)
        Me.dgcList.TabIndex = 2
        Me.dgcList.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvList})
        '
        'dgvList
        '
        Me.dgvList.CheckSelection = Nothing
        Me.dgvList.ColumnCheck = Nothing
        Me.dgvList.GridControl = Me.dgcList
        Me.dgvList.GridID = Nothing
        Me.dgvList.IsCopyRight = False
        Me.dgvList.IsCustomSelection = False
        Me.dgvList.IsEnterFocus = False
        Me.dgvList.IsRowHeader = True
        Me.dgvList.MenuID = ""
        Me.dgvList.MouseMoving = False
        Me.dgvList.Name = "dgvList"
        Me.dgvList.SetFocusCol = 0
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
        'JS_PanelControl1
        '
        Me.JS_PanelControl1.Controls.Add(Me.cmbUserGrpID)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label1)
        Me.JS_PanelControl1.Controls.Add(Me.btnID)
        Me.JS_PanelControl1.Controls.Add(Me.cmbBranchID)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl11)
        Me.JS_PanelControl1.Controls.Add(Me.btnReset)
        Me.JS_PanelControl1.Controls.Add(Me.chkIsLocked)
        Me.JS_PanelControl1.Controls.Add(Me.chkIsAdmin)
        Me.JS_PanelControl1.Controls.Add(Me.txtUserPass2)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl5)
        Me.JS_PanelControl1.Controls.Add(Me.txtUserPass1)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl4)
        Me.JS_PanelControl1.Controls.Add(Me.txtEmailAddr)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl3)
        Me.JS_PanelControl1.Controls.Add(Me.txtUserName)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl2)
        Me.JS_PanelControl1.Controls.Add(Me.txtUserID)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl1)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(2, 24)
        Me.JS_PanelControl1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 8)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(1066, 133)
        Me.JS_PanelControl1.TabIndex = 0
        Me.JS_PanelControl1.Value = 0
        '
        'cmbUserGrpID
        '
        Me.cmbUserGrpID.ComboID = Nothing
        Me.cmbUserGrpID.DataSource = Nothing
        Me.cmbUserGrpID.EditValue = ""
        Me.cmbUserGrpID.EnterMoveNextControl = True
        Me.cmbUserGrpID.IsCanEdit = True
        Me.cmbUserGrpID.IsMenuHide = False
        Me.cmbUserGrpID.Location = New System.Drawing.Point(463, 10)
        Me.cmbUserGrpID.MenuID = ""
        Me.cmbUserGrpID.Name = "cmbUserGrpID"
        Me.cmbUserGrpID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbUserGrpID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbUserGrpID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUserGrpID.Properties.Appearance.Options.UseFont = True
        Me.cmbUserGrpID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbUserGrpID.Properties.CharacterCasing = CharacterCasing.Upper
        Me.cmbUserGrpID.Properties.MaxLength = 5
        Me.cmbUserGrpID.Properties.NullText = ""
        Me.cmbUserGrpID.Size = New System.Drawing.Size(94, 20)
        Me.cmbUserGrpID.TabIndex = 6
        '
        'JS_Label1
        '
        Me.JS_Label1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label1.Appearance.Options.UseFont = True
        Me.JS_Label1.Location = New System.Drawing.Point(421, 13)
        Me.JS_Label1.Name = "JS_Label1"
        Me.JS_Label1.Size = New System.Drawing.Size(36, 14)
        Me.JS_Label1.TabIndex = 5
        Me.JS_Label1.Text = "Nhóm:"
        '
        'btnID
        '
        Me.btnID.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnID.Appearance.Options.UseFont = True
        Me.btnID.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Hide
        Me.btnID.ImageOptions.Image = My.Resources.Resources.reverssort_16x16
        Me.btnID.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnID.IsCanEdit = False
        Me.btnID.Location = New System.Drawing.Point(240, 10)
        Me.btnID.MenuStrip = Nothing
        Me.btnID.Name = "btnID"
        Me.btnID.Size = New System.Drawing.Size(20, 20)
        Me.btnID.TabIndex = 2
        Me.btnID.TabStop = False
        Me.btnID.ToolTip = "Đổi mã đơn vị"
        '
        'cmbBranchID
        '
        Me.cmbBranchID.ComboID = Nothing
        Me.cmbBranchID.DataSource = Nothing
        Me.cmbBranchID.EditValue = ""
        Me.cmbBranchID.EnterMoveNextControl = True
        Me.cmbBranchID.IsCanEdit = True
        Me.cmbBranchID.IsMenuHide = False
        Me.cmbBranchID.Location = New System.Drawing.Point(341, 10)
        Me.cmbBranchID.MenuID = ""
        Me.cmbBranchID.Name = "cmbBranchID"
        Me.cmbBranchID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbBranchID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbBranchID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBranchID.Properties.Appearance.Options.UseFont = True
        Me.cmbBranchID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBranchID.Properties.CharacterCasing = CharacterCasing.Upper
        Me.cmbBranchID.Properties.MaxLength = 5
        Me.cmbBranchID.Properties.NullText = ""
        Me.cmbBranchID.Size = New System.Drawing.Size(70, 20)
        Me.cmbBranchID.TabIndex = 4
        '
        'LabelControl11
        '
        Me.LabelControl11.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl11.Appearance.Options.UseFont = True
        Me.LabelControl11.Location = New System.Drawing.Point(268, 13)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(67, 14)
        Me.LabelControl11.TabIndex = 3
        Me.LabelControl11.Text = "Đơn vị (CN):"
        '
        'btnReset
        '
        Me.btnReset.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Hide
        Me.btnReset.IsCanEdit = False
        Me.btnReset.Location = New System.Drawing.Point(391, 79)
        Me.btnReset.MenuStrip = Nothing
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(20, 43)
        Me.btnReset.TabIndex = 15
        Me.btnReset.Text = "..."
        Me.btnReset.ToolTip = "Reset password"
        '
        'chkIsLocked
        '
        Me.chkIsLocked.EnterMoveNextControl = True
        Me.chkIsLocked.IsCanEdit = True
        Me.chkIsLocked.Location = New System.Drawing.Point(421, 56)
        Me.chkIsLocked.Name = "chkIsLocked"
        Me.chkIsLocked.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsLocked.Properties.Appearance.Options.UseFont = True
        Me.chkIsLocked.Properties.Caption = "Cấm sử dụng (Khóa)"
        Me.chkIsLocked.Size = New System.Drawing.Size(136, 20)
        Me.chkIsLocked.TabIndex = 17
        Me.chkIsLocked.Value = 0
        '
        'chkIsAdmin
        '
        Me.chkIsAdmin.EnterMoveNextControl = True
        Me.chkIsAdmin.IsCanEdit = True
        Me.chkIsAdmin.Location = New System.Drawing.Point(421, 34)
        Me.chkIsAdmin.Name = "chkIsAdmin"
        Me.chkIsAdmin.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsAdmin.Properties.Appearance.Options.UseFont = True
        Me.chkIsAdmin.Properties.AutoHeight = False
        Me.chkIsAdmin.Properties.AutoWidth = True
        Me.chkIsAdmin.Properties.Caption = "Tài khoản Quản trị"
        Me.chkIsAdmin.Size = New System.Drawing.Size(124, 19)
        Me.chkIsAdmin.TabIndex = 16
        Me.chkIsAdmin.Value = 0
        '
        'txtUserPass2
        '
        Me.txtUserPass2.EditValue = ""
        Me.txtUserPass2.EnterMoveNextControl = True
        Me.txtUserPass2.IsASCII = False
        Me.txtUserPass2.IsCanEdit = True
        Me.txtUserPass2.Location = New System.Drawing.Point(116, 102)
        Me.txtUserPass2.Name = "txtUserPass2"
        Me.txtUserPass2.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserPass2.Properties.Appearance.Options.UseFont = True
        Me.txtUserPass2.Properties.MaxLength = 20
        Me.txtUserPass2.Properties.UseSystemPasswordChar = True
        Me.txtUserPass2.Size = New System.Drawing.Size(269, 20)
        Me.txtUserPass2.TabIndex = 14
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl5.Appearance.Options.UseFont = True
        Me.LabelControl5.Location = New System.Drawing.Point(16, 105)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(54, 14)
        Me.LabelControl5.TabIndex = 13
        Me.LabelControl5.Text = "Xác nhận:"
        '
        'txtUserPass1
        '
        Me.txtUserPass1.EditValue = ""
        Me.txtUserPass1.EnterMoveNextControl = True
        Me.txtUserPass1.IsASCII = False
        Me.txtUserPass1.IsCanEdit = True
        Me.txtUserPass1.Location = New System.Drawing.Point(116, 79)
        Me.txtUserPass1.Name = "txtUserPass1"
        Me.txtUserPass1.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserPass1.Properties.Appearance.Options.UseFont = True
        Me.txtUserPass1.Properties.MaxLength = 20
        Me.txtUserPass1.Properties.UseSystemPasswordChar = True
        Me.txtUserPass1.Size = New System.Drawing.Size(269, 20)
        Me.txtUserPass1.TabIndex = 12
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl4.Appearance.Options.UseFont = True
        Me.LabelControl4.Location = New System.Drawing.Point(16, 82)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(54, 14)
        Me.LabelControl4.TabIndex = 11
        Me.LabelControl4.Text = "Mật khẩu:"
        '
        'txtEmailAddr
        '
        Me.txtEmailAddr.EditValue = ""
        Me.txtEmailAddr.EnterMoveNextControl = True
        Me.txtEmailAddr.IsASCII = False
        Me.txtEmailAddr.IsCanEdit = True
        Me.txtEmailAddr.Location = New System.Drawing.Point(116, 56)
        Me.txtEmailAddr.Name = "txtEmailAddr"
        Me.txtEmailAddr.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailAddr.Properties.Appearance.Options.UseFont = True
        Me.txtEmailAddr.Properties.CharacterCasing = CharacterCasing.Lower
        Me.txtEmailAddr.Size = New System.Drawing.Size(295, 20)
        Me.txtEmailAddr.TabIndex = 10
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.Location = New System.Drawing.Point(16, 59)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(70, 14)
        Me.LabelControl3.TabIndex = 9
        Me.LabelControl3.Text = "Địa chỉ Email:"
        '
        'txtUserName
        '
        Me.txtUserName.EditValue = ""
        Me.txtUserName.EnterMoveNextControl = True
        Me.txtUserName.IsASCII = False
        Me.txtUserName.IsCanEdit = True
        Me.txtUserName.Location = New System.Drawing.Point(116, 33)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserName.Properties.Appearance.Options.UseFont = True
        Me.txtUserName.Properties.MaxLength = 100
        Me.txtUserName.Size = New System.Drawing.Size(295, 20)
        Me.txtUserName.TabIndex = 8
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Location = New System.Drawing.Point(16, 36)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(80, 14)
        Me.LabelControl2.TabIndex = 7
        Me.LabelControl2.Text = "Tên tài khoản:"
        '
        'txtUserID
        '
        Me.txtUserID.EditValue = ""
        Me.txtUserID.EnterMoveNextControl = True
        Me.txtUserID.IsASCII = True
        Me.txtUserID.IsCanEdit = True
        Me.txtUserID.Location = New System.Drawing.Point(116, 10)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserID.Properties.Appearance.Options.UseFont = True
        Me.txtUserID.Properties.CharacterCasing = CharacterCasing.Upper
        Me.txtUserID.Properties.MaxLength = 20
        Me.txtUserID.Size = New System.Drawing.Size(120, 20)
        Me.txtUserID.TabIndex = 1
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(16, 13)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(73, 14)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Mã tài khoản:"
        '
        'grbList
        '
        Me.grbList.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grbList.AppearanceCaption.Options.UseFont = True
        Me.grbList.CaptionImageOptions.Image = My.Resources.Resources.right_16x16
        Me.grbList.Controls.Add(Me.dgcList)
        Me.grbList.Controls.Add(Me.JS_ActionBar1)
        Me.grbList.Controls.Add(Me.JS_PanelControl1)
        ButtonImageOptions3.Image = My.Resources.Resources.bopermission_16x16
        ButtonImageOptions4.Image = My.Resources.Resources.mapit_16x16
        Me.grbList.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Cấp quyền danh mục", False, ButtonImageOptions3, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "Cấp quyền danh mục", -1, True, Nothing, True, False, False, "Allow", -1), New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("", True, ButtonImageOptions4, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "Chia Line kết nối cho User", -1, True, Nothing, True, False, True, "Line", -1)})
        Me.grbList.CustomHeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.BeforeText
        Me.grbList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbList.IsCanEdit = False
        Me.grbList.Location = New System.Drawing.Point(0, 0)
        Me.grbList.Name = "grbList"
        Me.grbList.Size = New System.Drawing.Size(1070, 729)
        Me.grbList.TabIndex = 0
        Me.grbList.Text = "TÀI KHOẢN NGƯỜI DÙNG"
        Me.grbList.Value = 0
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
        Me.JS_ActionBar1.Location = New System.Drawing.Point(2, 157)
        Me.JS_ActionBar1.Name = "JS_ActionBar1"
        Me.JS_ActionBar1.NaviEnable = True
        Me.JS_ActionBar1.NaviVisible = True
        Me.JS_ActionBar1.PrintEnable = True
        Me.JS_ActionBar1.PrintImage = My.Resources.Resources.Print2
        Me.JS_ActionBar1.PrintText = "Xem/In"
        Me.JS_ActionBar1.PrintVisible = True
        Me.JS_ActionBar1.SaveEnable = True
        Me.JS_ActionBar1.SaveImage = My.Resources.Resources.Save
        Me.JS_ActionBar1.SaveText = "Lưu"
        Me.JS_ActionBar1.SaveVisible = True
        Me.JS_ActionBar1.Size = New System.Drawing.Size(1066, 38)
        Me.JS_ActionBar1.TabIndex = 1
        Me.JS_ActionBar1.UndoEnable = True
        Me.JS_ActionBar1.UndoImage = My.Resources.Resources.Back
        Me.JS_ActionBar1.UndoText = "Khôi phục"
        Me.JS_ActionBar1.UndoVisible = True
        '
        'AD_frmUserList
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1350, 729)
        Me.Controls.Add(Me.grbList)
        Me.Controls.Add(Me.DockPanel1)
        Me.Name = "AD_frmUserList"
        Me.Padding = New System.Windows.Forms.Padding(0)
        Me.Text = "Tài khoản người dùng"
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockPanel1.ResumeLayout(False)
        Me.DockPanel1_Container.ResumeLayout(False)
        CType(Me.flpAllow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgcList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl1.ResumeLayout(False)
        Me.JS_PanelControl1.PerformLayout()
        CType(Me.cmbUserGrpID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBranchID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsLocked.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsAdmin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUserPass2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUserPass1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmailAddr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUserName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUserID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grbList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbList.ResumeLayout(False)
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
    Friend WithEvents btnID As JS_Button
    Friend WithEvents cmbBranchID As JS_Combo
    Friend WithEvents LabelControl11 As JS_Label
    Friend WithEvents btnReset As JS_Button
    Friend WithEvents chkIsLocked As JS_CheckBox
    Friend WithEvents chkIsAdmin As JS_CheckBox
    Friend WithEvents txtUserPass2 As JS_TextBox
    Friend WithEvents LabelControl5 As JS_Label
    Friend WithEvents txtUserPass1 As JS_TextBox
    Friend WithEvents LabelControl4 As JS_Label
    Friend WithEvents txtEmailAddr As JS_TextBox
    Friend WithEvents LabelControl3 As JS_Label
    Friend WithEvents txtUserName As JS_TextBox
    Friend WithEvents LabelControl2 As JS_Label
    Friend WithEvents txtUserID As JS_TextBox
    Friend WithEvents LabelControl1 As JS_Label
    Friend WithEvents flpAllow As DevExpress.Utils.FlyoutPanel
    Friend WithEvents cmbUserGrpID As JS_Combo
    Friend WithEvents JS_Label1 As JS_Label
End Class
