<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CD_rptDebtTrial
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
        Me.DockManager1 = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.DockPanel1 = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel1_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.JS_PrintBar1 = New Normevel.Libs.JS_PrintBar()
        Me.JS_BranchListed = New Normevel.Libs.JS_PrintListed()
        Me.JS_PeriodDate1 = New Normevel.Libs.JS_PeriodDate()
        Me.JS_PanelControl1 = New Normevel.Libs.JS_PanelControl()
        Me.tabGrid = New DevExpress.XtraTab.XtraTabControl()
        Me.pageGrid = New DevExpress.XtraTab.XtraTabPage()
        Me.dgcGrid = New Normevel.Libs.JS_GridControl()
        Me.dgbGrid = New Normevel.Libs.JS_GridBanded()
        Me.JS_ObjectList = New Normevel.Libs.JS_PrintListed()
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
        Me.DockPanel1.SavedSizeFactor = 0.0R
        Me.DockPanel1.Size = New System.Drawing.Size(370, 743)
        Me.DockPanel1.Text = "Tùy chọn in"
        '
        'DockPanel1_Container
        '
        Me.DockPanel1_Container.AutoScroll = True
        Me.DockPanel1_Container.Controls.Add(Me.JS_PrintBar1)
        Me.DockPanel1_Container.Controls.Add(Me.JS_ObjectList)
        Me.DockPanel1_Container.Controls.Add(Me.JS_BranchListed)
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
        Me.JS_PrintBar1.CloseImage = My.Resources.Resources.Home
        Me.JS_PrintBar1.CloseText = "Đóng"
        Me.JS_PrintBar1.CloseVisible = True
        Me.JS_PrintBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PrintBar1.GridEnable = True
        Me.JS_PrintBar1.GridImage = My.Resources.Resources.freezetoprow_16x16
        Me.JS_PrintBar1.GridText = "Xem lưới"
        Me.JS_PrintBar1.GridVisible = True
        Me.JS_PrintBar1.Location = New System.Drawing.Point(0, 170)
        Me.JS_PrintBar1.Msg = ""
        Me.JS_PrintBar1.Name = "JS_PrintBar1"
        Me.JS_PrintBar1.PivotEnable = True
        Me.JS_PrintBar1.PivotImage = My.Resources.Resources.BIS
        Me.JS_PrintBar1.PivotText = "Pivot"
        Me.JS_PrintBar1.PivotVisible = True
        Me.JS_PrintBar1.PrintEnable = True
        Me.JS_PrintBar1.PrintImage = My.Resources.Resources.Print2
        Me.JS_PrintBar1.PrintText = "Xem In"
        Me.JS_PrintBar1.PrintVisible = True
        Me.JS_PrintBar1.Size = New System.Drawing.Size(361, 38)
        Me.JS_PrintBar1.TabIndex = 6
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
        Me.JS_BranchListed.Location = New System.Drawing.Point(0, 58)
        Me.JS_BranchListed.Name = "JS_BranchListed"
        Me.JS_BranchListed.Size = New System.Drawing.Size(361, 56)
        Me.JS_BranchListed.TabIndex = 1
        Me.JS_BranchListed.TextName = "Chọn đơn vị:"
        Me.JS_BranchListed.TextTitle = "Đơn vị"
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
        'JS_ObjectList
        '
        Me.JS_ObjectList.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_ObjectList.Appearance.Options.UseFont = True
        Me.JS_ObjectList.ButtonChecked = False
        Me.JS_ObjectList.ButtonVisible = False
        Me.JS_ObjectList.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_ObjectList.IsAllowEdit = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.JS_ObjectList.IsAllowListed = True
        Me.JS_ObjectList.IsMultiSelect = True
        Me.JS_ObjectList.Location = New System.Drawing.Point(0, 114)
        Me.JS_ObjectList.Name = "JS_ObjectList"
        Me.JS_ObjectList.Size = New System.Drawing.Size(361, 56)
        Me.JS_ObjectList.TabIndex = 7
        Me.JS_ObjectList.TextName = "Chọn đối tượng:"
        Me.JS_ObjectList.TextTitle = "Đối tượng"
        '
        'CD_rptDebtTrial
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1084, 749)
        Me.Controls.Add(Me.JS_PanelControl1)
        Me.Controls.Add(Me.DockPanel1)
        Me.Name = "CD_rptDebtTrial"
        Me.Text = "Cân đối công nợ"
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
    Friend WithEvents JS_BranchListed As JS_PrintListed
    Friend WithEvents JS_ObjectList As JS_PrintListed
End Class
