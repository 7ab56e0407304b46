<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FR_frmReportList
    Inherits JS_Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.JS_PanelControl1 = New Normevel.Libs.JS_PanelControl()
        Me.txtMRowID = New Normevel.Libs.JS_TextBox()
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
        Me.dgcSql = New Normevel.Libs.JS_GridControl()
        Me.dgvSql = New Normevel.Libs.JS_GridView()
        Me.JS_ActionBar1 = New Normevel.Libs.JS_ActionBar()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl1.SuspendLayout()
        CType(Me.txtMRowID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudiRow.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCZID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFolderName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReportID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFileName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReportTitle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReportName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgcSql, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSql, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'JS_PanelControl1
        '
        Me.JS_PanelControl1.Controls.Add(Me.txtMRowID)
        Me.JS_PanelControl1.Controls.Add(Me.btnBrowse)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl5)
        Me.JS_PanelControl1.Controls.Add(Me.nudiRow)
        Me.JS_PanelControl1.Controls.Add(Me.txtCZID)
        Me.JS_PanelControl1.Controls.Add(Me.txtFolderName)
        Me.JS_PanelControl1.Controls.Add(Me.txtReportID)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl4)
        Me.JS_PanelControl1.Controls.Add(Me.txtFileName)
        Me.JS_PanelControl1.Controls.Add(Me.txtReportTitle)
        Me.JS_PanelControl1.Controls.Add(Me.txtReportName)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl3)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl2)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl1)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(5, 5)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(774, 119)
        Me.JS_PanelControl1.TabIndex = 0
        Me.JS_PanelControl1.Value = 0
        '
        'txtMRowID
        '
        Me.txtMRowID.EditValue = ""
        Me.txtMRowID.Enabled = False
        Me.txtMRowID.EnterMoveNextControl = True
        Me.txtMRowID.IsASCII = False
        Me.txtMRowID.IsCanEdit = False
        Me.txtMRowID.Location = New System.Drawing.Point(488, 15)
        Me.txtMRowID.Name = "txtMRowID"
        Me.txtMRowID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMRowID.Properties.Appearance.Options.UseFont = True
        Me.txtMRowID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMRowID.Properties.MaxLength = 5
        Me.txtMRowID.Size = New System.Drawing.Size(150, 20)
        Me.txtMRowID.TabIndex = 15
        Me.txtMRowID.ToolTip = "Thư mục"
        '
        'btnBrowse
        '
        Me.btnBrowse.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.Appearance.Options.UseFont = True
        Me.btnBrowse.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnBrowse.IsCanEdit = True
        Me.btnBrowse.Location = New System.Drawing.Point(462, 61)
        Me.btnBrowse.MenuStrip = Nothing
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(20, 20)
        Me.btnBrowse.TabIndex = 8
        Me.btnBrowse.Text = "..."
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl5.Appearance.Options.UseFont = True
        Me.LabelControl5.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl5.Location = New System.Drawing.Point(386, 84)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(49, 20)
        Me.LabelControl5.TabIndex = 13
        Me.LabelControl5.Text = "Thứ tự:"
        '
        'nudiRow
        '
        Me.nudiRow.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudiRow.EnterMoveNextControl = True
        Me.nudiRow.FormatString = "N0"
        Me.nudiRow.IsCanEdit = True
        Me.nudiRow.Location = New System.Drawing.Point(441, 84)
        Me.nudiRow.MaxValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudiRow.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudiRow.Name = "nudiRow"
        Me.nudiRow.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.nudiRow.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudiRow.Properties.Appearance.Options.UseFont = True
        Me.nudiRow.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(-5, DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.nudiRow.Properties.DisplayFormat.FormatString = "N0"
        Me.nudiRow.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudiRow.Properties.EditFormat.FormatString = "N0"
        Me.nudiRow.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudiRow.Properties.ShowCloseButton = True
        Me.nudiRow.Size = New System.Drawing.Size(41, 20)
        Me.nudiRow.TabIndex = 14
        '
        'txtCZID
        '
        Me.txtCZID.EditValue = ""
        Me.txtCZID.EnterMoveNextControl = True
        Me.txtCZID.IsASCII = True
        Me.txtCZID.IsCanEdit = True
        Me.txtCZID.Location = New System.Drawing.Point(251, 84)
        Me.txtCZID.Name = "txtCZID"
        Me.txtCZID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCZID.Properties.Appearance.Options.UseFont = True
        Me.txtCZID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCZID.Properties.MaxLength = 50
        Me.txtCZID.Size = New System.Drawing.Size(129, 20)
        Me.txtCZID.TabIndex = 12
        Me.txtCZID.ToolTip = "Mã khách hàng"
        '
        'txtFolderName
        '
        Me.txtFolderName.EditValue = ""
        Me.txtFolderName.EnterMoveNextControl = True
        Me.txtFolderName.IsASCII = True
        Me.txtFolderName.IsCanEdit = True
        Me.txtFolderName.Location = New System.Drawing.Point(195, 84)
        Me.txtFolderName.Name = "txtFolderName"
        Me.txtFolderName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolderName.Properties.Appearance.Options.UseFont = True
        Me.txtFolderName.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFolderName.Properties.MaxLength = 5
        Me.txtFolderName.Size = New System.Drawing.Size(50, 20)
        Me.txtFolderName.TabIndex = 11
        Me.txtFolderName.ToolTip = "Thư mục"
        '
        'txtReportID
        '
        Me.txtReportID.EditValue = ""
        Me.txtReportID.Enabled = False
        Me.txtReportID.EnterMoveNextControl = True
        Me.txtReportID.IsASCII = True
        Me.txtReportID.IsCanEdit = False
        Me.txtReportID.Location = New System.Drawing.Point(108, 84)
        Me.txtReportID.Name = "txtReportID"
        Me.txtReportID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportID.Properties.Appearance.Options.UseFont = True
        Me.txtReportID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtReportID.Size = New System.Drawing.Size(81, 20)
        Me.txtReportID.TabIndex = 10
        Me.txtReportID.ToolTip = "Mã báo cáo"
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl4.Appearance.Options.UseFont = True
        Me.LabelControl4.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl4.Location = New System.Drawing.Point(14, 84)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(90, 20)
        Me.LabelControl4.TabIndex = 9
        Me.LabelControl4.Text = "Thư mục:"
        '
        'txtFileName
        '
        Me.txtFileName.EditValue = ""
        Me.txtFileName.Enabled = False
        Me.txtFileName.EnterMoveNextControl = True
        Me.txtFileName.IsASCII = False
        Me.txtFileName.IsCanEdit = False
        Me.txtFileName.Location = New System.Drawing.Point(108, 61)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFileName.Properties.Appearance.Options.UseFont = True
        Me.txtFileName.Size = New System.Drawing.Size(351, 20)
        Me.txtFileName.TabIndex = 7
        '
        'txtReportTitle
        '
        Me.txtReportTitle.EditValue = ""
        Me.txtReportTitle.EnterMoveNextControl = True
        Me.txtReportTitle.IsASCII = False
        Me.txtReportTitle.IsCanEdit = True
        Me.txtReportTitle.Location = New System.Drawing.Point(108, 38)
        Me.txtReportTitle.Name = "txtReportTitle"
        Me.txtReportTitle.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportTitle.Properties.Appearance.Options.UseFont = True
        Me.txtReportTitle.Size = New System.Drawing.Size(374, 20)
        Me.txtReportTitle.TabIndex = 4
        '
        'txtReportName
        '
        Me.txtReportName.EditValue = ""
        Me.txtReportName.EnterMoveNextControl = True
        Me.txtReportName.IsASCII = False
        Me.txtReportName.IsCanEdit = True
        Me.txtReportName.Location = New System.Drawing.Point(108, 15)
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportName.Properties.Appearance.Options.UseFont = True
        Me.txtReportName.Size = New System.Drawing.Size(374, 20)
        Me.txtReportName.TabIndex = 1
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl3.Location = New System.Drawing.Point(14, 62)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(90, 20)
        Me.LabelControl3.TabIndex = 6
        Me.LabelControl3.Text = "Đường dẫn:"
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl2.Location = New System.Drawing.Point(14, 38)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(90, 20)
        Me.LabelControl2.TabIndex = 3
        Me.LabelControl2.Text = "Tiêu đề hiển thị:"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl1.Location = New System.Drawing.Point(14, 15)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(90, 20)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Tên báo cáo:"
        '
        'dgcSql
        '
        Me.dgcSql.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgcSql.Location = New System.Drawing.Point(5, 124)
        Me.dgcSql.MainView = Me.dgvSql
        Me.dgcSql.Name = "dgcSql"
        Me.dgcSql.Size = New System.Drawing.Size(774, 394)
        Me.dgcSql.TabIndex = 15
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
        Me.JS_ActionBar1.Location = New System.Drawing.Point(5, 518)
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
        Me.JS_ActionBar1.Size = New System.Drawing.Size(774, 38)
        Me.JS_ActionBar1.TabIndex = 1
        Me.JS_ActionBar1.UndoEnable = True
        Me.JS_ActionBar1.UndoImage = My.Resources.Resources.Back
        Me.JS_ActionBar1.UndoText = "Khôi phục"
        Me.JS_ActionBar1.UndoVisible = True
        '
        'FR_frmReportList
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.ControlBox = False
        Me.Controls.Add(Me.dgcSql)
        Me.Controls.Add(Me.JS_ActionBar1)
        Me.Controls.Add(Me.JS_PanelControl1)
        Me.Name = "FR_frmReportList"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.Text = "Add/Update report template"
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl1.ResumeLayout(False)
        CType(Me.txtMRowID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudiRow.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCZID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFolderName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReportID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFileName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReportTitle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReportName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgcSql, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSql, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents JS_PanelControl1 As JS_PanelControl
    Friend WithEvents txtFileName As JS_TextBox
    Friend WithEvents txtReportTitle As JS_TextBox
    Friend WithEvents txtReportName As JS_TextBox
    Friend WithEvents LabelControl3 As JS_Label
    Friend WithEvents LabelControl2 As JS_Label
    Friend WithEvents LabelControl1 As JS_Label
    Friend WithEvents txtReportID As JS_TextBox
    Friend WithEvents LabelControl4 As JS_Label
    Friend WithEvents LabelControl5 As JS_Label
    Friend WithEvents nudiRow As JS_CalcEdit
    Friend WithEvents txtCZID As JS_TextBox
    Friend WithEvents txtFolderName As JS_TextBox
    Friend WithEvents dgcSql As JS_GridControl
    Friend WithEvents dgvSql As JS_GridView
    Friend WithEvents JS_ActionBar1 As JS_ActionBar
    Friend WithEvents btnBrowse As JS_Button
    Friend WithEvents txtMRowID As JS_TextBox
End Class
