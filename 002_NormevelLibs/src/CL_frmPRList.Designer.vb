<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CL_frmPRList
    Inherits Libs.JS_Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CL_frmPRList))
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
        Me.cmbKindID = New Libs.JS_Combo()
        Me.txtKindName = New Libs.JS_TextBox()
        Me.JS_Label5 = New Libs.JS_Label()
        Me.btnReID = New Libs.JS_Button()
        Me.chkIsLocked = New Libs.JS_CheckBox()
        Me.txtPRName = New Libs.JS_TextBox()
        Me.JS_Label2 = New Libs.JS_Label()
        Me.txtPRID = New Libs.JS_TextBox()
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
        CType(Me.cmbKindID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKindName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsLocked.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPRName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPRID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.grbList.CaptionImageOptions.Image = My.Resources.right_16x16
        Me.grbList.Controls.Add(Me.flpLogs)
        Me.grbList.Controls.Add(Me.dgcList)
        Me.grbList.Controls.Add(Me.JS_ActionBar1)
        Me.grbList.Controls.Add(Me.JS_PanelControl1)
        ButtonImageOptions1.Image = My.Resources.up2_16x16
        Me.grbList.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Tasks and Logs", False, ButtonImageOptions1, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "Tasks and Logs", -1, True, Nothing, True, False, True, "Task", -1)})
        Me.grbList.CustomHeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.grbList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbList.IsCanEdit = False
        Me.grbList.Location = New System.Drawing.Point(0, 0)
        Me.grbList.Name = "grbList"
        Me.grbList.Size = New System.Drawing.Size(804, 561)
        Me.grbList.TabIndex = 0
        Me.grbList.Text = "DANH MỤC LÝ DO THU CHI"
        Me.grbList.Value = 0
        '
        'flpLogs
        '
        Me.flpLogs.Controls.Add(Me.JS_EntryLogs1)
        Me.flpLogs.Location = New System.Drawing.Point(41, 261)
        Me.flpLogs.Name = "flpLogs"
        Me.flpLogs.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.Right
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
        Me.dgcList.Location = New System.Drawing.Point(484, 261)
        Me.dgcList.MainView = Me.dgvList
        Me.dgcList.Name = "dgcList"
        Me.dgcList.Size = New System.Drawing.Size(314, 200)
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
        Me.JS_ActionBar1.Location = New System.Drawing.Point(2, 105)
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
        Me.JS_PanelControl1.Controls.Add(Me.cmbKindID)
        Me.JS_PanelControl1.Controls.Add(Me.txtKindName)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label5)
        Me.JS_PanelControl1.Controls.Add(Me.btnReID)
        Me.JS_PanelControl1.Controls.Add(Me.chkIsLocked)
        Me.JS_PanelControl1.Controls.Add(Me.txtPRName)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label2)
        Me.JS_PanelControl1.Controls.Add(Me.txtPRID)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label1)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(2, 30)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(800, 75)
        Me.JS_PanelControl1.TabIndex = 0
        Me.JS_PanelControl1.Value = 0
        '
        'cmbKindID
        '
        Me.cmbKindID.ComboID = ""
        Me.cmbKindID.DataSource = Nothing
        Me.cmbKindID.EditValue = ""
        Me.cmbKindID.EnterMoveNextControl = True
        Me.cmbKindID.IsCanEdit = True
        Me.cmbKindID.IsMenuHide = False
        Me.cmbKindID.Location = New System.Drawing.Point(263, 15)
        Me.cmbKindID.MenuID = ""
        Me.cmbKindID.Name = "cmbKindID"
        Me.cmbKindID.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbKindID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbKindID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbKindID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbKindID.Properties.Appearance.Options.UseFont = True
        Me.cmbKindID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbKindID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbKindID.Properties.DropDownRows = 10
        Me.cmbKindID.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbKindID.Size = New System.Drawing.Size(60, 20)
        Me.cmbKindID.TabIndex = 4
        '
        'txtKindName
        '
        Me.txtKindName.EditValue = ""
        Me.txtKindName.Enabled = False
        Me.txtKindName.EnterMoveNextControl = True
        Me.txtKindName.IsASCII = False
        Me.txtKindName.IsCanEdit = False
        Me.txtKindName.Location = New System.Drawing.Point(329, 15)
        Me.txtKindName.Name = "txtKindName"
        Me.txtKindName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKindName.Properties.Appearance.Options.UseFont = True
        Me.txtKindName.Size = New System.Drawing.Size(129, 20)
        Me.txtKindName.TabIndex = 5
        '
        'JS_Label5
        '
        Me.JS_Label5.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label5.Appearance.Options.UseFont = True
        Me.JS_Label5.Location = New System.Drawing.Point(205, 18)
        Me.JS_Label5.Name = "JS_Label5"
        Me.JS_Label5.Size = New System.Drawing.Size(52, 14)
        Me.JS_Label5.TabIndex = 3
        Me.JS_Label5.Text = "Phân loại:"
        '
        'btnReID
        '
        Me.btnReID.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReID.Appearance.Options.UseFont = True
        Me.btnReID.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnReID.ImageOptions.Image = My.Resources.reverssort_16x16
        Me.btnReID.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnReID.IsCanEdit = False
        Me.btnReID.Location = New System.Drawing.Point(179, 15)
        Me.btnReID.MenuStrip = Nothing
        Me.btnReID.Name = "btnReID"
        Me.btnReID.Size = New System.Drawing.Size(20, 20)
        Me.btnReID.TabIndex = 2
        '
        'chkIsLocked
        '
        Me.chkIsLocked.EnterMoveNextControl = True
        Me.chkIsLocked.IsCanEdit = True
        Me.chkIsLocked.Location = New System.Drawing.Point(464, 38)
        Me.chkIsLocked.Name = "chkIsLocked"
        Me.chkIsLocked.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsLocked.Properties.Appearance.Options.UseFont = True
        Me.chkIsLocked.Properties.AutoHeight = False
        Me.chkIsLocked.Properties.AutoWidth = True
        Me.chkIsLocked.Properties.Caption = "Khóa"
        Me.chkIsLocked.Size = New System.Drawing.Size(49, 20)
        Me.chkIsLocked.TabIndex = 8
        Me.chkIsLocked.Value = 0
        '
        'txtPRName
        '
        Me.txtPRName.EditValue = ""
        Me.txtPRName.EnterMoveNextControl = True
        Me.txtPRName.IsASCII = False
        Me.txtPRName.IsCanEdit = True
        Me.txtPRName.Location = New System.Drawing.Point(73, 38)
        Me.txtPRName.Name = "txtPRName"
        Me.txtPRName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPRName.Properties.Appearance.Options.UseFont = True
        Me.txtPRName.Properties.MaxLength = 100
        Me.txtPRName.Size = New System.Drawing.Size(385, 20)
        Me.txtPRName.TabIndex = 7
        '
        'JS_Label2
        '
        Me.JS_Label2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label2.Appearance.Options.UseFont = True
        Me.JS_Label2.Location = New System.Drawing.Point(11, 41)
        Me.JS_Label2.Name = "JS_Label2"
        Me.JS_Label2.Size = New System.Drawing.Size(56, 14)
        Me.JS_Label2.TabIndex = 6
        Me.JS_Label2.Text = "Tên lý do:"
        '
        'txtPRID
        '
        Me.txtPRID.EditValue = ""
        Me.txtPRID.EnterMoveNextControl = True
        Me.txtPRID.IsASCII = True
        Me.txtPRID.IsCanEdit = True
        Me.txtPRID.Location = New System.Drawing.Point(73, 15)
        Me.txtPRID.Name = "txtPRID"
        Me.txtPRID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPRID.Properties.Appearance.Options.UseFont = True
        Me.txtPRID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPRID.Properties.MaxLength = 10
        Me.txtPRID.Size = New System.Drawing.Size(100, 20)
        Me.txtPRID.TabIndex = 1
        '
        'JS_Label1
        '
        Me.JS_Label1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label1.Appearance.Options.UseFont = True
        Me.JS_Label1.Location = New System.Drawing.Point(15, 18)
        Me.JS_Label1.Name = "JS_Label1"
        Me.JS_Label1.Size = New System.Drawing.Size(49, 14)
        Me.JS_Label1.TabIndex = 0
        Me.JS_Label1.Text = "Mã lý do:"
        '
        'CL_frmPRList
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1084, 561)
        Me.Controls.Add(Me.grbList)
        Me.Controls.Add(Me.DockPanel1)
        Me.Name = "CL_frmPRList"
        Me.Padding = New System.Windows.Forms.Padding(0)
        Me.Text = "Danh mục Lý do thu/chi"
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
        CType(Me.cmbKindID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKindName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsLocked.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPRName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPRID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DockManager1 As DevExpress.XtraBars.Docking.DockManager
    Friend WithEvents DockPanel1 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel1_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents grbList As Libs.JS_GroupControl
    Friend WithEvents JS_FindBar1 As Libs.JS_FindBar
    Friend WithEvents dgcList As Libs.JS_GridControl
    Friend WithEvents dgvList As Libs.JS_GridView
    Friend WithEvents JS_ActionBar1 As Libs.JS_ActionBar
    Friend WithEvents JS_PanelControl1 As Libs.JS_PanelControl
    Friend WithEvents chkIsLocked As Libs.JS_CheckBox
    Friend WithEvents txtPRName As Libs.JS_TextBox
    Friend WithEvents JS_Label2 As Libs.JS_Label
    Friend WithEvents txtPRID As Libs.JS_TextBox
    Friend WithEvents JS_Label1 As Libs.JS_Label
    Friend WithEvents btnReID As Libs.JS_Button
    Friend WithEvents flpLogs As DevExpress.Utils.FlyoutPanel
    Friend WithEvents JS_EntryLogs1 As Libs.JS_EntryLogs
    Friend WithEvents cmbKindID As Libs.JS_Combo
    Friend WithEvents txtKindName As Libs.JS_TextBox
    Friend WithEvents JS_Label5 As Libs.JS_Label
End Class
