<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class JS_FindBar
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.dgcList = New Normevel.Libs.JS_GridControl()
        Me.dgvList = New Normevel.Libs.JS_GridView()
        Me.JS_PanelControl1 = New Normevel.Libs.JS_PanelControl()
        Me.btnSelected = New Normevel.Libs.JS_Button()
        Me.btnFind = New Normevel.Libs.JS_Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnTool = New Normevel.Libs.JS_Button()
        Me.lblMsg = New Normevel.Libs.JS_Label()
        CType(Me.dgcList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgcList
        '
        Me.dgcList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgcList.Location = New System.Drawing.Point(0, 34)
        Me.dgcList.MainView = Me.dgvList
        Me.dgcList.Name = "dgcList"
        Me.dgcList.Size = New System.Drawing.Size(350, 359)
        Me.dgcList.TabIndex = 1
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
        Me.dgvList.OptionsBehavior.AutoExpandAllGroups = True
        Me.dgvList.OptionsBehavior.FocusLeaveOnTab = True
        Me.dgvList.OptionsCustomization.AllowColumnMoving = False
        Me.dgvList.OptionsCustomization.AllowFilter = False
        Me.dgvList.OptionsCustomization.AllowGroup = False
        Me.dgvList.OptionsCustomization.AllowQuickHideColumns = False
        Me.dgvList.OptionsCustomization.AllowSort = False
        Me.dgvList.SetFocusCol = 0
        '
        'JS_PanelControl1
        '
        Me.JS_PanelControl1.Controls.Add(Me.btnSelected)
        Me.JS_PanelControl1.Controls.Add(Me.btnFind)
        Me.JS_PanelControl1.Controls.Add(Me.FlowLayoutPanel1)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(350, 34)
        Me.JS_PanelControl1.TabIndex = 0
        Me.JS_PanelControl1.Value = 0
        '
        'btnSelected
        '
        Me.btnSelected.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelected.Appearance.Options.UseFont = True
        Me.btnSelected.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnSelected.ImageOptions.Image = My.Resources.Resources.Apply_16x16
        Me.btnSelected.IsCanEdit = False
        Me.btnSelected.Location = New System.Drawing.Point(121, 6)
        Me.btnSelected.MenuStrip = Nothing
        Me.btnSelected.Name = "btnSelected"
        Me.btnSelected.Size = New System.Drawing.Size(25, 22)
        Me.btnSelected.TabIndex = 1
        Me.btnSelected.ToolTip = "Chọn Mã đang hiển thị (F7)"
        Me.btnSelected.Visible = False
        '
        'btnFind
        '
        Me.btnFind.AllowFocus = False
        Me.btnFind.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFind.Appearance.Options.UseFont = True
        Me.btnFind.ImageOptions.Image = My.Resources.Resources.show_16x16
        Me.btnFind.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.btnFind.IsCanEdit = False
        Me.btnFind.Location = New System.Drawing.Point(8, 6)
        Me.btnFind.MenuStrip = Nothing
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(107, 22)
        Me.btnFind.TabIndex = 0
        Me.btnFind.Text = "Tìm kiếm"
        Me.btnFind.ToolTip = "Nhấn F8 hoặc Click để Tìm"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.btnTool)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(214, 2)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(134, 30)
        Me.FlowLayoutPanel1.TabIndex = 3
        '
        'btnTool
        '
        Me.btnTool.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTool.Appearance.Options.UseFont = True
        Me.btnTool.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnTool.ImageOptions.Image = My.Resources.Resources.technology_16x16
        Me.btnTool.IsCanEdit = False
        Me.btnTool.Location = New System.Drawing.Point(104, 4)
        Me.btnTool.MenuStrip = Nothing
        Me.btnTool.Name = "btnTool"
        Me.btnTool.Size = New System.Drawing.Size(25, 22)
        Me.btnTool.TabIndex = 2
        '
        'lblMsg
        '
        Me.lblMsg.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.Appearance.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Appearance.Options.UseFont = True
        Me.lblMsg.Appearance.Options.UseForeColor = True
        Me.lblMsg.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblMsg.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblMsg.Location = New System.Drawing.Point(0, 393)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(350, 0)
        Me.lblMsg.TabIndex = 2
        '
        'JS_FindBar
        '
        Me.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.dgcList)
        Me.Controls.Add(Me.JS_PanelControl1)
        Me.Controls.Add(Me.lblMsg)
        Me.Name = "JS_FindBar"
        Me.Size = New System.Drawing.Size(350, 393)
        CType(Me.dgcList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl1.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgcList As JS_GridControl
    Friend WithEvents dgvList As JS_GridView
    Friend WithEvents JS_PanelControl1 As JS_PanelControl
    Friend WithEvents btnFind As JS_Button
    Friend WithEvents btnTool As JS_Button
    Friend WithEvents btnSelected As JS_Button
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents lblMsg As JS_Label
End Class
