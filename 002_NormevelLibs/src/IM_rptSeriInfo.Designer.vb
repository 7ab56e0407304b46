<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IM_rptSeriInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IM_rptSeriInfo))
        Me.JS_PanelControl1 = New JS_PanelControl()
        Me.lblSeri = New JS_Label()
        Me.txtWRowID = New JS_TextBox()
        Me.txtOwnerID = New JS_TextBox()
        Me.txtStoreID = New JS_TextBox()
        Me.nudSeriBal = New JS_CalcEdit()
        Me.JS_Label2 = New JS_Label()
        Me.txtSeriScan = New JS_TextButton()
        Me.JS_Label1 = New JS_Label()
        Me.dgcStore = New JS_GridControl()
        Me.dgvStore = New JS_GridView()
        Me.JS_PrintBar1 = New JS_PrintBar()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.page1 = New DevExpress.XtraTab.XtraTabPage()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.dgcWarr = New JS_GridControl()
        Me.dgvWarr = New JS_GridView()
        Me.dgcItem = New JS_GridControl()
        Me.dgvItem = New JS_GridView()
        Me.page2 = New DevExpress.XtraTab.XtraTabPage()
        Me.page3 = New DevExpress.XtraTab.XtraTabPage()
        Me.flpSeri = New DevExpress.Utils.FlyoutPanel()
        Me.dgcSeri = New JS_GridControl()
        Me.dgvSeri = New JS_GridView()
        Me.dgcSold = New JS_GridControl()
        Me.dgvSold = New JS_GridView()
        Me.txtSeriID = New JS_TextBox()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl1.SuspendLayout()
        CType(Me.txtWRowID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnerID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStoreID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSeriBal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSeriScan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgcStore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvStore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.page1.SuspendLayout()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.dgcWarr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvWarr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgcItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.page2.SuspendLayout()
        Me.page3.SuspendLayout()
        CType(Me.flpSeri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpSeri.SuspendLayout()
        CType(Me.dgcSeri, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSeri, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgcSold, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSold, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSeriID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'JS_PanelControl1
        '
        Me.JS_PanelControl1.Controls.Add(Me.txtSeriID)
        Me.JS_PanelControl1.Controls.Add(Me.lblSeri)
        Me.JS_PanelControl1.Controls.Add(Me.txtWRowID)
        Me.JS_PanelControl1.Controls.Add(Me.txtOwnerID)
        Me.JS_PanelControl1.Controls.Add(Me.txtStoreID)
        Me.JS_PanelControl1.Controls.Add(Me.nudSeriBal)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label2)
        Me.JS_PanelControl1.Controls.Add(Me.txtSeriScan)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label1)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(3, 3)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(927, 60)
        Me.JS_PanelControl1.TabIndex = 0
        Me.JS_PanelControl1.Value = 0
        '
        'lblSeri
        '
        Me.lblSeri.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeri.Appearance.Options.UseFont = True
        Me.lblSeri.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblSeri.Location = New System.Drawing.Point(73, 40)
        Me.lblSeri.Name = "lblSeri"
        Me.lblSeri.Size = New System.Drawing.Size(59, 14)
        Me.lblSeri.TabIndex = 8
        '
        'txtWRowID
        '
        Me.txtWRowID.EditValue = ""
        Me.txtWRowID.Enabled = False
        Me.txtWRowID.EnterMoveNextControl = True
        Me.txtWRowID.IsASCII = False
        Me.txtWRowID.IsCanEdit = False
        Me.txtWRowID.Location = New System.Drawing.Point(795, 20)
        Me.txtWRowID.Name = "txtWRowID"
        Me.txtWRowID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWRowID.Properties.Appearance.Options.UseFont = True
        Me.txtWRowID.Size = New System.Drawing.Size(46, 20)
        Me.txtWRowID.TabIndex = 7
        '
        'txtOwnerID
        '
        Me.txtOwnerID.EditValue = ""
        Me.txtOwnerID.Enabled = False
        Me.txtOwnerID.EnterMoveNextControl = True
        Me.txtOwnerID.IsASCII = False
        Me.txtOwnerID.IsCanEdit = False
        Me.txtOwnerID.Location = New System.Drawing.Point(639, 20)
        Me.txtOwnerID.Name = "txtOwnerID"
        Me.txtOwnerID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOwnerID.Properties.Appearance.Options.UseFont = True
        Me.txtOwnerID.Size = New System.Drawing.Size(150, 20)
        Me.txtOwnerID.TabIndex = 6
        '
        'txtStoreID
        '
        Me.txtStoreID.EditValue = ""
        Me.txtStoreID.Enabled = False
        Me.txtStoreID.EnterMoveNextControl = True
        Me.txtStoreID.IsASCII = False
        Me.txtStoreID.IsCanEdit = False
        Me.txtStoreID.Location = New System.Drawing.Point(533, 20)
        Me.txtStoreID.Name = "txtStoreID"
        Me.txtStoreID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoreID.Properties.Appearance.Options.UseFont = True
        Me.txtStoreID.Size = New System.Drawing.Size(100, 20)
        Me.txtStoreID.TabIndex = 5
        '
        'nudSeriBal
        '
        Me.nudSeriBal.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudSeriBal.Enabled = False
        Me.nudSeriBal.EnterMoveNextControl = True
        Me.nudSeriBal.FormatString = "N2"
        Me.nudSeriBal.IsCanEdit = False
        Me.nudSeriBal.Location = New System.Drawing.Point(467, 20)
        Me.nudSeriBal.MaxValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudSeriBal.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudSeriBal.Name = "nudSeriBal"
        Me.nudSeriBal.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.nudSeriBal.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudSeriBal.Properties.Appearance.Options.UseFont = True
        Me.nudSeriBal.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.nudSeriBal.Properties.DisplayFormat.FormatString = "N2"
        Me.nudSeriBal.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudSeriBal.Properties.EditFormat.FormatString = "N2"
        Me.nudSeriBal.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudSeriBal.Properties.ShowCloseButton = True
        Me.nudSeriBal.Size = New System.Drawing.Size(60, 20)
        Me.nudSeriBal.TabIndex = 4
        '
        'JS_Label2
        '
        Me.JS_Label2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label2.Appearance.Options.UseFont = True
        Me.JS_Label2.Location = New System.Drawing.Point(363, 23)
        Me.JS_Label2.Name = "JS_Label2"
        Me.JS_Label2.Size = New System.Drawing.Size(98, 14)
        Me.JS_Label2.TabIndex = 2
        Me.JS_Label2.Text = "Tồn kho tức thời:"
        '
        'txtSeriScan
        '
        Me.txtSeriScan.EditValue = ""
        Me.txtSeriScan.EnterMoveNextControl = True
        Me.txtSeriScan.IsASCII = False
        Me.txtSeriScan.IsCanEdit = False
        Me.txtSeriScan.Location = New System.Drawing.Point(73, 20)
        Me.txtSeriScan.Name = "txtSeriScan"
        Me.txtSeriScan.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSeriScan.Properties.Appearance.Options.UseFont = True
        Me.txtSeriScan.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtSeriScan.Size = New System.Drawing.Size(284, 20)
        Me.txtSeriScan.TabIndex = 1
        '
        'JS_Label1
        '
        Me.JS_Label1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label1.Appearance.Options.UseFont = True
        Me.JS_Label1.Location = New System.Drawing.Point(16, 23)
        Me.JS_Label1.Name = "JS_Label1"
        Me.JS_Label1.Size = New System.Drawing.Size(50, 14)
        Me.JS_Label1.TabIndex = 0
        Me.JS_Label1.Text = "Số Serial:"
        '
        'dgcStore
        '
        Me.dgcStore.Location = New System.Drawing.Point(143, 62)
        Me.dgcStore.MainView = Me.dgvStore
        Me.dgcStore.Name = "dgcStore"
        Me.dgcStore.Size = New System.Drawing.Size(318, 200)
        Me.dgcStore.TabIndex = 1
        Me.dgcStore.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvStore})
        '
        'dgvStore
        '
        Me.dgvStore.CheckSelection = Nothing
        Me.dgvStore.ColumnCheck = CType(resources.GetObject("dgvStore.ColumnCheck"), System.Collections.ObjectModel.Collection(Of String))
        Me.dgvStore.GridControl = Me.dgcStore
        Me.dgvStore.GridID = ""
        Me.dgvStore.IsCopyRight = False
        Me.dgvStore.IsCustomSelection = False
        Me.dgvStore.IsEnterFocus = False
        Me.dgvStore.IsRowHeader = True
        Me.dgvStore.MenuID = ""
        Me.dgvStore.MouseMoving = False
        Me.dgvStore.Name = "dgvStore"
        Me.dgvStore.SetFocusCol = 0
        '
        'JS_PrintBar1
        '
        Me.JS_PrintBar1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_PrintBar1.Appearance.Options.UseFont = True
        Me.JS_PrintBar1.CloseEnable = True
        Me.JS_PrintBar1.CloseImage = CType(resources.GetObject("JS_PrintBar1.CloseImage"), System.Drawing.Image)
        Me.JS_PrintBar1.CloseText = "Đóng"
        Me.JS_PrintBar1.CloseVisible = True
        Me.JS_PrintBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.JS_PrintBar1.GridEnable = True
        Me.JS_PrintBar1.GridImage = CType(resources.GetObject("JS_PrintBar1.GridImage"), System.Drawing.Image)
        Me.JS_PrintBar1.GridText = "Xem lưới"
        Me.JS_PrintBar1.GridVisible = True
        Me.JS_PrintBar1.Location = New System.Drawing.Point(3, 444)
        Me.JS_PrintBar1.Msg = ""
        Me.JS_PrintBar1.Name = "JS_PrintBar1"
        Me.JS_PrintBar1.PivotEnable = True
        Me.JS_PrintBar1.PivotImage = CType(resources.GetObject("JS_PrintBar1.PivotImage"), System.Drawing.Image)
        Me.JS_PrintBar1.PivotText = "Pivot"
        Me.JS_PrintBar1.PivotVisible = False
        Me.JS_PrintBar1.PrintEnable = True
        Me.JS_PrintBar1.PrintImage = CType(resources.GetObject("JS_PrintBar1.PrintImage"), System.Drawing.Image)
        Me.JS_PrintBar1.PrintText = "Xem In"
        Me.JS_PrintBar1.PrintVisible = True
        Me.JS_PrintBar1.Size = New System.Drawing.Size(927, 38)
        Me.JS_PrintBar1.TabIndex = 2
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 63)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.page1
        Me.XtraTabControl1.Size = New System.Drawing.Size(927, 381)
        Me.XtraTabControl1.TabIndex = 3
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.page1, Me.page2, Me.page3})
        '
        'page1
        '
        Me.page1.Controls.Add(Me.SplitContainerControl1)
        Me.page1.Name = "page1"
        Me.page1.Size = New System.Drawing.Size(921, 352)
        Me.page1.Text = "Lịch sử bảo hành"
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.None
        Me.SplitContainerControl1.Horizontal = False
        Me.SplitContainerControl1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        '
        'SplitContainerControl1.Panel1
        '
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.dgcWarr)
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        '
        'SplitContainerControl1.Panel2
        '
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.dgcItem)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(921, 352)
        Me.SplitContainerControl1.SplitterPosition = 174
        Me.SplitContainerControl1.TabIndex = 3
        Me.SplitContainerControl1.Text = "SplitContainerControl1"
        '
        'dgcWarr
        '
        Me.dgcWarr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgcWarr.Location = New System.Drawing.Point(0, 0)
        Me.dgcWarr.MainView = Me.dgvWarr
        Me.dgcWarr.Name = "dgcWarr"
        Me.dgcWarr.Size = New System.Drawing.Size(921, 174)
        Me.dgcWarr.TabIndex = 2
        Me.dgcWarr.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvWarr})
        '
        'dgvWarr
        '
        Me.dgvWarr.CheckSelection = Nothing
        Me.dgvWarr.ColumnCheck = CType(resources.GetObject("dgvWarr.ColumnCheck"), System.Collections.ObjectModel.Collection(Of String))
        Me.dgvWarr.GridControl = Me.dgcWarr
        Me.dgvWarr.GridID = ""
        Me.dgvWarr.IsCopyRight = False
        Me.dgvWarr.IsCustomSelection = False
        Me.dgvWarr.IsEnterFocus = False
        Me.dgvWarr.IsRowHeader = True
        Me.dgvWarr.MenuID = ""
        Me.dgvWarr.MouseMoving = False
        Me.dgvWarr.Name = "dgvWarr"
        Me.dgvWarr.SetFocusCol = 0
        '
        'dgcItem
        '
        Me.dgcItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgcItem.Location = New System.Drawing.Point(0, 0)
        Me.dgcItem.MainView = Me.dgvItem
        Me.dgcItem.Name = "dgcItem"
        Me.dgcItem.Size = New System.Drawing.Size(921, 173)
        Me.dgcItem.TabIndex = 3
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
        'page2
        '
        Me.page2.Controls.Add(Me.dgcStore)
        Me.page2.Name = "page2"
        Me.page2.Size = New System.Drawing.Size(921, 352)
        Me.page2.Text = "Nhật ký nhập xuất"
        '
        'page3
        '
        Me.page3.Controls.Add(Me.flpSeri)
        Me.page3.Controls.Add(Me.dgcSold)
        Me.page3.Name = "page3"
        Me.page3.Size = New System.Drawing.Size(921, 352)
        Me.page3.Text = "Thông tin bán hàng"
        '
        'flpSeri
        '
        Me.flpSeri.Controls.Add(Me.dgcSeri)
        Me.flpSeri.Location = New System.Drawing.Point(339, 21)
        Me.flpSeri.Name = "flpSeri"
        Me.flpSeri.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.Bottom
        Me.flpSeri.Options.AnimationType = DevExpress.Utils.Win.PopupToolWindowAnimation.Fade
        Me.flpSeri.Options.CloseOnOuterClick = True
        Me.flpSeri.OwnerControl = Me.lblSeri
        Me.flpSeri.ParentForm = Me
        Me.flpSeri.Size = New System.Drawing.Size(600, 250)
        Me.flpSeri.TabIndex = 4
        Me.flpSeri.TabStop = False
        '
        'dgcSeri
        '
        Me.dgcSeri.Location = New System.Drawing.Point(104, 29)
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
        'dgcSold
        '
        Me.dgcSold.Location = New System.Drawing.Point(15, 149)
        Me.dgcSold.MainView = Me.dgvSold
        Me.dgcSold.Name = "dgcSold"
        Me.dgcSold.Size = New System.Drawing.Size(318, 200)
        Me.dgcSold.TabIndex = 2
        Me.dgcSold.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvSold})
        '
        'dgvSold
        '
        Me.dgvSold.CheckSelection = Nothing
        Me.dgvSold.ColumnCheck = CType(resources.GetObject("dgvSold.ColumnCheck"), System.Collections.ObjectModel.Collection(Of String))
        Me.dgvSold.GridControl = Me.dgcSold
        Me.dgvSold.GridID = ""
        Me.dgvSold.IsCopyRight = False
        Me.dgvSold.IsCustomSelection = False
        Me.dgvSold.IsEnterFocus = False
        Me.dgvSold.IsRowHeader = True
        Me.dgvSold.MenuID = ""
        Me.dgvSold.MouseMoving = False
        Me.dgvSold.Name = "dgvSold"
        Me.dgvSold.SetFocusCol = 0
        '
        'txtSeriID
        '
        Me.txtSeriID.EditValue = ""
        Me.txtSeriID.Enabled = False
        Me.txtSeriID.EnterMoveNextControl = True
        Me.txtSeriID.IsASCII = False
        Me.txtSeriID.IsCanEdit = False
        Me.txtSeriID.Location = New System.Drawing.Point(847, 20)
        Me.txtSeriID.Name = "txtSeriID"
        Me.txtSeriID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSeriID.Properties.Appearance.Options.UseFont = True
        Me.txtSeriID.Size = New System.Drawing.Size(46, 20)
        Me.txtSeriID.TabIndex = 9
        '
        'IM_rptSeriInfo
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(933, 485)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Controls.Add(Me.JS_PrintBar1)
        Me.Controls.Add(Me.JS_PanelControl1)
        Me.Name = "IM_rptSeriInfo"
        Me.Text = "Thông tin Serial"
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl1.ResumeLayout(False)
        Me.JS_PanelControl1.PerformLayout()
        CType(Me.txtWRowID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnerID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStoreID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSeriBal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSeriScan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgcStore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvStore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.page1.ResumeLayout(False)
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.dgcWarr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvWarr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgcItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.page2.ResumeLayout(False)
        Me.page3.ResumeLayout(False)
        CType(Me.flpSeri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpSeri.ResumeLayout(False)
        CType(Me.dgcSeri, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSeri, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgcSold, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSold, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSeriID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents JS_PanelControl1 As JS_PanelControl
    Friend WithEvents dgcStore As JS_GridControl
    Friend WithEvents dgvStore As JS_GridView
    Friend WithEvents dgcWarr As JS_GridControl
    Friend WithEvents dgvWarr As JS_GridView
    Friend WithEvents JS_PrintBar1 As JS_PrintBar
    Friend WithEvents txtSeriScan As JS_TextButton
    Friend WithEvents JS_Label1 As JS_Label
    Friend WithEvents txtStoreID As JS_TextBox
    Friend WithEvents nudSeriBal As JS_CalcEdit
    Friend WithEvents JS_Label2 As JS_Label
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents page1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents page2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents txtOwnerID As JS_TextBox
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents dgcItem As JS_GridControl
    Friend WithEvents dgvItem As JS_GridView
    Friend WithEvents txtWRowID As JS_TextBox
    Friend WithEvents flpSeri As DevExpress.Utils.FlyoutPanel
    Friend WithEvents dgcSeri As JS_GridControl
    Friend WithEvents dgvSeri As JS_GridView
    Friend WithEvents lblSeri As JS_Label
    Friend WithEvents page3 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents dgcSold As JS_GridControl
    Friend WithEvents dgvSold As JS_GridView
    Friend WithEvents txtSeriID As JS_TextBox
End Class
