<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WM_rptReturn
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
        Me.DockManager1 = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.DockPanel1 = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel1_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.JS_PrintBar1 = New Normevel.Libs.JS_PrintBar()
        Me.JS_ItemListed = New Normevel.Libs.JS_PrintListed()
        Me.JS_CateListed = New Normevel.Libs.JS_PrintListed()
        Me.JS_ObjectListed = New Normevel.Libs.JS_PrintListed()
        Me.JS_ObjCateList = New Normevel.Libs.JS_PrintListed()
        Me.JS_BranchListed = New Normevel.Libs.JS_PrintListed()
        Me.optKind = New Normevel.Libs.JS_Option3()
        Me.JS_PeriodDate1 = New Normevel.Libs.JS_PeriodDate()
        Me.JS_PanelControl1 = New Normevel.Libs.JS_PanelControl()
        Me.tabGrid = New DevExpress.XtraTab.XtraTabControl()
        Me.pageGrid = New DevExpress.XtraTab.XtraTabPage()
        Me.dgcGrid = New Normevel.Libs.JS_GridControl()
        Me.dgbGrid = New Normevel.Libs.JS_GridBanded()
        Me.JS_UserListed1 = New Normevel.Libs.JS_PrintListed()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockPanel1.SuspendLayout()
        Me.DockPanel1_Container.SuspendLayout()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl1.SuspendLayout()
        CType(Me.tabGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabGrid.SuspendLayout()
        Me.pageGrid.SuspendLayout()
        CType(Me.dgcGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgbGrid, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.DockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left
        Me.DockPanel1.ID = New System.Guid("0d30177e-116c-40f5-88ce-65f6e64017c0")
        Me.DockPanel1.Location = New System.Drawing.Point(3, 3)
        Me.DockPanel1.Name = "DockPanel1"
        Me.DockPanel1.Options.AllowDockAsTabbedDocument = False
        Me.DockPanel1.Options.AllowDockFill = False
        Me.DockPanel1.Options.ShowCloseButton = False
        Me.DockPanel1.OriginalSize = New System.Drawing.Size(370, 200)
        Me.DockPanel1.SavedSizeFactor = 0R
        Me.DockPanel1.Size = New System.Drawing.Size(370, 743)
        Me.DockPanel1.Text = "Tùy chọn in"
        '
        'DockPanel1_Container
        '
        Me.DockPanel1_Container.AutoScroll = True
        Me.DockPanel1_Container.Controls.Add(Me.JS_PrintBar1)
        Me.DockPanel1_Container.Controls.Add(Me.JS_UserListed1)
        Me.DockPanel1_Container.Controls.Add(Me.JS_ItemListed)
        Me.DockPanel1_Container.Controls.Add(Me.JS_CateListed)
        Me.DockPanel1_Container.Controls.Add(Me.JS_ObjectListed)
        Me.DockPanel1_Container.Controls.Add(Me.JS_ObjCateList)
        Me.DockPanel1_Container.Controls.Add(Me.JS_BranchListed)
        Me.DockPanel1_Container.Controls.Add(Me.optKind)
        Me.DockPanel1_Container.Controls.Add(Me.JS_PeriodDate1)
        Me.DockPanel1_Container.Location = New System.Drawing.Point(4, 23)
        Me.DockPanel1_Container.Name = "DockPanel1_Container"
        Me.DockPanel1_Container.Size = New System.Drawing.Size(361, 716)
        Me.DockPanel1_Container.TabIndex = 0
        '
        'JS_PrintBar1
        '
        Me.JS_PrintBar1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_PrintBar1.Appearance.Options.UseFont = True
        Me.JS_PrintBar1.CloseEnable = True
        Me.JS_PrintBar1.CloseImage = Global.Normevel.Libs.My.Resources.Resources.Home
        Me.JS_PrintBar1.CloseText = "Đóng"
        Me.JS_PrintBar1.CloseVisible = True
        Me.JS_PrintBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PrintBar1.GridEnable = True
        Me.JS_PrintBar1.GridImage = Global.Normevel.Libs.My.Resources.Resources.freezetoprow_16x16
        Me.JS_PrintBar1.GridText = "Xem lưới"
        Me.JS_PrintBar1.GridVisible = True
        Me.JS_PrintBar1.Location = New System.Drawing.Point(0, 448)
        Me.JS_PrintBar1.Msg = ""
        Me.JS_PrintBar1.Name = "JS_PrintBar1"
        Me.JS_PrintBar1.PivotEnable = True
        Me.JS_PrintBar1.PivotImage = Global.Normevel.Libs.My.Resources.Resources.BIS
        Me.JS_PrintBar1.PivotText = "Pivot"
        Me.JS_PrintBar1.PivotVisible = True
        Me.JS_PrintBar1.PrintEnable = True
        Me.JS_PrintBar1.PrintImage = Global.Normevel.Libs.My.Resources.Resources.Print2
        Me.JS_PrintBar1.PrintText = "Xem In"
        Me.JS_PrintBar1.PrintVisible = True
        Me.JS_PrintBar1.Size = New System.Drawing.Size(361, 38)
        Me.JS_PrintBar1.TabIndex = 6
        '
        'JS_ItemListed
        '
        Me.JS_ItemListed.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_ItemListed.Appearance.Options.UseFont = True
        Me.JS_ItemListed.ButtonChecked = False
        Me.JS_ItemListed.ButtonVisible = False
        Me.JS_ItemListed.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_ItemListed.IsAllowEdit = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.JS_ItemListed.IsAllowListed = True
        Me.JS_ItemListed.IsMultiSelect = True
        Me.JS_ItemListed.Location = New System.Drawing.Point(0, 336)
        Me.JS_ItemListed.Name = "JS_ItemListed"
        Me.JS_ItemListed.Size = New System.Drawing.Size(361, 56)
        Me.JS_ItemListed.TabIndex = 5
        Me.JS_ItemListed.TextName = "Chọn mặt hàng:"
        Me.JS_ItemListed.TextTitle = "Mặt hàng"
        '
        'JS_CateListed
        '
        Me.JS_CateListed.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_CateListed.Appearance.Options.UseFont = True
        Me.JS_CateListed.ButtonChecked = False
        Me.JS_CateListed.ButtonVisible = False
        Me.JS_CateListed.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_CateListed.IsAllowEdit = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.JS_CateListed.IsAllowListed = True
        Me.JS_CateListed.IsMultiSelect = True
        Me.JS_CateListed.Location = New System.Drawing.Point(0, 280)
        Me.JS_CateListed.Name = "JS_CateListed"
        Me.JS_CateListed.Size = New System.Drawing.Size(361, 56)
        Me.JS_CateListed.TabIndex = 4
        Me.JS_CateListed.TextName = "Chọn nhóm hàng:"
        Me.JS_CateListed.TextTitle = "Nhóm hàng"
        '
        'JS_ObjectListed
        '
        Me.JS_ObjectListed.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_ObjectListed.Appearance.Options.UseFont = True
        Me.JS_ObjectListed.ButtonChecked = False
        Me.JS_ObjectListed.ButtonVisible = False
        Me.JS_ObjectListed.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_ObjectListed.IsAllowEdit = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.JS_ObjectListed.IsAllowListed = True
        Me.JS_ObjectListed.IsMultiSelect = True
        Me.JS_ObjectListed.Location = New System.Drawing.Point(0, 224)
        Me.JS_ObjectListed.Name = "JS_ObjectListed"
        Me.JS_ObjectListed.Size = New System.Drawing.Size(361, 56)
        Me.JS_ObjectListed.TabIndex = 3
        Me.JS_ObjectListed.TextName = "Chọn đối tượng:"
        Me.JS_ObjectListed.TextTitle = "Đối tượng"
        '
        'JS_ObjCateList
        '
        Me.JS_ObjCateList.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_ObjCateList.Appearance.Options.UseFont = True
        Me.JS_ObjCateList.ButtonChecked = False
        Me.JS_ObjCateList.ButtonVisible = False
        Me.JS_ObjCateList.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_ObjCateList.IsAllowEdit = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.JS_ObjCateList.IsAllowListed = True
        Me.JS_ObjCateList.IsMultiSelect = True
        Me.JS_ObjCateList.Location = New System.Drawing.Point(0, 168)
        Me.JS_ObjCateList.Name = "JS_ObjCateList"
        Me.JS_ObjCateList.Size = New System.Drawing.Size(361, 56)
        Me.JS_ObjCateList.TabIndex = 8
        Me.JS_ObjCateList.TextName = "Chọn nhóm đ.t:"
        Me.JS_ObjCateList.TextTitle = "Nhóm đối tượng"
        '
        'JS_BranchListed
        '
        Me.JS_BranchListed.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_BranchListed.Appearance.Options.UseFont = True
        Me.JS_BranchListed.ButtonChecked = False
        Me.JS_BranchListed.ButtonVisible = False
        Me.JS_BranchListed.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_BranchListed.IsAllowEdit = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.JS_BranchListed.IsAllowListed = True
        Me.JS_BranchListed.IsMultiSelect = True
        Me.JS_BranchListed.Location = New System.Drawing.Point(0, 112)
        Me.JS_BranchListed.Name = "JS_BranchListed"
        Me.JS_BranchListed.Size = New System.Drawing.Size(361, 56)
        Me.JS_BranchListed.TabIndex = 2
        Me.JS_BranchListed.TextName = "Chọn đơn vị:"
        Me.JS_BranchListed.TextTitle = "Đơn vị"
        '
        'optKind
        '
        Me.optKind.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optKind.Appearance.Options.UseFont = True
        Me.optKind.Dock = System.Windows.Forms.DockStyle.Top
        Me.optKind.ItemsLayout = DevExpress.XtraEditors.RadioGroupItemsLayout.Column
        Me.optKind.Location = New System.Drawing.Point(0, 58)
        Me.optKind.Name = "optKind"
        Me.optKind.Size = New System.Drawing.Size(361, 54)
        Me.optKind.TabIndex = 1
        Me.optKind.TextOpt1 = "Tất cả"
        Me.optKind.TextOpt2 = "Bảo hành"
        Me.optKind.TextOpt3 = "Sửa chữa"
        Me.optKind.TextTitle = "Loại dịch vụ"
        Me.optKind.Value = 1
        '
        'JS_PeriodDate1
        '
        Me.JS_PeriodDate1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_PeriodDate1.Appearance.Options.UseFont = True
        Me.JS_PeriodDate1.Date1Enable = True
        Me.JS_PeriodDate1.Date2Enable = True
        Me.JS_PeriodDate1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PeriodDate1.iPeriodic = 0
        Me.JS_PeriodDate1.Location = New System.Drawing.Point(0, 0)
        Me.JS_PeriodDate1.Name = "JS_PeriodDate1"
        Me.JS_PeriodDate1.PeriodIDEnable = True
        Me.JS_PeriodDate1.Size = New System.Drawing.Size(361, 58)
        Me.JS_PeriodDate1.TabIndex = 0
        '
        'JS_PanelControl1
        '
        Me.JS_PanelControl1.Controls.Add(Me.tabGrid)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(373, 3)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(708, 743)
        Me.JS_PanelControl1.TabIndex = 0
        Me.JS_PanelControl1.Value = 0
        '
        'tabGrid
        '
        Me.tabGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabGrid.Location = New System.Drawing.Point(2, 2)
        Me.tabGrid.Name = "tabGrid"
        Me.tabGrid.SelectedTabPage = Me.pageGrid
        Me.tabGrid.Size = New System.Drawing.Size(704, 739)
        Me.tabGrid.TabIndex = 1
        Me.tabGrid.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.pageGrid})
        '
        'pageGrid
        '
        Me.pageGrid.Controls.Add(Me.dgcGrid)
        Me.pageGrid.Name = "pageGrid"
        Me.pageGrid.Size = New System.Drawing.Size(698, 710)
        Me.pageGrid.Text = "Xem lưới"
        '
        'dgcGrid
        '
        Me.dgcGrid.Location = New System.Drawing.Point(54, 55)
        Me.dgcGrid.MainView = Me.dgbGrid
        Me.dgcGrid.Name = "dgcGrid"
        Me.dgcGrid.Size = New System.Drawing.Size(489, 226)
        Me.dgcGrid.TabIndex = 0
        Me.dgcGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgbGrid})
        '
        'dgbGrid
        '
        Me.dgbGrid.CheckSelection = Nothing
        Me.dgbGrid.GridControl = Me.dgcGrid
        Me.dgbGrid.GridID = Nothing
        Me.dgbGrid.IsCustomSelection = False
        Me.dgbGrid.MenuID = ""
        Me.dgbGrid.Name = "dgbGrid"
        '
        'JS_UserListed1
        '
        Me.JS_UserListed1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_UserListed1.Appearance.Options.UseFont = True
        Me.JS_UserListed1.ButtonChecked = False
        Me.JS_UserListed1.ButtonVisible = False
        Me.JS_UserListed1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_UserListed1.IsAllowEdit = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.JS_UserListed1.IsAllowListed = True
        Me.JS_UserListed1.IsMultiSelect = True
        Me.JS_UserListed1.Location = New System.Drawing.Point(0, 392)
        Me.JS_UserListed1.Name = "JS_UserListed1"
        Me.JS_UserListed1.Size = New System.Drawing.Size(361, 56)
        Me.JS_UserListed1.TabIndex = 9
        Me.JS_UserListed1.TextName = "Chọn người lập:"
        Me.JS_UserListed1.TextTitle = "Người lập phiếu"
        '
        'WM_rptReturn
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1084, 749)
        Me.Controls.Add(Me.JS_PanelControl1)
        Me.Controls.Add(Me.DockPanel1)
        Me.Name = "WM_rptReturn"
        Me.Text = "Bảng kê hàng trả bảo hành"
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockPanel1.ResumeLayout(False)
        Me.DockPanel1_Container.ResumeLayout(False)
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl1.ResumeLayout(False)
        CType(Me.tabGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabGrid.ResumeLayout(False)
        Me.pageGrid.ResumeLayout(False)
        CType(Me.dgcGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgbGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DockManager1 As DevExpress.XtraBars.Docking.DockManager
    Friend WithEvents DockPanel1 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel1_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents JS_PanelControl1 As JS_PanelControl
    Friend WithEvents dgcGrid As JS_GridControl
    Friend WithEvents dgbGrid As JS_GridBanded
    Friend WithEvents tabGrid As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents pageGrid As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents JS_PrintBar1 As JS_PrintBar
    Friend WithEvents JS_PeriodDate1 As JS_PeriodDate
    Friend WithEvents JS_ObjectListed As JS_PrintListed
    Friend WithEvents JS_ItemListed As JS_PrintListed
    Friend WithEvents JS_CateListed As JS_PrintListed
    Friend WithEvents JS_BranchListed As JS_PrintListed
    Friend WithEvents optKind As JS_Option3
    Friend WithEvents JS_ObjCateList As JS_PrintListed
    Friend WithEvents JS_UserListed1 As JS_PrintListed
End Class
