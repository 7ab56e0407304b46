<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AD_frmBranchList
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
        Me.DockManager1 = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.DockPanel1 = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel1_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.JS_FindBar1 = New Normevel.Libs.JS_FindBar()
        Me.grbList = New Normevel.Libs.JS_GroupControl()
        Me.dgcList = New Normevel.Libs.JS_GridControl()
        Me.dgvList = New Normevel.Libs.JS_GridView()
        Me.JS_ActionBar1 = New Normevel.Libs.JS_ActionBar()
        Me.JS_PanelControl1 = New Normevel.Libs.JS_PanelControl()
        Me.chkIsLocked = New Normevel.Libs.JS_CheckBox()
        Me.JS_Label1 = New Normevel.Libs.JS_Label()
        Me.txtPrintLine3 = New Normevel.Libs.JS_TextBox()
        Me.txtPrintLine2 = New Normevel.Libs.JS_TextBox()
        Me.txtPrintLine1 = New Normevel.Libs.JS_TextBox()
        Me.btnID = New Normevel.Libs.JS_Button()
        Me.btnDelImage = New Normevel.Libs.JS_Button()
        Me.btnUpImage = New Normevel.Libs.JS_Button()
        Me.txtCodeID = New Normevel.Libs.JS_TextBox()
        Me.LabelControl9 = New Normevel.Libs.JS_Label()
        Me.txtTitle = New Normevel.Libs.JS_TextBox()
        Me.LabelControl6 = New Normevel.Libs.JS_Label()
        Me.txtInsurCode = New Normevel.Libs.JS_TextBox()
        Me.txtWebsite = New Normevel.Libs.JS_TextBox()
        Me.txtFax = New Normevel.Libs.JS_TextBox()
        Me.txtTaxCode = New Normevel.Libs.JS_TextBox()
        Me.imgLogo = New DevExpress.XtraEditors.PictureEdit()
        Me.txtDirector = New Normevel.Libs.JS_TextBox()
        Me.LabelControl12 = New Normevel.Libs.JS_Label()
        Me.txtTel = New Normevel.Libs.JS_TextBox()
        Me.LabelControl11 = New Normevel.Libs.JS_Label()
        Me.LabelControl10 = New Normevel.Libs.JS_Label()
        Me.LabelControl8 = New Normevel.Libs.JS_Label()
        Me.txtBranchAddr = New Normevel.Libs.JS_TextBox()
        Me.LabelControl5 = New Normevel.Libs.JS_Label()
        Me.LabelControl4 = New Normevel.Libs.JS_Label()
        Me.txtEmail = New Normevel.Libs.JS_TextBox()
        Me.LabelControl3 = New Normevel.Libs.JS_Label()
        Me.txtBranchName = New Normevel.Libs.JS_TextBox()
        Me.LabelControl2 = New Normevel.Libs.JS_Label()
        Me.txtBranchID = New Normevel.Libs.JS_TextBox()
        Me.LabelControl1 = New Normevel.Libs.JS_Label()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockPanel1.SuspendLayout()
        Me.DockPanel1_Container.SuspendLayout()
        CType(Me.grbList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbList.SuspendLayout()
        CType(Me.dgcList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl1.SuspendLayout()
        CType(Me.chkIsLocked.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrintLine3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrintLine2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrintLine1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCodeID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInsurCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWebsite.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFax.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgLogo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDirector.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBranchAddr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmail.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBranchName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBranchID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.DockPanel1.SavedSizeFactor = 0R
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
        Me.grbList.Controls.Add(Me.dgcList)
        Me.grbList.Controls.Add(Me.JS_ActionBar1)
        Me.grbList.Controls.Add(Me.JS_PanelControl1)
        ButtonImageOptions1.Image = My.Resources.Resources.left_16x16
        ButtonImageOptions2.Image = My.Resources.Resources.up2_16x16
        Me.grbList.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Tình trạng", False, ButtonImageOptions1, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "Tình trạng chứng từ", -1, True, Nothing, True, False, True, "Status", -1), New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Tasks and Logs", False, ButtonImageOptions2, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "Tasks and Logs", -1, True, Nothing, True, False, True, "Task", -1)})
        Me.grbList.CustomHeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.BeforeText
        Me.grbList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbList.IsCanEdit = False
        Me.grbList.Location = New System.Drawing.Point(0, 0)
        Me.grbList.Name = "grbList"
        Me.grbList.Size = New System.Drawing.Size(1070, 729)
        Me.grbList.TabIndex = 0
        Me.grbList.Text = "ĐƠN VỊ - CHI NHÁNH"
        Me.grbList.Value = 0
        '
        'dgcList
        '
        Me.dgcList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgcList.Location = New System.Drawing.Point(2, 320)
        Me.dgcList.MainView = Me.dgvList
        Me.dgcList.Name = "dgcList"
        Me.dgcList.Size = New System.Drawing.Size(1066, 407)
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
        Me.JS_ActionBar1.Location = New System.Drawing.Point(2, 282)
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
        'JS_PanelControl1
        '
        Me.JS_PanelControl1.Controls.Add(Me.chkIsLocked)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label1)
        Me.JS_PanelControl1.Controls.Add(Me.txtPrintLine3)
        Me.JS_PanelControl1.Controls.Add(Me.txtPrintLine2)
        Me.JS_PanelControl1.Controls.Add(Me.txtPrintLine1)
        Me.JS_PanelControl1.Controls.Add(Me.btnID)
        Me.JS_PanelControl1.Controls.Add(Me.btnDelImage)
        Me.JS_PanelControl1.Controls.Add(Me.btnUpImage)
        Me.JS_PanelControl1.Controls.Add(Me.txtCodeID)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl9)
        Me.JS_PanelControl1.Controls.Add(Me.txtTitle)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl6)
        Me.JS_PanelControl1.Controls.Add(Me.txtInsurCode)
        Me.JS_PanelControl1.Controls.Add(Me.txtWebsite)
        Me.JS_PanelControl1.Controls.Add(Me.txtFax)
        Me.JS_PanelControl1.Controls.Add(Me.txtTaxCode)
        Me.JS_PanelControl1.Controls.Add(Me.imgLogo)
        Me.JS_PanelControl1.Controls.Add(Me.txtDirector)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl12)
        Me.JS_PanelControl1.Controls.Add(Me.txtTel)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl11)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl10)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl8)
        Me.JS_PanelControl1.Controls.Add(Me.txtBranchAddr)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl5)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl4)
        Me.JS_PanelControl1.Controls.Add(Me.txtEmail)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl3)
        Me.JS_PanelControl1.Controls.Add(Me.txtBranchName)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl2)
        Me.JS_PanelControl1.Controls.Add(Me.txtBranchID)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl1)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(2, 30)
        Me.JS_PanelControl1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 9)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(1066, 252)
        Me.JS_PanelControl1.TabIndex = 0
        Me.JS_PanelControl1.Value = 0
        '
        'chkIsLocked
        '
        Me.chkIsLocked.EnterMoveNextControl = True
        Me.chkIsLocked.IsCanEdit = True
        Me.chkIsLocked.Location = New System.Drawing.Point(493, 12)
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
        'JS_Label1
        '
        Me.JS_Label1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.JS_Label1.Location = New System.Drawing.Point(14, 172)
        Me.JS_Label1.Name = "JS_Label1"
        Me.JS_Label1.Size = New System.Drawing.Size(82, 67)
        Me.JS_Label1.TabIndex = 24
        Me.JS_Label1.Text = "Thông tin " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in báo cáo:"
        '
        'txtPrintLine3
        '
        Me.txtPrintLine3.EditValue = ""
        Me.txtPrintLine3.EnterMoveNextControl = True
        Me.txtPrintLine3.IsASCII = False
        Me.txtPrintLine3.IsCanEdit = True
        Me.txtPrintLine3.Location = New System.Drawing.Point(102, 219)
        Me.txtPrintLine3.Name = "txtPrintLine3"
        Me.txtPrintLine3.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintLine3.Properties.Appearance.Options.UseFont = True
        Me.txtPrintLine3.Properties.MaxLength = 250
        Me.txtPrintLine3.Size = New System.Drawing.Size(440, 20)
        Me.txtPrintLine3.TabIndex = 27
        '
        'txtPrintLine2
        '
        Me.txtPrintLine2.EditValue = ""
        Me.txtPrintLine2.EnterMoveNextControl = True
        Me.txtPrintLine2.IsASCII = False
        Me.txtPrintLine2.IsCanEdit = True
        Me.txtPrintLine2.Location = New System.Drawing.Point(102, 196)
        Me.txtPrintLine2.Name = "txtPrintLine2"
        Me.txtPrintLine2.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintLine2.Properties.Appearance.Options.UseFont = True
        Me.txtPrintLine2.Properties.MaxLength = 250
        Me.txtPrintLine2.Size = New System.Drawing.Size(440, 20)
        Me.txtPrintLine2.TabIndex = 26
        '
        'txtPrintLine1
        '
        Me.txtPrintLine1.EditValue = ""
        Me.txtPrintLine1.EnterMoveNextControl = True
        Me.txtPrintLine1.IsASCII = False
        Me.txtPrintLine1.IsCanEdit = True
        Me.txtPrintLine1.Location = New System.Drawing.Point(102, 173)
        Me.txtPrintLine1.Name = "txtPrintLine1"
        Me.txtPrintLine1.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintLine1.Properties.Appearance.Options.UseFont = True
        Me.txtPrintLine1.Properties.MaxLength = 250
        Me.txtPrintLine1.Size = New System.Drawing.Size(440, 20)
        Me.txtPrintLine1.TabIndex = 25
        '
        'btnID
        '
        Me.btnID.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnID.Appearance.Options.UseFont = True
        Me.btnID.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnID.ImageOptions.Image = My.Resources.Resources.reverssort_16x16
        Me.btnID.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.btnID.IsCanEdit = False
        Me.btnID.Location = New System.Drawing.Point(283, 12)
        Me.btnID.MenuStrip = Nothing
        Me.btnID.Name = "btnID"
        Me.btnID.Size = New System.Drawing.Size(20, 20)
        Me.btnID.TabIndex = 3
        Me.btnID.TabStop = False
        Me.btnID.ToolTip = "Đổi mã đơn vị"
        '
        'btnDelImage
        '
        Me.btnDelImage.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnDelImage.ImageOptions.Image = My.Resources.Resources.Del
        Me.btnDelImage.IsCanEdit = True
        Me.btnDelImage.Location = New System.Drawing.Point(631, 150)
        Me.btnDelImage.MenuStrip = Nothing
        Me.btnDelImage.Name = "btnDelImage"
        Me.btnDelImage.Size = New System.Drawing.Size(79, 25)
        Me.btnDelImage.TabIndex = 30
        Me.btnDelImage.Text = "Xóa Hình"
        '
        'btnUpImage
        '
        Me.btnUpImage.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnUpImage.ImageOptions.Image = My.Resources.Resources.Add
        Me.btnUpImage.IsCanEdit = True
        Me.btnUpImage.Location = New System.Drawing.Point(548, 150)
        Me.btnUpImage.MenuStrip = Nothing
        Me.btnUpImage.Name = "btnUpImage"
        Me.btnUpImage.Size = New System.Drawing.Size(79, 25)
        Me.btnUpImage.TabIndex = 29
        Me.btnUpImage.Text = "Up Hình"
        '
        'txtCodeID
        '
        Me.txtCodeID.EditValue = ""
        Me.txtCodeID.EnterMoveNextControl = True
        Me.txtCodeID.IsASCII = True
        Me.txtCodeID.IsCanEdit = True
        Me.txtCodeID.Location = New System.Drawing.Point(217, 12)
        Me.txtCodeID.Name = "txtCodeID"
        Me.txtCodeID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodeID.Properties.Appearance.Options.UseFont = True
        Me.txtCodeID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCodeID.Properties.MaxLength = 2
        Me.txtCodeID.Size = New System.Drawing.Size(60, 20)
        Me.txtCodeID.TabIndex = 2
        Me.txtCodeID.ToolTip = "Mã chứng từ: Dùng để đánh số chứng từ riêng cho từng đơn vị"
        '
        'LabelControl9
        '
        Me.LabelControl9.Location = New System.Drawing.Point(14, 130)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(65, 14)
        Me.LabelControl9.TabIndex = 16
        Me.LabelControl9.Text = "Mã số thuế:"
        '
        'txtTitle
        '
        Me.txtTitle.EditValue = ""
        Me.txtTitle.EnterMoveNextControl = True
        Me.txtTitle.IsASCII = False
        Me.txtTitle.IsCanEdit = True
        Me.txtTitle.Location = New System.Drawing.Point(369, 150)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitle.Properties.Appearance.Options.UseFont = True
        Me.txtTitle.Properties.MaxLength = 100
        Me.txtTitle.Size = New System.Drawing.Size(173, 20)
        Me.txtTitle.TabIndex = 23
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(289, 153)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(49, 14)
        Me.LabelControl6.TabIndex = 22
        Me.LabelControl6.Text = "Chức vụ:"
        '
        'txtInsurCode
        '
        Me.txtInsurCode.EditValue = ""
        Me.txtInsurCode.EnterMoveNextControl = True
        Me.txtInsurCode.IsASCII = False
        Me.txtInsurCode.IsCanEdit = True
        Me.txtInsurCode.Location = New System.Drawing.Point(369, 127)
        Me.txtInsurCode.Name = "txtInsurCode"
        Me.txtInsurCode.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInsurCode.Properties.Appearance.Options.UseFont = True
        Me.txtInsurCode.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtInsurCode.Properties.MaxLength = 50
        Me.txtInsurCode.Size = New System.Drawing.Size(173, 20)
        Me.txtInsurCode.TabIndex = 19
        '
        'txtWebsite
        '
        Me.txtWebsite.EditValue = ""
        Me.txtWebsite.EnterMoveNextControl = True
        Me.txtWebsite.IsASCII = False
        Me.txtWebsite.IsCanEdit = True
        Me.txtWebsite.Location = New System.Drawing.Point(369, 104)
        Me.txtWebsite.Name = "txtWebsite"
        Me.txtWebsite.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWebsite.Properties.Appearance.Options.UseFont = True
        Me.txtWebsite.Properties.MaxLength = 50
        Me.txtWebsite.Size = New System.Drawing.Size(173, 20)
        Me.txtWebsite.TabIndex = 15
        '
        'txtFax
        '
        Me.txtFax.EditValue = ""
        Me.txtFax.EnterMoveNextControl = True
        Me.txtFax.IsASCII = False
        Me.txtFax.IsCanEdit = True
        Me.txtFax.Location = New System.Drawing.Point(369, 81)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFax.Properties.Appearance.Options.UseFont = True
        Me.txtFax.Properties.MaxLength = 50
        Me.txtFax.Size = New System.Drawing.Size(173, 20)
        Me.txtFax.TabIndex = 11
        '
        'txtTaxCode
        '
        Me.txtTaxCode.EditValue = ""
        Me.txtTaxCode.EnterMoveNextControl = True
        Me.txtTaxCode.IsASCII = False
        Me.txtTaxCode.IsCanEdit = True
        Me.txtTaxCode.Location = New System.Drawing.Point(102, 127)
        Me.txtTaxCode.Name = "txtTaxCode"
        Me.txtTaxCode.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxCode.Properties.Appearance.Options.UseFont = True
        Me.txtTaxCode.Properties.MaxLength = 50
        Me.txtTaxCode.Size = New System.Drawing.Size(175, 20)
        Me.txtTaxCode.TabIndex = 17
        '
        'imgLogo
        '
        Me.imgLogo.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgLogo.Location = New System.Drawing.Point(548, 12)
        Me.imgLogo.Name = "imgLogo"
        Me.imgLogo.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.imgLogo.Properties.Appearance.Options.UseBackColor = True
        Me.imgLogo.Properties.ReadOnly = True
        Me.imgLogo.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.imgLogo.Properties.ShowMenu = False
        Me.imgLogo.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        Me.imgLogo.Size = New System.Drawing.Size(162, 135)
        Me.imgLogo.TabIndex = 28
        '
        'txtDirector
        '
        Me.txtDirector.EditValue = ""
        Me.txtDirector.EnterMoveNextControl = True
        Me.txtDirector.IsASCII = False
        Me.txtDirector.IsCanEdit = True
        Me.txtDirector.Location = New System.Drawing.Point(102, 150)
        Me.txtDirector.Name = "txtDirector"
        Me.txtDirector.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDirector.Properties.Appearance.Options.UseFont = True
        Me.txtDirector.Properties.MaxLength = 100
        Me.txtDirector.Size = New System.Drawing.Size(175, 20)
        Me.txtDirector.TabIndex = 21
        '
        'LabelControl12
        '
        Me.LabelControl12.Location = New System.Drawing.Point(14, 107)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(31, 14)
        Me.LabelControl12.TabIndex = 12
        Me.LabelControl12.Text = "Email:"
        '
        'txtTel
        '
        Me.txtTel.EditValue = ""
        Me.txtTel.EnterMoveNextControl = True
        Me.txtTel.IsASCII = False
        Me.txtTel.IsCanEdit = True
        Me.txtTel.Location = New System.Drawing.Point(102, 81)
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTel.Properties.Appearance.Options.UseFont = True
        Me.txtTel.Properties.MaxLength = 50
        Me.txtTel.Size = New System.Drawing.Size(175, 20)
        Me.txtTel.TabIndex = 9
        '
        'LabelControl11
        '
        Me.LabelControl11.Location = New System.Drawing.Point(14, 153)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(82, 14)
        Me.LabelControl11.TabIndex = 20
        Me.LabelControl11.Text = "Người đại diện:"
        '
        'LabelControl10
        '
        Me.LabelControl10.Location = New System.Drawing.Point(289, 130)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(69, 14)
        Me.LabelControl10.TabIndex = 18
        Me.LabelControl10.Text = "Mã số BHXH:"
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(289, 107)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(49, 14)
        Me.LabelControl8.TabIndex = 14
        Me.LabelControl8.Text = "Website:"
        '
        'txtBranchAddr
        '
        Me.txtBranchAddr.EditValue = ""
        Me.txtBranchAddr.EnterMoveNextControl = True
        Me.txtBranchAddr.IsASCII = False
        Me.txtBranchAddr.IsCanEdit = True
        Me.txtBranchAddr.Location = New System.Drawing.Point(102, 58)
        Me.txtBranchAddr.Name = "txtBranchAddr"
        Me.txtBranchAddr.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBranchAddr.Properties.Appearance.Options.UseFont = True
        Me.txtBranchAddr.Properties.MaxLength = 250
        Me.txtBranchAddr.Size = New System.Drawing.Size(440, 20)
        Me.txtBranchAddr.TabIndex = 7
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(289, 84)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(22, 14)
        Me.LabelControl5.TabIndex = 10
        Me.LabelControl5.Text = "Fax:"
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(14, 84)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(59, 14)
        Me.LabelControl4.TabIndex = 8
        Me.LabelControl4.Text = "Điện thoại:"
        '
        'txtEmail
        '
        Me.txtEmail.EditValue = ""
        Me.txtEmail.EnterMoveNextControl = True
        Me.txtEmail.IsASCII = False
        Me.txtEmail.IsCanEdit = True
        Me.txtEmail.Location = New System.Drawing.Point(102, 104)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Properties.Appearance.Options.UseFont = True
        Me.txtEmail.Properties.MaxLength = 50
        Me.txtEmail.Size = New System.Drawing.Size(175, 20)
        Me.txtEmail.TabIndex = 13
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(14, 61)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(39, 14)
        Me.LabelControl3.TabIndex = 6
        Me.LabelControl3.Text = "Địa chỉ:"
        '
        'txtBranchName
        '
        Me.txtBranchName.EditValue = ""
        Me.txtBranchName.EnterMoveNextControl = True
        Me.txtBranchName.IsASCII = False
        Me.txtBranchName.IsCanEdit = True
        Me.txtBranchName.Location = New System.Drawing.Point(102, 35)
        Me.txtBranchName.Name = "txtBranchName"
        Me.txtBranchName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBranchName.Properties.Appearance.Options.UseFont = True
        Me.txtBranchName.Properties.MaxLength = 250
        Me.txtBranchName.Size = New System.Drawing.Size(440, 20)
        Me.txtBranchName.TabIndex = 5
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(14, 38)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(63, 14)
        Me.LabelControl2.TabIndex = 4
        Me.LabelControl2.Tag = ""
        Me.LabelControl2.Text = "Tên đơn vị:"
        '
        'txtBranchID
        '
        Me.txtBranchID.EditValue = ""
        Me.txtBranchID.EnterMoveNextControl = True
        Me.txtBranchID.IsASCII = True
        Me.txtBranchID.IsCanEdit = True
        Me.txtBranchID.Location = New System.Drawing.Point(102, 12)
        Me.txtBranchID.Name = "txtBranchID"
        Me.txtBranchID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBranchID.Properties.Appearance.Options.UseFont = True
        Me.txtBranchID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBranchID.Properties.MaxLength = 5
        Me.txtBranchID.Size = New System.Drawing.Size(109, 20)
        Me.txtBranchID.TabIndex = 1
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(14, 15)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(56, 14)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Tag = ""
        Me.LabelControl1.Text = "Mã đơn vị:"
        '
        'AD_frmBranchList
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1350, 729)
        Me.Controls.Add(Me.grbList)
        Me.Controls.Add(Me.DockPanel1)
        Me.Name = "AD_frmBranchList"
        Me.Padding = New System.Windows.Forms.Padding(0)
        Me.Text = "Danh mục Đơn vị"
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockPanel1.ResumeLayout(False)
        Me.DockPanel1_Container.ResumeLayout(False)
        CType(Me.grbList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbList.ResumeLayout(False)
        CType(Me.dgcList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl1.ResumeLayout(False)
        Me.JS_PanelControl1.PerformLayout()
        CType(Me.chkIsLocked.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrintLine3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrintLine2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrintLine1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCodeID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInsurCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWebsite.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFax.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgLogo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDirector.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBranchAddr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmail.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBranchName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBranchID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents JS_Label1 As JS_Label
    Friend WithEvents txtPrintLine3 As JS_TextBox
    Friend WithEvents txtPrintLine2 As JS_TextBox
    Friend WithEvents txtPrintLine1 As JS_TextBox
    Friend WithEvents btnID As JS_Button
    Friend WithEvents btnDelImage As JS_Button
    Friend WithEvents btnUpImage As JS_Button
    Friend WithEvents txtCodeID As JS_TextBox
    Friend WithEvents LabelControl9 As JS_Label
    Friend WithEvents txtTitle As JS_TextBox
    Friend WithEvents LabelControl6 As JS_Label
    Friend WithEvents txtInsurCode As JS_TextBox
    Friend WithEvents txtWebsite As JS_TextBox
    Friend WithEvents txtFax As JS_TextBox
    Friend WithEvents txtTaxCode As JS_TextBox
    Friend WithEvents imgLogo As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents txtDirector As JS_TextBox
    Friend WithEvents LabelControl12 As JS_Label
    Friend WithEvents txtTel As JS_TextBox
    Friend WithEvents LabelControl11 As JS_Label
    Friend WithEvents LabelControl10 As JS_Label
    Friend WithEvents LabelControl8 As JS_Label
    Friend WithEvents txtBranchAddr As JS_TextBox
    Friend WithEvents LabelControl5 As JS_Label
    Friend WithEvents LabelControl4 As JS_Label
    Friend WithEvents txtEmail As JS_TextBox
    Friend WithEvents LabelControl3 As JS_Label
    Friend WithEvents txtBranchName As JS_TextBox
    Friend WithEvents LabelControl2 As JS_Label
    Friend WithEvents txtBranchID As JS_TextBox
    Friend WithEvents LabelControl1 As JS_Label
End Class
