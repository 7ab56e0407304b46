<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FR_frmReportSql
    Inherits Normevel.Libs.JS_Form

    'Form overrides dispose to clean up the component list.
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
        Me.JS_ActionBar1 = New Normevel.Libs.JS_ActionBar()
        Me.JS_PanelControl1 = New Normevel.Libs.JS_PanelControl()
        Me.nudiRowID = New Normevel.Libs.JS_CalcEdit()
        Me.chkIsPivot = New Normevel.Libs.JS_CheckBox()
        Me.txtSQLQuery = New Normevel.Libs.JS_MemoText()
        Me.LabelControl2 = New Normevel.Libs.JS_Label()
        Me.txtDataID = New Normevel.Libs.JS_TextBox()
        Me.LabelControl1 = New Normevel.Libs.JS_Label()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl1.SuspendLayout()
        CType(Me.nudiRowID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsPivot.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSQLQuery.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDataID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.JS_ActionBar1.Location = New System.Drawing.Point(6, 369)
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
        Me.JS_ActionBar1.Size = New System.Drawing.Size(786, 38)
        Me.JS_ActionBar1.TabIndex = 1
        Me.JS_ActionBar1.UndoEnable = True
        Me.JS_ActionBar1.UndoImage = My.Resources.Resources.Back
        Me.JS_ActionBar1.UndoText = "Khôi phục"
        Me.JS_ActionBar1.UndoVisible = True
        '
        'JS_PanelControl1
        '
        Me.JS_PanelControl1.Controls.Add(Me.nudiRowID)
        Me.JS_PanelControl1.Controls.Add(Me.chkIsPivot)
        Me.JS_PanelControl1.Controls.Add(Me.txtSQLQuery)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl2)
        Me.JS_PanelControl1.Controls.Add(Me.txtDataID)
        Me.JS_PanelControl1.Controls.Add(Me.LabelControl1)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(6, 5)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(786, 354)
        Me.JS_PanelControl1.TabIndex = 0
        Me.JS_PanelControl1.Value = 0
        '
        'nudiRowID
        '
        Me.nudiRowID.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudiRowID.Enabled = False
        Me.nudiRowID.EnterMoveNextControl = True
        Me.nudiRowID.FormatString = "N0"
        Me.nudiRowID.IsCanEdit = False
        Me.nudiRowID.Location = New System.Drawing.Point(309, 16)
        Me.nudiRowID.MaxValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudiRowID.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudiRowID.Name = "nudiRowID"
        Me.nudiRowID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.nudiRowID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudiRowID.Properties.Appearance.Options.UseFont = True
        Me.nudiRowID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.nudiRowID.Properties.DisplayFormat.FormatString = "N0"
        Me.nudiRowID.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudiRowID.Properties.EditFormat.FormatString = "N0"
        Me.nudiRowID.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudiRowID.Properties.ShowCloseButton = True
        Me.nudiRowID.Size = New System.Drawing.Size(100, 20)
        Me.nudiRowID.TabIndex = 7
        '
        'chkIsPivot
        '
        Me.chkIsPivot.EnterMoveNextControl = True
        Me.chkIsPivot.IsCanEdit = True
        Me.chkIsPivot.Location = New System.Drawing.Point(16, 69)
        Me.chkIsPivot.Name = "chkIsPivot"
        Me.chkIsPivot.Properties.AutoHeight = False
        Me.chkIsPivot.Properties.AutoWidth = True
        Me.chkIsPivot.Properties.Caption = "Is Pivot"
        Me.chkIsPivot.Size = New System.Drawing.Size(62, 20)
        Me.chkIsPivot.TabIndex = 6
        Me.chkIsPivot.Value = 0
        '
        'txtSQLQuery
        '
        Me.txtSQLQuery.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSQLQuery.EditValue = ""
        Me.txtSQLQuery.IsCanEdit = False
        Me.txtSQLQuery.Location = New System.Drawing.Point(113, 43)
        Me.txtSQLQuery.Name = "txtSQLQuery"
        Me.txtSQLQuery.Size = New System.Drawing.Size(653, 296)
        Me.txtSQLQuery.TabIndex = 5
        '
        'LabelControl2
        '
        Me.LabelControl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl2.Location = New System.Drawing.Point(16, 41)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(90, 22)
        Me.LabelControl2.TabIndex = 2
        Me.LabelControl2.Text = "Truy vấn SQL:"
        '
        'txtDataID
        '
        Me.txtDataID.EditValue = ""
        Me.txtDataID.EnterMoveNextControl = True
        Me.txtDataID.IsASCII = True
        Me.txtDataID.IsCanEdit = True
        Me.txtDataID.Location = New System.Drawing.Point(113, 13)
        Me.txtDataID.Name = "txtDataID"
        Me.txtDataID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDataID.Size = New System.Drawing.Size(117, 20)
        Me.txtDataID.TabIndex = 1
        '
        'LabelControl1
        '
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl1.Location = New System.Drawing.Point(16, 13)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(90, 22)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Mã DataSource:"
        '
        'FR_frmReportSql
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(798, 412)
        Me.Controls.Add(Me.JS_PanelControl1)
        Me.Controls.Add(Me.JS_ActionBar1)
        Me.Name = "FR_frmReportSql"
        Me.Padding = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Text = "Source SQL for Report"
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl1.ResumeLayout(False)
        Me.JS_PanelControl1.PerformLayout()
        CType(Me.nudiRowID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsPivot.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSQLQuery.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDataID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents JS_ActionBar1 As Libs.JS_ActionBar
    Friend WithEvents JS_PanelControl1 As Libs.JS_PanelControl
    Friend WithEvents txtDataID As Libs.JS_TextBox
    Friend WithEvents LabelControl1 As Libs.JS_Label
    Friend WithEvents LabelControl2 As Libs.JS_Label
    Friend WithEvents txtSQLQuery As Libs.JS_MemoText
    Friend WithEvents chkIsPivot As Libs.JS_CheckBox
    Friend WithEvents nudiRowID As Libs.JS_CalcEdit
End Class
