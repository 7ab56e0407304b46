<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JS_PeriodDate
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.LabelControl1 = New Normevel.Libs.JS_Label()
        Me.cmbPeriodID = New Normevel.Libs.JS_Combo()
        Me.cldDate1 = New Normevel.Libs.JS_DateEdit()
        Me.cldDate2 = New Normevel.Libs.JS_DateEdit()
        Me.JS_GroupControl1 = New Normevel.Libs.JS_GroupControl()
        CType(Me.cmbPeriodID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldDate1.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldDate1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldDate2.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldDate2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JS_GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_GroupControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(12, 28)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(64, 14)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Kỳ báo cáo:"
        '
        'cmbPeriodID
        '
        Me.cmbPeriodID.ComboID = ""
        Me.cmbPeriodID.DataSource = Nothing
        Me.cmbPeriodID.EditValue = ""
        Me.cmbPeriodID.EnterMoveNextControl = True
        Me.cmbPeriodID.IsCanEdit = False
        Me.cmbPeriodID.IsMenuHide = False
        Me.cmbPeriodID.Location = New System.Drawing.Point(79, 25)
        Me.cmbPeriodID.MenuID = ""
        Me.cmbPeriodID.Name = "cmbPeriodID"
        Me.cmbPeriodID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbPeriodID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbPeriodID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPeriodID.Properties.Appearance.Options.UseFont = True
        Me.cmbPeriodID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbPeriodID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbPeriodID.Size = New System.Drawing.Size(80, 20)
        Me.cmbPeriodID.TabIndex = 1
        '
        'cldDate1
        '
        Me.cldDate1.EditValue = New Date(2016, 12, 27, 0, 0, 0, 0)
        Me.cldDate1.EnterMoveNextControl = True
        Me.cldDate1.IsCanEdit = False
        Me.cldDate1.Location = New System.Drawing.Point(165, 25)
        Me.cldDate1.Name = "cldDate1"
        Me.cldDate1.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cldDate1.Properties.Appearance.Options.UseFont = True
        Me.cldDate1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldDate1.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldDate1.Size = New System.Drawing.Size(90, 20)
        Me.cldDate1.TabIndex = 3
        '
        'cldDate2
        '
        Me.cldDate2.EditValue = New Date(2016, 12, 27, 0, 0, 0, 0)
        Me.cldDate2.EnterMoveNextControl = True
        Me.cldDate2.IsCanEdit = False
        Me.cldDate2.Location = New System.Drawing.Point(261, 25)
        Me.cldDate2.Name = "cldDate2"
        Me.cldDate2.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cldDate2.Properties.Appearance.Options.UseFont = True
        Me.cldDate2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldDate2.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldDate2.Size = New System.Drawing.Size(90, 20)
        Me.cldDate2.TabIndex = 5
        '
        'JS_GroupControl1
        '
        Me.JS_GroupControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_GroupControl1.Appearance.Options.UseFont = True
        Me.JS_GroupControl1.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_GroupControl1.AppearanceCaption.Options.UseFont = True
        Me.JS_GroupControl1.CaptionLocation = DevExpress.Utils.Locations.Right
        Me.JS_GroupControl1.ContentImageAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.JS_GroupControl1.Controls.Add(Me.cldDate2)
        Me.JS_GroupControl1.Controls.Add(Me.cldDate1)
        Me.JS_GroupControl1.Controls.Add(Me.cmbPeriodID)
        Me.JS_GroupControl1.Controls.Add(Me.LabelControl1)
        Me.JS_GroupControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_GroupControl1.IsCanEdit = False
        Me.JS_GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.JS_GroupControl1.Name = "JS_GroupControl1"
        Me.JS_GroupControl1.Size = New System.Drawing.Size(364, 56)
        Me.JS_GroupControl1.TabIndex = 6
        Me.JS_GroupControl1.Text = "Thời gian"
        Me.JS_GroupControl1.Value = 0
        '
        'JS_PeriodDate
        '
        Me.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.JS_GroupControl1)
        Me.Name = "JS_PeriodDate"
        Me.Size = New System.Drawing.Size(364, 58)
        CType(Me.cmbPeriodID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldDate1.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldDate1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldDate2.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldDate2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JS_GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_GroupControl1.ResumeLayout(False)
        Me.JS_GroupControl1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelControl1 As JS_Label
    Friend WithEvents cmbPeriodID As JS_Combo
    Friend WithEvents cldDate1 As JS_DateEdit
    Friend WithEvents cldDate2 As JS_DateEdit
    Friend WithEvents JS_GroupControl1 As JS_GroupControl

End Class
