<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AD_frmMain
    Inherits DevExpress.XtraEditors.XtraForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AD_frmMain))
        Me.DockManager1 = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barStatus = New DevExpress.XtraBars.Bar()
        Me.btnDashboard = New DevExpress.XtraBars.BarButtonItem()
        Me.nudSum = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemCalcEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.btnSession = New DevExpress.XtraBars.BarButtonItem()
        Me.btnLogin = New DevExpress.XtraBars.BarButtonItem()
        Me.btnData = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSkin = New DevExpress.XtraBars.SkinBarSubItem()
        Me.btnSettings = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.lblMsg = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarHeaderItem1 = New DevExpress.XtraBars.BarHeaderItem()
        Me.BarHeaderItem2 = New DevExpress.XtraBars.BarHeaderItem()
        Me.dockMenu = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel1_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.AD_ucMenu1 = New AD_ucMenu()
        Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.XtraTabbedMdiManager1 = New DevExpress.XtraTabbedMdi.XtraTabbedMdiManager(Me.components)
        Me.bgrWorker = New System.ComponentModel.BackgroundWorker()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.flpLeft = New DevExpress.Utils.FlyoutPanel()
        Me.btnStart = New JS_Button()
        Me.btnReport = New JS_Button()
        Me.btnMenu2 = New JS_Button()
        Me.btnReload = New JS_Button()
        Me.btnMenu1 = New JS_Button()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCalcEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.dockMenu.SuspendLayout()
        Me.DockPanel1_Container.SuspendLayout()
        CType(Me.XtraTabbedMdiManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flpLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpLeft.SuspendLayout()
        Me.SuspendLayout()
        '
        'DockManager1
        '
        Me.DockManager1.Form = Me
        Me.DockManager1.MenuManager = Me.BarManager1
        Me.DockManager1.RootPanels.AddRange(New DevExpress.XtraBars.Docking.DockPanel() {Me.dockMenu})
        Me.DockManager1.TopZIndexControls.AddRange(New String() {"DevExpress.XtraBars.BarDockControl", "DevExpress.XtraBars.StandaloneBarDockControl", "System.Windows.Forms.StatusBar", "System.Windows.Forms.MenuStrip", "System.Windows.Forms.StatusStrip", "DevExpress.XtraBars.Ribbon.RibbonStatusBar", "DevExpress.XtraBars.Ribbon.RibbonControl", "DevExpress.XtraBars.Navigation.OfficeNavigationBar", "DevExpress.XtraBars.Navigation.TileNavPane", "DevExpress.XtraBars.TabFormControl"})
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.barStatus})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockManager = Me.DockManager1
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarHeaderItem1, Me.btnSkin, Me.BarStaticItem1, Me.btnData, Me.btnLogin, Me.btnSession, Me.nudSum, Me.BarHeaderItem2, Me.lblMsg, Me.btnDashboard, Me.btnSettings})
        Me.BarManager1.MaxItemId = 12
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCalcEdit1})
        Me.BarManager1.StatusBar = Me.barStatus
        '
        'barStatus
        '
        Me.barStatus.BarAppearance.Normal.Options.UseImage = True
        Me.barStatus.BarName = "Status bar"
        Me.barStatus.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.barStatus.DockCol = 0
        Me.barStatus.DockRow = 0
        Me.barStatus.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.barStatus.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnDashboard, True), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, Me.nudSum, "", False, True, True, 139), New DevExpress.XtraBars.LinkPersistInfo(Me.btnSession), New DevExpress.XtraBars.LinkPersistInfo(Me.btnLogin), New DevExpress.XtraBars.LinkPersistInfo(Me.btnData), New DevExpress.XtraBars.LinkPersistInfo(Me.btnSkin), New DevExpress.XtraBars.LinkPersistInfo(Me.btnSettings), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.lblMsg)})
        Me.barStatus.OptionsBar.AllowQuickCustomization = False
        Me.barStatus.OptionsBar.DisableCustomization = True
        Me.barStatus.OptionsBar.DrawDragBorder = False
        Me.barStatus.OptionsBar.UseWholeRow = True
        Me.barStatus.Text = "Status bar"
        '
        'btnDashboard
        '
        Me.btnDashboard.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.btnDashboard.Caption = "Dashboard"
        Me.btnDashboard.Id = 10
        Me.btnDashboard.ImageOptions.Image = My.Resources.Resources.column2_16x16
        Me.btnDashboard.ImageOptions.LargeImage = My.Resources.Resources.column2_32x32
        Me.btnDashboard.Name = "btnDashboard"
        Me.btnDashboard.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'nudSum
        '
        Me.nudSum.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.nudSum.Caption = "Summary"
        Me.nudSum.Edit = Me.RepositoryItemCalcEdit1
        Me.nudSum.Id = 7
        Me.nudSum.Name = "nudSum"
        '
        'RepositoryItemCalcEdit1
        '
        Me.RepositoryItemCalcEdit1.AutoHeight = False
        Me.RepositoryItemCalcEdit1.Name = "RepositoryItemCalcEdit1"
        Me.RepositoryItemCalcEdit1.ReadOnly = True
        '
        'btnSession
        '
        Me.btnSession.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.btnSession.Caption = "Phiên làm việc"
        Me.btnSession.Id = 6
        Me.btnSession.ImageOptions.Image = My.Resources.Resources.fullextent_16x16
        Me.btnSession.ImageOptions.LargeImage = My.Resources.Resources.fullextent_32x32
        Me.btnSession.Name = "btnSession"
        Me.btnSession.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnLogin
        '
        Me.btnLogin.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.btnLogin.Caption = "UserName"
        Me.btnLogin.Id = 5
        Me.btnLogin.ImageOptions.Image = My.Resources.Resources.customer_16x16
        Me.btnLogin.ImageOptions.LargeImage = My.Resources.Resources.customer_32x32
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnData
        '
        Me.btnData.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.btnData.Caption = "Data"
        Me.btnData.Id = 4
        Me.btnData.ImageOptions.Image = CType(resources.GetObject("btnData.ImageOptions.Image"), System.Drawing.Image)
        Me.btnData.ItemAppearance.Normal.Options.UseImage = True
        Me.btnData.ItemAppearance.Normal.Options.UseTextOptions = True
        Me.btnData.Name = "btnData"
        Me.btnData.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnSkin
        '
        Me.btnSkin.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.btnSkin.Caption = "Skin"
        Me.btnSkin.Id = 2
        Me.btnSkin.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.btnSkin.ImageOptions.Image = My.Resources.Resources.up2_16x16
        Me.btnSkin.ImageOptions.LargeImage = My.Resources.Resources.up2_32x32
        Me.btnSkin.ItemAppearance.Normal.Options.UseImage = True
        Me.btnSkin.ItemInMenuAppearance.Normal.Options.UseImage = True
        Me.btnSkin.MenuDrawMode = DevExpress.XtraBars.MenuDrawMode.LargeImagesText
        Me.btnSkin.Name = "btnSkin"
        Me.btnSkin.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.btnSkin.ShowMenuCaption = True
        '
        'btnSettings
        '
        Me.btnSettings.Id = 11
        Me.btnSettings.ImageOptions.Image = My.Resources.Resources.ide_16x16
        Me.btnSettings.ImageOptions.LargeImage = My.Resources.Resources.ide_32x32
        Me.btnSettings.Name = "btnSettings"
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Caption = "Status"
        Me.BarStaticItem1.Id = 3
        Me.BarStaticItem1.Name = "BarStaticItem1"
        '
        'lblMsg
        '
        Me.lblMsg.Id = 9
        Me.lblMsg.ItemAppearance.Normal.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.lblMsg.ItemAppearance.Normal.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.ItemAppearance.Normal.Options.UseFont = True
        Me.lblMsg.ItemAppearance.Normal.Options.UseForeColor = True
        Me.lblMsg.Name = "lblMsg"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(925, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 489)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(925, 27)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 489)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(925, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 489)
        '
        'BarHeaderItem1
        '
        Me.BarHeaderItem1.Caption = "BarHeaderItem1"
        Me.BarHeaderItem1.Id = 0
        Me.BarHeaderItem1.Name = "BarHeaderItem1"
        '
        'BarHeaderItem2
        '
        Me.BarHeaderItem2.Id = 8
        Me.BarHeaderItem2.Name = "BarHeaderItem2"
        '
        'dockMenu
        '
        Me.dockMenu.Controls.Add(Me.DockPanel1_Container)
        Me.dockMenu.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left
        Me.dockMenu.ID = New System.Guid("e3a040f5-fab9-46e0-a8ee-6cfd15b87283")
        Me.dockMenu.Location = New System.Drawing.Point(0, 0)
        Me.dockMenu.Name = "dockMenu"
        Me.dockMenu.Options.AllowDockAsTabbedDocument = False
        Me.dockMenu.Options.AllowDockBottom = False
        Me.dockMenu.Options.AllowDockFill = False
        Me.dockMenu.Options.AllowDockRight = False
        Me.dockMenu.Options.AllowDockTop = False
        Me.dockMenu.Options.AllowFloating = False
        Me.dockMenu.Options.FloatOnDblClick = False
        Me.dockMenu.Options.ShowCloseButton = False
        Me.dockMenu.Options.ShowMaximizeButton = False
        Me.dockMenu.OriginalSize = New System.Drawing.Size(250, 200)
        Me.dockMenu.Size = New System.Drawing.Size(250, 489)
        Me.dockMenu.Text = "Menu"
        '
        'DockPanel1_Container
        '
        Me.DockPanel1_Container.Controls.Add(Me.AD_ucMenu1)
        Me.DockPanel1_Container.Location = New System.Drawing.Point(4, 23)
        Me.DockPanel1_Container.Name = "DockPanel1_Container"
        Me.DockPanel1_Container.Size = New System.Drawing.Size(241, 462)
        Me.DockPanel1_Container.TabIndex = 0
        '
        'AD_ucMenu1
        '
        Me.AD_ucMenu1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AD_ucMenu1.Location = New System.Drawing.Point(0, 0)
        Me.AD_ucMenu1.Name = "AD_ucMenu1"
        Me.AD_ucMenu1.Size = New System.Drawing.Size(241, 462)
        Me.AD_ucMenu1.TabIndex = 0
        '
        'DefaultLookAndFeel1
        '
        Me.DefaultLookAndFeel1.EnableBonusSkins = True
        Me.DefaultLookAndFeel1.LookAndFeel.SkinName = "DevExpress Style"
        '
        'XtraTabbedMdiManager1
        '
        Me.XtraTabbedMdiManager1.AllowDragDrop = DevExpress.Utils.DefaultBoolean.[False]
        Me.XtraTabbedMdiManager1.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.XtraTabbedMdiManager1.Appearance.Options.UseImage = True
        Me.XtraTabbedMdiManager1.ClosePageButtonShowMode = DevExpress.XtraTab.ClosePageButtonShowMode.InAllTabPageHeaders
        Me.XtraTabbedMdiManager1.CloseTabOnMiddleClick = DevExpress.XtraTabbedMdi.CloseTabOnMiddleClick.OnMouseUp
        Me.XtraTabbedMdiManager1.FloatOnDoubleClick = DevExpress.Utils.DefaultBoolean.[False]
        Me.XtraTabbedMdiManager1.FloatOnDrag = DevExpress.Utils.DefaultBoolean.[False]
        Me.XtraTabbedMdiManager1.HeaderButtons = CType(((DevExpress.XtraTab.TabButtons.Prev Or DevExpress.XtraTab.TabButtons.Next) _
            Or DevExpress.XtraTab.TabButtons.Close), DevExpress.XtraTab.TabButtons)
        Me.XtraTabbedMdiManager1.HeaderButtonsShowMode = DevExpress.XtraTab.TabButtonShowMode.Never
        Me.XtraTabbedMdiManager1.MdiParent = Me
        Me.XtraTabbedMdiManager1.PageImagePosition = DevExpress.XtraTab.TabPageImagePosition.Far
        Me.XtraTabbedMdiManager1.SetNextMdiChildMode = DevExpress.XtraTabbedMdi.SetNextMdiChildMode.Windows
        Me.XtraTabbedMdiManager1.ShowHeaderFocus = DevExpress.Utils.DefaultBoolean.[True]
        Me.XtraTabbedMdiManager1.ShowToolTips = DevExpress.Utils.DefaultBoolean.[True]
        '
        'bgrWorker
        '
        Me.bgrWorker.WorkerReportsProgress = True
        Me.bgrWorker.WorkerSupportsCancellation = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 5000
        '
        'flpLeft
        '
        Me.flpLeft.Controls.Add(Me.btnStart)
        Me.flpLeft.Controls.Add(Me.btnReport)
        Me.flpLeft.Controls.Add(Me.btnMenu2)
        Me.flpLeft.Controls.Add(Me.btnReload)
        Me.flpLeft.Controls.Add(Me.btnMenu1)
        Me.flpLeft.Location = New System.Drawing.Point(294, 23)
        Me.flpLeft.Name = "flpLeft"
        Me.flpLeft.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.TopRight
        Me.flpLeft.Options.CloseOnOuterClick = True
        Me.flpLeft.OwnerControl = Me.dockMenu
        Me.flpLeft.ParentForm = Me
        Me.flpLeft.Size = New System.Drawing.Size(150, 298)
        Me.flpLeft.TabIndex = 0
        '
        'btnStart
        '
        Me.btnStart.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStart.Appearance.Options.UseFont = True
        Me.btnStart.Appearance.Options.UseTextOptions = True
        Me.btnStart.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.btnStart.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnStart.ImageOptions.Image = My.Resources.Resources.Notes2
        Me.btnStart.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.btnStart.IsCanEdit = False
        Me.btnStart.Location = New System.Drawing.Point(15, 14)
        Me.btnStart.MenuStrip = Nothing
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(120, 23)
        Me.btnStart.TabIndex = 0
        Me.btnStart.Text = "Menu tự chạy"
        Me.btnStart.ToolTip = "Menu tự chạy sau khi đăng nhập"
        '
        'btnReport
        '
        Me.btnReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReport.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReport.Appearance.Options.UseFont = True
        Me.btnReport.Appearance.Options.UseTextOptions = True
        Me.btnReport.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.btnReport.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnReport.ImageOptions.Image = My.Resources.Resources.Notes2
        Me.btnReport.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.btnReport.IsCanEdit = False
        Me.btnReport.Location = New System.Drawing.Point(15, 232)
        Me.btnReport.MenuStrip = Nothing
        Me.btnReport.Name = "btnReport"
        Me.btnReport.Size = New System.Drawing.Size(120, 23)
        Me.btnReport.TabIndex = 4
        Me.btnReport.Text = "Quản lý báo cáo"
        '
        'btnMenu2
        '
        Me.btnMenu2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMenu2.Appearance.Options.UseFont = True
        Me.btnMenu2.Appearance.Options.UseTextOptions = True
        Me.btnMenu2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.btnMenu2.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnMenu2.ImageOptions.Image = My.Resources.Resources.Notes2
        Me.btnMenu2.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.btnMenu2.IsCanEdit = False
        Me.btnMenu2.Location = New System.Drawing.Point(15, 72)
        Me.btnMenu2.MenuStrip = Nothing
        Me.btnMenu2.Name = "btnMenu2"
        Me.btnMenu2.Size = New System.Drawing.Size(120, 23)
        Me.btnMenu2.TabIndex = 2
        Me.btnMenu2.Text = "Tải lại cây menu"
        '
        'btnReload
        '
        Me.btnReload.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReload.Appearance.Options.UseFont = True
        Me.btnReload.Appearance.Options.UseTextOptions = True
        Me.btnReload.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.btnReload.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnReload.ImageOptions.Image = My.Resources.Resources.Notes2
        Me.btnReload.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.btnReload.IsCanEdit = False
        Me.btnReload.Location = New System.Drawing.Point(15, 43)
        Me.btnReload.MenuStrip = Nothing
        Me.btnReload.Name = "btnReload"
        Me.btnReload.Size = New System.Drawing.Size(120, 23)
        Me.btnReload.TabIndex = 1
        Me.btnReload.Text = "Tải lại thông số"
        '
        'btnMenu1
        '
        Me.btnMenu1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnMenu1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMenu1.Appearance.Options.UseFont = True
        Me.btnMenu1.Appearance.Options.UseTextOptions = True
        Me.btnMenu1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.btnMenu1.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnMenu1.ImageOptions.Image = My.Resources.Resources.Notes2
        Me.btnMenu1.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.btnMenu1.IsCanEdit = False
        Me.btnMenu1.Location = New System.Drawing.Point(15, 203)
        Me.btnMenu1.MenuStrip = Nothing
        Me.btnMenu1.Name = "btnMenu1"
        Me.btnMenu1.Size = New System.Drawing.Size(120, 23)
        Me.btnMenu1.TabIndex = 3
        Me.btnMenu1.Text = "Hiệu chỉnh menu"
        '
        'AD_frmMain
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(925, 516)
        Me.Controls.Add(Me.flpLeft)
        Me.Controls.Add(Me.dockMenu)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.IconOptions.Image = My.Resources.Resources.Glossy_WMS_Logistics_Analytics_Icon_64
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.Name = "AD_frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Phần mềm quản lý bảo hành"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCalcEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.dockMenu.ResumeLayout(False)
        Me.DockPanel1_Container.ResumeLayout(False)
        CType(Me.XtraTabbedMdiManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flpLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpLeft.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DockManager1 As DevExpress.XtraBars.Docking.DockManager
    Friend WithEvents dockMenu As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel1_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents DefaultLookAndFeel1 As DevExpress.LookAndFeel.DefaultLookAndFeel
    Friend WithEvents XtraTabbedMdiManager1 As DevExpress.XtraTabbedMdi.XtraTabbedMdiManager
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barStatus As DevExpress.XtraBars.Bar
    Friend WithEvents BarHeaderItem1 As DevExpress.XtraBars.BarHeaderItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents btnSkin As DevExpress.XtraBars.SkinBarSubItem
    Friend WithEvents btnData As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents nudSum As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemCalcEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents btnSession As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnLogin As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents lblMsg As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarHeaderItem2 As DevExpress.XtraBars.BarHeaderItem
    Friend WithEvents AD_ucMenu1 As AD_ucMenu
    Friend WithEvents bgrWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnDashboard As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents flpLeft As DevExpress.Utils.FlyoutPanel
    Friend WithEvents btnMenu1 As JS_Button
    Friend WithEvents btnSettings As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnReload As JS_Button
    Friend WithEvents btnMenu2 As JS_Button
    Friend WithEvents btnReport As JS_Button
    Friend WithEvents btnStart As JS_Button

End Class
