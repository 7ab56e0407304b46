<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FR_frmManager
    Inherits JS_Form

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
        Dim ButtonImageOptions1 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Me.dgcList = New Normevel.Libs.JS_GridControl()
        Me.dgvList = New Normevel.Libs.JS_GridView()
        Me.JS_ActionBar1 = New Normevel.Libs.JS_ActionBar()
        Me.dgcSql = New Normevel.Libs.JS_GridControl()
        Me.dgvSql = New Normevel.Libs.JS_GridView()
        Me.JS_GroupControl1 = New Normevel.Libs.JS_GroupControl()
        Me.txtMRowID = New Normevel.Libs.JS_TextBox()
        Me.LabelControl6 = New Normevel.Libs.JS_Label()
        Me.btnBrowse = New Normevel.Libs.JS_Button()
        Me.LabelControl5 = New Normevel.Libs.JS_Label()
        Me.nudiRow = New Normevel.Libs.JS_CalcEdit()
        Me.txtCZID = New Normevel.Libs.JS_TextBox()
        Me.txtFolderName = New Normevel.Libs.JS_TextBox()
        Me.txtReportID = New Normevel.Libs.JS_TextBox()
        Me.LabelControl4 = New Normevel.Libs.JS_Label()
        Me.txtFileName = New Normevel.Libs.JS_TextBox()
        Me.txtReportTitle = New Normevel.Libs.JS_TextBox()
        Me.txtReportName = New Normevel.Libs.JS_TextBox()
        Me.LabelControl3 = New Normevel.Libs.JS_Label()
        Me.LabelControl2 = New Normevel.Libs.JS_Label()
        Me.LabelControl1 = New Normevel.Libs.JS_Label()
        Me.SplitContainerControl1 = New Normevel.Libs.JS_SplitContainerControl()
        CType(Me.dgcList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgcSql, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSql, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JS_GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_GroupControl1.SuspendLayout()
        CType(Me.txtMRowID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudiRow.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCZID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFolderName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReportID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFileName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReportTitle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReportName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgcList
        '
        Me.dgcList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgcList.Location = New System.Drawing.Point(0, 0)
        Me.dgcList.MainView = Me.dgvList
        Me.dgcList.Name = "dgcList"
        Me.dgcList.Size = New System.Drawing.Size(413, 668)
        Me.dgcList.TabIndex = 0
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
        Me.JS_ActionBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.JS_ActionBar1.EditEnable = True
        Me.JS_ActionBar1.EditImage = My.Resources.Resources.Ok
        Me.JS_ActionBar1.EditText = "Sửa"
        Me.JS_ActionBar1.EditVisible = True
        Me.JS_ActionBar1.IsAllow = False
        Me.JS_ActionBar1.IsLockControl = True
        Me.JS_ActionBar1.IsShowAlert = True
        Me.JS_ActionBar1.Location = New System.Drawing.Point(3, 671)
        Me.JS_ActionBar1.Name = "JS_ActionBar1"
        Me.JS_ActionBar1.NaviEnable = True
        Me.JS_ActionBar1.NaviVisible = True
        Me.JS_ActionBar1.PrintEnable = True
        Me.JS_ActionBar1.PrintImage = My.Resources.Resources.Print2
        Me.JS_ActionBar1.PrintText = "Xem/In"
        Me.JS_ActionBar1.PrintVisible = False
        Me.JS_ActionBar1.SaveEnable = True
        Me.JS_ActionBar1.SaveImage = My.Resources.Resources.Save
        Me.JS_ActionBar1.SaveText = "Lưu"
        Me.JS_ActionBar1.SaveVisible = True
        Me.JS_ActionBar1.Size = New System.Drawing.Size(1259, 38)
        Me.JS_ActionBar1.TabIndex = 1
        Me.JS_ActionBar1.UndoEnable = True
        Me.JS_ActionBar1.UndoImage = My.Resources.Resources.Back
        Me.JS_ActionBar1.UndoText = "Khôi phục"
        Me.JS_ActionBar1.UndoVisible = True
        '
        'dgcSql
        '
        Me.dgcSql.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgcSql.Location = New System.Drawing.Point(0, 179)
        Me.dgcSql.MainView = Me.dgvSql
        Me.dgcSql.Name = "dgcSql"
        Me.dgcSql.Size = New System.Drawing.Size(841, 489)
        Me.dgcSql.TabIndex = 2
        Me.dgcSql.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvSql})
        '
        'dgvSql
        '
        Me.dgvSql.CheckSelection = Nothing
        Me.dgvSql.ColumnCheck = Nothing
        Me.dgvSql.GridControl = Me.dgcSql
        Me.dgvSql.GridID = Nothing
        Me.dgvSql.IsCopyRight = False
        Me.dgvSql.IsCustomSelection = False
        Me.dgvSql.IsEnterFocus = False
        Me.dgvSql.IsRowHeader = True
        Me.dgvSql.MenuID = ""
        Me.dgvSql.MouseMoving = False
        Me.dgvSql.Name = "dgvSql"
        Me.dgvSql.SetFocusCol = 0
        '
        'JS_GroupControl1
        '
        Me.JS_GroupControl1.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_GroupControl1.AppearanceCaption.Options.UseFont = True
        Me.JS_GroupControl1.CaptionLocation = DevExpress.Utils.Locations.Left
        Me.JS_GroupControl1.Controls.Add(Me.txtMRowID)
        Me.JS_GroupControl1.Controls.Add(Me.LabelControl6)
        Me.JS_GroupControl1.Controls.Add(Me.btnBrowse)
        Me.JS_GroupControl1.Controls.Add(Me.LabelControl5)
        Me.JS_GroupControl1.Controls.Add(Me.nudiRow)
        Me.JS_GroupControl1.Controls.Add(Me.txtCZID)
        Me.JS_GroupControl1.Controls.Add(Me.txtFolderName)
        Me.JS_GroupControl1.Controls.Add(Me.txtReportID)
        Me.JS_GroupControl1.Controls.Add(Me.LabelControl4)
        Me.JS_GroupControl1.Controls.Add(Me.txtFileName)
        Me.JS_GroupControl1.Controls.Add(Me.txtReportTitle)
        Me.JS_GroupControl1.Controls.Add(Me.txtReportName)
        Me.JS_GroupControl1.Controls.Add(Me.LabelControl3)
        Me.JS_GroupControl1.Controls.Add(Me.LabelControl2)
        Me.JS_GroupControl1.Controls.Add(Me.LabelControl1)
        ButtonImageOptions1.Location = DevExpress.XtraEditors.ButtonPanel.ImageLocation.BeforeText
        Me.JS_GroupControl1.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("", True, ButtonImageOptions1, DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "", -1, True, Nothing, True, False, True, Nothing, -1)})
        Me.JS_GroupControl1.CustomHeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.JS_GroupControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_GroupControl1.IsCanEdit = False
        Me.JS_GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.JS_GroupControl1.Name = "JS_GroupControl1"
        Me.JS_GroupControl1.Size = New System.Drawing.Size(841, 179)
        Me.JS_GroupControl1.TabIndex = 3
        Me.JS_GroupControl1.Text = "Chi tiết"
        Me.JS_GroupControl1.Value = 0
        '
        'txtMRowID
        '
        Me.txtMRowID.EditValue = ""
        Me.txtMRowID.EnterMoveNextControl = True
        Me.txtMRowID.IsASCII = False
        Me.txtMRowID.IsCanEdit = True
        Me.txtMRowID.Location = New System.Drawing.Point(119, 40)
        Me.txtMRowID.Name = "txtMRowID"
        Me.txtMRowID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMRowID.Properties.Appearance.Options.UseFont = True
        Me.txtMRowID.Properties.ReadOnly = True
        Me.txtMRowID.Size = New System.Drawing.Size(374, 20)
        Me.txtMRowID.TabIndex = 31
        '
        'LabelControl6
        '
        Me.LabelControl6.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl6.Appearance.Options.UseFont = True
        Me.LabelControl6.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl6.Location = New System.Drawing.Point(25, 40)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(90, 20)
        Me.LabelControl6.TabIndex = 30
        Me.LabelControl6.Text = "Mã báo cáo:"
        '
        'btnBrowse
        '
        Me.btnBrowse.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.Appearance.Options.UseFont = True
        Me.btnBrowse.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnBrowse.IsCanEdit = True
        Me.btnBrowse.Location = New System.Drawing.Point(473, 115)
        Me.btnBrowse.MenuStrip = Nothing
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(20, 20)
        Me.btnBrowse.TabIndex = 23
        Me.btnBrowse.Text = "..."
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl5.Appearance.Options.UseFont = True
        Me.LabelControl5.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl5.Location = New System.Drawing.Point(399, 139)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(47, 20)
        Me.LabelControl5.TabIndex = 28
        Me.LabelControl5.Text = "Thứ tự:"
        '
        'nudiRow
        '
        Me.nudiRow.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudiRow.EnterMoveNextControl = True
        Me.nudiRow.FormatString = "N0"
        Me.nudiRow.IsCanEdit = True
        Me.nudiRow.Location = New System.Drawing.Point(452, 139)
        Me.nudiRow.MaxValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudiRow.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudiRow.Name = "nudiRow"
        Me.nudiRow.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.nudiRow.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudiRow.Properties.Appearance.Options.UseFont = True
        Me.nudiRow.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.nudiRow.Properties.DisplayFormat.FormatString = "N0"
        Me.nudiRow.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudiRow.Properties.EditFormat.FormatString = "N0"
        Me.nudiRow.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudiRow.Properties.ShowCloseButton = True
        Me.nudiRow.Size = New System.Drawing.Size(41, 20)
        Me.nudiRow.TabIndex = 29
        '
        'txtCZID
        '
        Me.txtCZID.EditValue = ""
        Me.txtCZID.EnterMoveNextControl = True
        Me.txtCZID.IsASCII = True
        Me.txtCZID.IsCanEdit = True
        Me.txtCZID.Location = New System.Drawing.Point(251, 139)
        Me.txtCZID.Name = "txtCZID"
        Me.txtCZID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCZID.Properties.Appearance.Options.UseFont = True
        Me.txtCZID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCZID.Size = New System.Drawing.Size(142, 20)
        Me.txtCZID.TabIndex = 27
        Me.txtCZID.ToolTip = "Mã khách hàng"
        '
        'txtFolderName
        '
        Me.txtFolderName.EditValue = ""
        Me.txtFolderName.EnterMoveNextControl = True
        Me.txtFolderName.IsASCII = True
        Me.txtFolderName.IsCanEdit = True
        Me.txtFolderName.Location = New System.Drawing.Point(185, 139)
        Me.txtFolderName.Name = "txtFolderName"
        Me.txtFolderName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolderName.Properties.Appearance.Options.UseFont = True
        Me.txtFolderName.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFolderName.Size = New System.Drawing.Size(60, 20)
        Me.txtFolderName.TabIndex = 26
        Me.txtFolderName.ToolTip = "Thư mục"
        '
        'txtReportID
        '
        Me.txtReportID.EditValue = ""
        Me.txtReportID.Enabled = False
        Me.txtReportID.EnterMoveNextControl = True
        Me.txtReportID.IsASCII = True
        Me.txtReportID.IsCanEdit = False
        Me.txtReportID.Location = New System.Drawing.Point(119, 139)
        Me.txtReportID.Name = "txtReportID"
        Me.txtReportID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportID.Properties.Appearance.Options.UseFont = True
        Me.txtReportID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtReportID.Size = New System.Drawing.Size(60, 20)
        Me.txtReportID.TabIndex = 25
        Me.txtReportID.ToolTip = "Mã báo cáo"
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl4.Appearance.Options.UseFont = True
        Me.LabelControl4.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl4.Location = New System.Drawing.Point(25, 139)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(90, 20)
        Me.LabelControl4.TabIndex = 24
        Me.LabelControl4.Text = "Thư mục:"
        '
        'txtFileName
        '
        Me.txtFileName.EditValue = ""
        Me.txtFileName.Enabled = False
        Me.txtFileName.EnterMoveNextControl = True
        Me.txtFileName.IsASCII = False
        Me.txtFileName.IsCanEdit = False
        Me.txtFileName.Location = New System.Drawing.Point(119, 115)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFileName.Properties.Appearance.Options.UseFont = True
        Me.txtFileName.Size = New System.Drawing.Size(351, 20)
        Me.txtFileName.TabIndex = 22
        '
        'txtReportTitle
        '
        Me.txtReportTitle.EditValue = ""
        Me.txtReportTitle.EnterMoveNextControl = True
        Me.txtReportTitle.IsASCII = False
        Me.txtReportTitle.IsCanEdit = True
        Me.txtReportTitle.Location = New System.Drawing.Point(119, 90)
        Me.txtReportTitle.Name = "txtReportTitle"
        Me.txtReportTitle.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportTitle.Properties.Appearance.Options.UseFont = True
        Me.txtReportTitle.Size = New System.Drawing.Size(374, 20)
        Me.txtReportTitle.TabIndex = 19
        '
        'txtReportName
        '
        Me.txtReportName.EditValue = ""
        Me.txtReportName.EnterMoveNextControl = True
        Me.txtReportName.IsASCII = False
        Me.txtReportName.IsCanEdit = True
        Me.txtReportName.Location = New System.Drawing.Point(119, 65)
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportName.Properties.Appearance.Options.UseFont = True
        Me.txtReportName.Size = New System.Drawing.Size(374, 20)
        Me.txtReportName.TabIndex = 16
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl3.Location = New System.Drawing.Point(25, 116)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(90, 20)
        Me.LabelControl3.TabIndex = 21
        Me.LabelControl3.Text = "Đường dẫn:"
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl2.Location = New System.Drawing.Point(25, 90)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(90, 20)
        Me.LabelControl2.TabIndex = 18
        Me.LabelControl2.Text = "Tiêu đề hiển thị:"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl1.Location = New System.Drawing.Point(25, 65)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(90, 20)
        Me.LabelControl1.TabIndex = 15
        Me.LabelControl1.Text = "Tên báo cáo:"
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.dgcList)
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.dgcSql)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.JS_GroupControl1)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(1259, 668)
        Me.SplitContainerControl1.SplitterPosition = 413
        Me.SplitContainerControl1.TabIndex = 4
        Me.SplitContainerControl1.Text1 = Nothing
        Me.SplitContainerControl1.Text2 = Nothing
        '
        'FR_frmManager
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1265, 712)
        Me.Controls.Add(Me.SplitContainerControl1)
        Me.Controls.Add(Me.JS_ActionBar1)
        Me.Name = "FR_frmManager"
        Me.Text = "Quản lý mẫu báo cáo"
        CType(Me.dgcList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgcSql, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSql, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JS_GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_GroupControl1.ResumeLayout(False)
        CType(Me.txtMRowID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudiRow.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCZID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFolderName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReportID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFileName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReportTitle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReportName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dgcList As JS_GridControl
    Friend WithEvents dgvList As JS_GridView
    Friend WithEvents JS_ActionBar1 As JS_ActionBar
    Friend WithEvents dgcSql As JS_GridControl
    Friend WithEvents dgvSql As JS_GridView
    Friend WithEvents JS_GroupControl1 As JS_GroupControl
    Friend WithEvents SplitContainerControl1 As JS_SplitContainerControl
    Friend WithEvents btnBrowse As JS_Button
    Friend WithEvents LabelControl5 As JS_Label
    Friend WithEvents nudiRow As JS_CalcEdit
    Friend WithEvents txtCZID As JS_TextBox
    Friend WithEvents txtFolderName As JS_TextBox
    Friend WithEvents txtReportID As JS_TextBox
    Friend WithEvents LabelControl4 As JS_Label
    Friend WithEvents txtFileName As JS_TextBox
    Friend WithEvents txtReportTitle As JS_TextBox
    Friend WithEvents txtReportName As JS_TextBox
    Friend WithEvents LabelControl3 As JS_Label
    Friend WithEvents LabelControl2 As JS_Label
    Friend WithEvents LabelControl1 As JS_Label
    Friend WithEvents txtMRowID As JS_TextBox
    Friend WithEvents LabelControl6 As JS_Label
End Class
