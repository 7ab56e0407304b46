<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JS_PrintBar
    Inherits DevExpress.XtraEditors.XtraUserControl
    'UserControl overrides dispose to clean up the component list.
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
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.FlowLayoutPanelL = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnPrint = New Normevel.Libs.JS_Button()
        Me.btnGrid = New Normevel.Libs.JS_Button()
        Me.btnPivot = New Normevel.Libs.JS_Button()
        Me.lblMsg = New Normevel.Libs.JS_Label()
        Me.FlowLayoutPanelR = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnClose = New Normevel.Libs.JS_Button()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        Me.FlowLayoutPanelL.SuspendLayout()
        Me.FlowLayoutPanelR.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.FlowLayoutPanelL)
        Me.PanelControl1.Controls.Add(Me.FlowLayoutPanelR)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(398, 38)
        Me.PanelControl1.TabIndex = 0
        '
        'FlowLayoutPanelL
        '
        Me.FlowLayoutPanelL.Controls.Add(Me.btnPrint)
        Me.FlowLayoutPanelL.Controls.Add(Me.btnGrid)
        Me.FlowLayoutPanelL.Controls.Add(Me.btnPivot)
        Me.FlowLayoutPanelL.Controls.Add(Me.lblMsg)
        Me.FlowLayoutPanelL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanelL.Location = New System.Drawing.Point(2, 2)
        Me.FlowLayoutPanelL.Name = "FlowLayoutPanelL"
        Me.FlowLayoutPanelL.Padding = New System.Windows.Forms.Padding(3)
        Me.FlowLayoutPanelL.Size = New System.Drawing.Size(322, 34)
        Me.FlowLayoutPanelL.TabIndex = 0
        '
        'btnPrint
        '
        Me.btnPrint.AllowFocus = False
        Me.btnPrint.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Appearance.Options.UseFont = True
        Me.btnPrint.AutoSize = True
        Me.btnPrint.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnPrint.ImageOptions.Image = My.Resources.Resources.Print2
        Me.btnPrint.IsCanEdit = False
        Me.btnPrint.Location = New System.Drawing.Point(6, 6)
        Me.btnPrint.MenuStrip = Nothing
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(67, 22)
        Me.btnPrint.TabIndex = 1
        Me.btnPrint.Text = "Xem In"
        Me.btnPrint.ToolTip = "Xem trước khi in (Ctrl+I)"
        '
        'btnGrid
        '
        Me.btnGrid.AllowFocus = False
        Me.btnGrid.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGrid.Appearance.Options.UseFont = True
        Me.btnGrid.AutoSize = True
        Me.btnGrid.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnGrid.ImageOptions.Image = My.Resources.Resources.freezetoprow_16x16
        Me.btnGrid.IsCanEdit = False
        Me.btnGrid.Location = New System.Drawing.Point(79, 6)
        Me.btnGrid.MenuStrip = Nothing
        Me.btnGrid.Name = "btnGrid"
        Me.btnGrid.Size = New System.Drawing.Size(75, 22)
        Me.btnGrid.TabIndex = 1
        Me.btnGrid.Text = "Xem lưới"
        Me.btnGrid.ToolTip = "Xem dữ liệu trên lưới (Ctrl+G)"
        '
        'btnPivot
        '
        Me.btnPivot.AllowFocus = False
        Me.btnPivot.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPivot.Appearance.Options.UseFont = True
        Me.btnPivot.AutoSize = True
        Me.btnPivot.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnPivot.ImageOptions.Image = My.Resources.Resources.BIS
        Me.btnPivot.IsCanEdit = False
        Me.btnPivot.Location = New System.Drawing.Point(160, 6)
        Me.btnPivot.MenuStrip = Nothing
        Me.btnPivot.Name = "btnPivot"
        Me.btnPivot.Size = New System.Drawing.Size(55, 22)
        Me.btnPivot.TabIndex = 2
        Me.btnPivot.Text = "Pivot"
        Me.btnPivot.ToolTip = "Xem dữ liệu trên lưới (Ctrl+G)"
        '
        'lblMsg
        '
        Me.lblMsg.Appearance.ForeColor = System.Drawing.Color.DarkRed
        Me.lblMsg.Appearance.Options.UseForeColor = True
        Me.lblMsg.AutoSizeMode = CType(2, DevExpress.XtraEditors.LabelAutoSizeMode)
        Me.lblMsg.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblMsg.Location = New System.Drawing.Point(225, 10)
        Me.lblMsg.Margin = New System.Windows.Forms.Padding(7)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(0, 14)
        Me.lblMsg.TabIndex = 5
        '
        'FlowLayoutPanelR
        '
        Me.FlowLayoutPanelR.Controls.Add(Me.btnClose)
        Me.FlowLayoutPanelR.Dock = System.Windows.Forms.DockStyle.Right
        Me.FlowLayoutPanelR.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanelR.Location = New System.Drawing.Point(324, 2)
        Me.FlowLayoutPanelR.Name = "FlowLayoutPanelR"
        Me.FlowLayoutPanelR.Padding = New System.Windows.Forms.Padding(3)
        Me.FlowLayoutPanelR.Size = New System.Drawing.Size(72, 34)
        Me.FlowLayoutPanelR.TabIndex = 1
        '
        'btnClose
        '
        Me.btnClose.AllowFocus = False
        Me.btnClose.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Appearance.Options.UseFont = True
        Me.btnClose.AutoSize = True
        Me.btnClose.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnClose.ImageOptions.Image = My.Resources.Resources.Home
        Me.btnClose.IsCanEdit = False
        Me.btnClose.Location = New System.Drawing.Point(6, 6)
        Me.btnClose.MenuStrip = Nothing
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(57, 22)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Đóng"
        Me.btnClose.ToolTip = "Đóng cửa sổ đang làm việc/Close form (Ecs)"
        '
        'JS_PrintBar
        '
        Me.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelControl1)
        Me.Name = "JS_PrintBar"
        Me.Size = New System.Drawing.Size(398, 38)
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.FlowLayoutPanelL.ResumeLayout(False)
        Me.FlowLayoutPanelL.PerformLayout()
        Me.FlowLayoutPanelR.ResumeLayout(False)
        Me.FlowLayoutPanelR.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents FlowLayoutPanelR As FlowLayoutPanel
    Friend WithEvents btnClose As JS_Button
    Friend WithEvents btnPrint As JS_Button
    Friend WithEvents FlowLayoutPanelL As FlowLayoutPanel
    Friend WithEvents btnGrid As JS_Button
    Friend WithEvents btnPivot As JS_Button
    Friend WithEvents lblMsg As JS_Label
End Class
