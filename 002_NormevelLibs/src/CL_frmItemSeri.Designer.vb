<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CL_frmItemSeri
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CL_frmItemSeri))
        Me.DockManager1 = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.DockPanel1 = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel1_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.JS_FindBar1 = New Normevel.Libs.JS_FindBar()
        Me.grbList = New Normevel.Libs.JS_GroupControl()
        Me.dgcList = New Normevel.Libs.JS_GridControl()
        Me.dgvList = New Normevel.Libs.JS_GridView()
        Me.JS_ActionBar1 = New Normevel.Libs.JS_ActionBar()
        Me.JS_PanelControl1 = New Normevel.Libs.JS_PanelControl()
        Me.txtSoldEntry = New Normevel.Libs.JS_TextBox()
        Me.JS_Label4 = New Normevel.Libs.JS_Label()
        Me.txtSeriID = New Normevel.Libs.JS_TextBox()
        Me.cldExpDate = New Normevel.Libs.JS_DateEdit()
        Me.JS_Label3 = New Normevel.Libs.JS_Label()
        Me.cldSoldDate = New Normevel.Libs.JS_DateEdit()
        Me.JS_Label7 = New Normevel.Libs.JS_Label()
        Me.cmbItemID = New Normevel.Libs.JS_Combo()
        Me.txtItemName = New Normevel.Libs.JS_TextBox()
        Me.JS_Label5 = New Normevel.Libs.JS_Label()
        Me.txtSeriNo = New Normevel.Libs.JS_TextBox()
        Me.JS_Label1 = New Normevel.Libs.JS_Label()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockPanel1.SuspendLayout()
        Me.DockPanel1_Container.SuspendLayout()
        CType(Me.grbList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbList.SuspendLayout()
        CType(Me.dgcList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl1.SuspendLayout()
        CType(Me.txtSoldEntry.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSeriID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldExpDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldExpDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldSoldDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldSoldDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbItemID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItemName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSeriNo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.grbList.CaptionImageOptions.Image = My.Resources.Resources.right_16x16
        Me.grbList.Controls.Add(Me.dgcList)
        Me.grbList.Controls.Add(Me.JS_ActionBar1)
        Me.grbList.Controls.Add(Me.JS_PanelControl1)
        ButtonImageOptions1.Image = My.Resources.Resources.left_16x16
        ButtonImageOptions2.Image = My.Resources.Resources.up2_16x16
        Me.grbList.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Tình trạng", False, ButtonImageOptions1, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "Tình trạng chứng từ", -1, True, CType(Nothing, DevExpress.Utils.SuperToolTip), True, False, True, "Status", -1), New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Tasks and Logs", False, ButtonImageOptions2, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "Tasks and Logs", -1, True, CType(Nothing, DevExpress.Utils.SuperToolTip), True, False, True, "Task", -1)})
        Me.grbList.CustomHeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.grbList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbList.IsCanEdit = False
        Me.grbList.Location = New System.Drawing.Point(0, 0)
        Me.grbList.Name = "grbList"
        Me.grbList.Size = New System.Drawing.Size(804, 561)
        Me.grbList.TabIndex = 0
        Me.grbList.Text = "DANH MỤC SỐ SERIAL"
        Me.grbList.Value = 0
        '
        'dgcList
        '
        Me.dgcList.Location = New System.Drawing.Point(253, 324)
        Me.dgcList.MainView = Me.dgvList
        Me.dgcList.Name = "dgcList"
        Me.dgcList.Size = New System.Drawing.Size(400, 200)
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
        Me.dgvList.SetFocusCol = 0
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
        '
        'JS_PanelControl1
        '
        Me.JS_PanelControl1.Controls.Add(Me.txtSoldEntry)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label4)
        Me.JS_PanelControl1.Controls.Add(Me.txtSeriID)
        Me.JS_PanelControl1.Controls.Add(Me.cldExpDate)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label3)
        Me.JS_PanelControl1.Controls.Add(Me.cldSoldDate)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label7)
        Me.JS_PanelControl1.Controls.Add(Me.cmbItemID)
        Me.JS_PanelControl1.Controls.Add(Me.txtItemName)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label5)
        Me.JS_PanelControl1.Controls.Add(Me.txtSeriNo)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label1)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(2, 30)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(800, 96)
        Me.JS_PanelControl1.TabIndex = 0
        Me.JS_PanelControl1.Value = 0
        '
        'txtSoldEntry
        '
        Me.txtSoldEntry.EditValue = ""
        Me.txtSoldEntry.EnterMoveNextControl = True
        Me.txtSoldEntry.IsASCII = True
        Me.txtSoldEntry.IsCanEdit = True
        Me.txtSoldEntry.Location = New System.Drawing.Point(107, 61)
        Me.txtSoldEntry.Name = "txtSoldEntry"
        Me.txtSoldEntry.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSoldEntry.Properties.Appearance.Options.UseFont = True
        Me.txtSoldEntry.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSoldEntry.Properties.MaxLength = 20
        Me.txtSoldEntry.Size = New System.Drawing.Size(154, 20)
        Me.txtSoldEntry.TabIndex = 8
        '
        'JS_Label4
        '
        Me.JS_Label4.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label4.Appearance.Options.UseFont = True
        Me.JS_Label4.Location = New System.Drawing.Point(15, 64)
        Me.JS_Label4.Name = "JS_Label4"
        Me.JS_Label4.Size = New System.Drawing.Size(86, 14)
        Me.JS_Label4.TabIndex = 7
        Me.JS_Label4.Text = "Phiếu xuất kho:"
        '
        'txtSeriID
        '
        Me.txtSeriID.EditValue = ""
        Me.txtSeriID.Enabled = False
        Me.txtSeriID.EnterMoveNextControl = True
        Me.txtSeriID.IsASCII = False
        Me.txtSeriID.IsCanEdit = False
        Me.txtSeriID.Location = New System.Drawing.Point(738, 59)
        Me.txtSeriID.Name = "txtSeriID"
        Me.txtSeriID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSeriID.Properties.Appearance.Options.UseFont = True
        Me.txtSeriID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSeriID.Properties.MaxLength = 20
        Me.txtSeriID.Size = New System.Drawing.Size(49, 20)
        Me.txtSeriID.TabIndex = 21
        '
        'cldExpDate
        '
        Me.cldExpDate.EditValue = Nothing
        Me.cldExpDate.EnterMoveNextControl = True
        Me.cldExpDate.IsCanEdit = True
        Me.cldExpDate.Location = New System.Drawing.Point(354, 38)
        Me.cldExpDate.Name = "cldExpDate"
        Me.cldExpDate.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cldExpDate.Properties.Appearance.Options.UseFont = True
        Me.cldExpDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldExpDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldExpDate.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTimeAdvancingCaret
        Me.cldExpDate.Properties.ShowOk = DevExpress.Utils.DefaultBoolean.[True]
        Me.cldExpDate.Size = New System.Drawing.Size(100, 20)
        Me.cldExpDate.TabIndex = 6
        '
        'JS_Label3
        '
        Me.JS_Label3.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label3.Appearance.Options.UseFont = True
        Me.JS_Label3.Location = New System.Drawing.Point(267, 41)
        Me.JS_Label3.Name = "JS_Label3"
        Me.JS_Label3.Size = New System.Drawing.Size(80, 14)
        Me.JS_Label3.TabIndex = 5
        Me.JS_Label3.Text = "Hạn bảo hành:"
        '
        'cldSoldDate
        '
        Me.cldSoldDate.EditValue = Nothing
        Me.cldSoldDate.EnterMoveNextControl = True
        Me.cldSoldDate.IsCanEdit = True
        Me.cldSoldDate.Location = New System.Drawing.Point(354, 61)
        Me.cldSoldDate.Name = "cldSoldDate"
        Me.cldSoldDate.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cldSoldDate.Properties.Appearance.Options.UseFont = True
        Me.cldSoldDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldSoldDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldSoldDate.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTimeAdvancingCaret
        Me.cldSoldDate.Properties.ShowOk = DevExpress.Utils.DefaultBoolean.[True]
        Me.cldSoldDate.Size = New System.Drawing.Size(100, 20)
        Me.cldSoldDate.TabIndex = 10
        '
        'JS_Label7
        '
        Me.JS_Label7.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label7.Appearance.Options.UseFont = True
        Me.JS_Label7.Location = New System.Drawing.Point(267, 64)
        Me.JS_Label7.Name = "JS_Label7"
        Me.JS_Label7.Size = New System.Drawing.Size(83, 14)
        Me.JS_Label7.TabIndex = 9
        Me.JS_Label7.Text = "Ngày xuất kho:"
        '
        'cmbItemID
        '
        Me.cmbItemID.ComboID = ""
        Me.cmbItemID.DataSource = Nothing
        Me.cmbItemID.EditValue = ""
        Me.cmbItemID.EnterMoveNextControl = True
        Me.cmbItemID.IsCanEdit = True
        Me.cmbItemID.IsMenuHide = False
        Me.cmbItemID.Location = New System.Drawing.Point(83, 15)
        Me.cmbItemID.MenuID = ""
        Me.cmbItemID.Name = "cmbItemID"
        Me.cmbItemID.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbItemID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbItemID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbItemID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbItemID.Properties.Appearance.Options.UseFont = True
        Me.cmbItemID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbItemID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbItemID.Properties.DropDownRows = 10
        Me.cmbItemID.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbItemID.Size = New System.Drawing.Size(178, 20)
        Me.cmbItemID.TabIndex = 1
        '
        'txtItemName
        '
        Me.txtItemName.EditValue = ""
        Me.txtItemName.Enabled = False
        Me.txtItemName.EnterMoveNextControl = True
        Me.txtItemName.IsASCII = False
        Me.txtItemName.IsCanEdit = False
        Me.txtItemName.Location = New System.Drawing.Point(267, 15)
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemName.Properties.Appearance.Options.UseFont = True
        Me.txtItemName.Size = New System.Drawing.Size(396, 20)
        Me.txtItemName.TabIndex = 2
        '
        'JS_Label5
        '
        Me.JS_Label5.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label5.Appearance.Options.UseFont = True
        Me.JS_Label5.Location = New System.Drawing.Point(15, 18)
        Me.JS_Label5.Name = "JS_Label5"
        Me.JS_Label5.Size = New System.Drawing.Size(55, 14)
        Me.JS_Label5.TabIndex = 0
        Me.JS_Label5.Text = "Mặt hàng:"
        '
        'txtSeriNo
        '
        Me.txtSeriNo.EditValue = ""
        Me.txtSeriNo.EnterMoveNextControl = True
        Me.txtSeriNo.IsASCII = True
        Me.txtSeriNo.IsCanEdit = True
        Me.txtSeriNo.Location = New System.Drawing.Point(83, 38)
        Me.txtSeriNo.Name = "txtSeriNo"
        Me.txtSeriNo.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSeriNo.Properties.Appearance.Options.UseFont = True
        Me.txtSeriNo.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSeriNo.Properties.MaxLength = 30
        Me.txtSeriNo.Size = New System.Drawing.Size(178, 20)
        Me.txtSeriNo.TabIndex = 4
        '
        'JS_Label1
        '
        Me.JS_Label1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label1.Appearance.Options.UseFont = True
        Me.JS_Label1.Location = New System.Drawing.Point(15, 41)
        Me.JS_Label1.Name = "JS_Label1"
        Me.JS_Label1.Size = New System.Drawing.Size(48, 14)
        Me.JS_Label1.TabIndex = 3
        Me.JS_Label1.Text = "Số serial:"
        '
        'CL_frmItemSeri
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1084, 561)
        Me.Controls.Add(Me.grbList)
        Me.Controls.Add(Me.DockPanel1)
        Me.Name = "CL_frmItemSeri"
        Me.Padding = New System.Windows.Forms.Padding(0)
        Me.Text = "Danh mục Số serial"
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
        CType(Me.txtSoldEntry.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSeriID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldExpDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldExpDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldSoldDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldSoldDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbItemID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItemName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSeriNo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents txtSeriNo As JS_TextBox
    Friend WithEvents JS_Label1 As JS_Label
    Friend WithEvents txtItemName As JS_TextBox
    Friend WithEvents JS_Label5 As JS_Label
    Friend WithEvents cmbItemID As JS_Combo
    Friend WithEvents JS_Label7 As JS_Label
    Friend WithEvents txtSoldEntry As JS_TextBox
    Friend WithEvents JS_Label4 As JS_Label
    Friend WithEvents txtSeriID As JS_TextBox
    Friend WithEvents cldExpDate As JS_DateEdit
    Friend WithEvents JS_Label3 As JS_Label
    Friend WithEvents cldSoldDate As JS_DateEdit
End Class
