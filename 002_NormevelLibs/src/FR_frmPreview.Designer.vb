<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FR_frmPreview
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
        Me.dgcList = New Normevel.Libs.JS_GridControl()
        Me.dgvList = New Normevel.Libs.JS_GridView()
        Me.JS_PanelControl1 = New Normevel.Libs.JS_PanelControl()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnEditor = New Normevel.Libs.JS_Button()
        Me.btnLoad = New Normevel.Libs.JS_Button()
        Me.lblMRowID = New Normevel.Libs.JS_Label()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnPrint = New Normevel.Libs.JS_Button()
        Me.grcTitle = New Normevel.Libs.JS_GroupControl()
        Me.prcFastReport = New FastReport.Preview.PreviewControl()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockPanel1.SuspendLayout()
        Me.DockPanel1_Container.SuspendLayout()
        CType(Me.dgcList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        CType(Me.grcTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grcTitle.SuspendLayout()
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
        Me.DockPanel1.Location = New System.Drawing.Point(0, 0)
        Me.DockPanel1.Name = "DockPanel1"
        Me.DockPanel1.Options.AllowDockAsTabbedDocument = False
        Me.DockPanel1.Options.AllowDockFill = False
        Me.DockPanel1.Options.FloatOnDblClick = False
        Me.DockPanel1.Options.ShowCloseButton = False
        Me.DockPanel1.Options.ShowMaximizeButton = False
        Me.DockPanel1.OriginalSize = New System.Drawing.Size(280, 200)
        Me.DockPanel1.SavedSizeFactor = 0R
        Me.DockPanel1.Size = New System.Drawing.Size(280, 729)
        Me.DockPanel1.Text = "Danh sách mẫu báo cáo"
        '
        'DockPanel1_Container
        '
        Me.DockPanel1_Container.AutoScroll = True
        Me.DockPanel1_Container.Controls.Add(Me.dgcList)
        Me.DockPanel1_Container.Controls.Add(Me.JS_PanelControl1)
        Me.DockPanel1_Container.Location = New System.Drawing.Point(4, 23)
        Me.DockPanel1_Container.Name = "DockPanel1_Container"
        Me.DockPanel1_Container.Size = New System.Drawing.Size(271, 702)
        Me.DockPanel1_Container.TabIndex = 0
        '
        'dgcList
        '
        Me.dgcList.Location = New System.Drawing.Point(45, 160)
        Me.dgcList.MainView = Me.dgvList
        Me.dgcList.Name = "dgcList"
        Me.dgcList.Size = New System.Drawing.Size(177, 116)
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
        'JS_PanelControl1
        '
        Me.JS_PanelControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.JS_PanelControl1.Controls.Add(Me.FlowLayoutPanel1)
        Me.JS_PanelControl1.Controls.Add(Me.FlowLayoutPanel2)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.JS_PanelControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(271, 25)
        Me.JS_PanelControl1.TabIndex = 1
        Me.JS_PanelControl1.Value = 0
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.btnEditor)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnLoad)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblMRowID)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(238, 25)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'btnEditor
        '
        Me.btnEditor.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnEditor.ImageOptions.Image = My.Resources.technology_16x16
        Me.btnEditor.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnEditor.IsCanEdit = False
        Me.btnEditor.Location = New System.Drawing.Point(2, 2)
        Me.btnEditor.Margin = New System.Windows.Forms.Padding(2)
        Me.btnEditor.MenuStrip = Nothing
        Me.btnEditor.Name = "btnEditor"
        Me.btnEditor.Size = New System.Drawing.Size(22, 20)
        Me.btnEditor.TabIndex = 0
        Me.btnEditor.ToolTip = "Add new a FastReport template"
        '
        'btnLoad
        '
        Me.btnLoad.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnLoad.ImageOptions.Image = My.Resources.reverssort_16x16
        Me.btnLoad.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnLoad.IsCanEdit = False
        Me.btnLoad.Location = New System.Drawing.Point(28, 2)
        Me.btnLoad.Margin = New System.Windows.Forms.Padding(2)
        Me.btnLoad.MenuStrip = Nothing
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(22, 20)
        Me.btnLoad.TabIndex = 3
        Me.btnLoad.ToolTip = "Refresh List of Report"
        '
        'lblMRowID
        '
        Me.lblMRowID.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.lblMRowID.Appearance.ForeColor = System.Drawing.Color.Transparent
        Me.lblMRowID.Appearance.Options.UseBackColor = True
        Me.lblMRowID.Appearance.Options.UseForeColor = True
        Me.lblMRowID.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblMRowID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMRowID.Location = New System.Drawing.Point(54, 2)
        Me.lblMRowID.LookAndFeel.UseDefaultLookAndFeel = False
        Me.lblMRowID.Margin = New System.Windows.Forms.Padding(2)
        Me.lblMRowID.Name = "lblMRowID"
        Me.lblMRowID.Size = New System.Drawing.Size(20, 20)
        Me.lblMRowID.TabIndex = 5
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.btnPrint)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(238, 0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(33, 25)
        Me.FlowLayoutPanel2.TabIndex = 1
        '
        'btnPrint
        '
        Me.btnPrint.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnPrint.ImageOptions.Image = My.Resources.Print2
        Me.btnPrint.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnPrint.IsCanEdit = False
        Me.btnPrint.Location = New System.Drawing.Point(9, 2)
        Me.btnPrint.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPrint.MenuStrip = Nothing
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(22, 20)
        Me.btnPrint.TabIndex = 4
        Me.btnPrint.ToolTip = "Print selected FastReport"
        '
        'grcTitle
        '
        Me.grcTitle.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grcTitle.AppearanceCaption.Options.UseFont = True
        Me.grcTitle.CaptionImageOptions.Image = My.Resources.right_16x16
        Me.grcTitle.Controls.Add(Me.prcFastReport)
        Me.grcTitle.CustomHeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.grcTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grcTitle.IsCanEdit = False
        Me.grcTitle.Location = New System.Drawing.Point(280, 0)
        Me.grcTitle.Name = "grcTitle"
        Me.grcTitle.Size = New System.Drawing.Size(1070, 729)
        Me.grcTitle.TabIndex = 0
        Me.grcTitle.Text = "TIÊU ĐỀ FORM"
        Me.grcTitle.Value = 0
        '
        'prcFastReport
        '
        Me.prcFastReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.prcFastReport.Buttons = CType(3765, FastReport.PreviewButtons)
        Me.prcFastReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.prcFastReport.FastScrolling = True
        Me.prcFastReport.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.prcFastReport.Location = New System.Drawing.Point(2, 30)
        Me.prcFastReport.Name = "prcFastReport"
        Me.prcFastReport.PageOffset = New System.Drawing.Point(10, 10)
        Me.prcFastReport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.prcFastReport.Size = New System.Drawing.Size(1066, 697)
        Me.prcFastReport.TabIndex = 4
        '
        'FR_frmPreview
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1350, 729)
        Me.Controls.Add(Me.grcTitle)
        Me.Controls.Add(Me.DockPanel1)
        Me.Name = "FR_frmPreview"
        Me.Padding = New System.Windows.Forms.Padding(0)
        Me.Text = "Báo cáo"
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockPanel1.ResumeLayout(False)
        Me.DockPanel1_Container.ResumeLayout(False)
        CType(Me.dgcList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl1.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        CType(Me.grcTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grcTitle.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DockManager1 As DevExpress.XtraBars.Docking.DockManager
    Friend WithEvents DockPanel1 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel1_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents grcTitle As JS_GroupControl
    Friend WithEvents JS_PanelControl1 As JS_PanelControl
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents btnEditor As JS_Button
    Friend WithEvents btnLoad As JS_Button
    Friend WithEvents btnPrint As JS_Button
    Friend WithEvents lblMRowID As JS_Label
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Friend WithEvents dgcList As JS_GridControl
    Friend WithEvents dgvList As JS_GridView
    Friend WithEvents prcFastReport As FastReport.Preview.PreviewControl
End Class
