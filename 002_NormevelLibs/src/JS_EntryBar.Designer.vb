<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JS_EntryBar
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
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.JS_GroupControl1 = New Normevel.Libs.JS_GroupControl()
        Me.btnMutiClose = New Normevel.Libs.JS_Button()
        Me.cldCreatedDate = New Normevel.Libs.JS_DateEdit()
        Me.txtCreatorID = New Normevel.Libs.JS_TextBox()
        Me.LabelControl6 = New Normevel.Libs.JS_Label()
        Me.LabelControl7 = New Normevel.Libs.JS_Label()
        Me.btnCL = New Normevel.Libs.JS_Button()
        Me.btnOP = New Normevel.Libs.JS_Button()
        Me.cmbiClosed = New Normevel.Libs.JS_Combo()
        Me.cldEntryDate = New Normevel.Libs.JS_DateEdit()
        Me.txtEntryID = New Normevel.Libs.JS_TextBox()
        Me.LabelControl2 = New Normevel.Libs.JS_Label()
        Me.LabelControl1 = New Normevel.Libs.JS_Label()
        Me.txtiClosedText = New Normevel.Libs.JS_TextBox()
        CType(Me.JS_GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_GroupControl1.SuspendLayout()
        CType(Me.cldCreatedDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldCreatedDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCreatorID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbiClosed.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldEntryDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldEntryDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEntryID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtiClosedText.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(250, 5)
        Me.Label1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Location = New System.Drawing.Point(0, 239)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(250, 5)
        Me.Label2.TabIndex = 3
        '
        'JS_GroupControl1
        '
        Me.JS_GroupControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_GroupControl1.Appearance.Options.UseFont = True
        Me.JS_GroupControl1.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_GroupControl1.AppearanceCaption.Options.UseFont = True
        Me.JS_GroupControl1.Controls.Add(Me.btnMutiClose)
        Me.JS_GroupControl1.Controls.Add(Me.cldCreatedDate)
        Me.JS_GroupControl1.Controls.Add(Me.txtCreatorID)
        Me.JS_GroupControl1.Controls.Add(Me.LabelControl6)
        Me.JS_GroupControl1.Controls.Add(Me.LabelControl7)
        Me.JS_GroupControl1.Controls.Add(Me.btnCL)
        Me.JS_GroupControl1.Controls.Add(Me.btnOP)
        Me.JS_GroupControl1.Controls.Add(Me.cmbiClosed)
        Me.JS_GroupControl1.Controls.Add(Me.cldEntryDate)
        Me.JS_GroupControl1.Controls.Add(Me.txtEntryID)
        Me.JS_GroupControl1.Controls.Add(Me.LabelControl2)
        Me.JS_GroupControl1.Controls.Add(Me.LabelControl1)
        Me.JS_GroupControl1.Controls.Add(Me.txtiClosedText)
        Me.JS_GroupControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JS_GroupControl1.IsCanEdit = False
        Me.JS_GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.JS_GroupControl1.Name = "JS_GroupControl1"
        Me.JS_GroupControl1.Size = New System.Drawing.Size(250, 244)
        Me.JS_GroupControl1.TabIndex = 0
        Me.JS_GroupControl1.Text = "Tình trạng"
        Me.JS_GroupControl1.Value = 0
        '
        'btnMutiClose
        '
        Me.btnMutiClose.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMutiClose.Appearance.Options.UseFont = True
        Me.btnMutiClose.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnMutiClose.IsCanEdit = False
        Me.btnMutiClose.Location = New System.Drawing.Point(15, 130)
        Me.btnMutiClose.MenuStrip = Nothing
        Me.btnMutiClose.Name = "btnClose"
        Me.btnMutiClose.Size = New System.Drawing.Size(64, 20)
        Me.btnMutiClose.TabIndex = 8
        Me.btnMutiClose.TabStop = False
        Me.btnMutiClose.Text = "Tình trạng"
        Me.btnMutiClose.ToolTip = "Đóng/Mở chứng từ hàng loạt"
        '
        'cldCreatedDate
        '
        Me.cldCreatedDate.EditValue = New Date(CType(0, Long))
        Me.cldCreatedDate.Enabled = False
        Me.cldCreatedDate.EnterMoveNextControl = True
        Me.cldCreatedDate.IsCanEdit = False
        Me.cldCreatedDate.Location = New System.Drawing.Point(82, 99)
        Me.cldCreatedDate.Name = "cldCreatedDate"
        Me.cldCreatedDate.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cldCreatedDate.Properties.Appearance.Options.UseFont = True
        Me.cldCreatedDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldCreatedDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldCreatedDate.Properties.DisplayFormat.FormatString = "dd/MM/yyyy HH:mm tt"
        Me.cldCreatedDate.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.cldCreatedDate.Size = New System.Drawing.Size(153, 20)
        Me.cldCreatedDate.TabIndex = 7
        '
        'txtCreatorID
        '
        Me.txtCreatorID.EditValue = ""
        Me.txtCreatorID.Enabled = False
        Me.txtCreatorID.EnterMoveNextControl = True
        Me.txtCreatorID.IsASCII = False
        Me.txtCreatorID.IsCanEdit = False
        Me.txtCreatorID.Location = New System.Drawing.Point(82, 76)
        Me.txtCreatorID.Name = "txtCreatorID"
        Me.txtCreatorID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCreatorID.Properties.Appearance.Options.UseFont = True
        Me.txtCreatorID.Size = New System.Drawing.Size(153, 20)
        Me.txtCreatorID.TabIndex = 5
        '
        'LabelControl6
        '
        Me.LabelControl6.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl6.Appearance.Options.UseFont = True
        Me.LabelControl6.Location = New System.Drawing.Point(15, 103)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(62, 14)
        Me.LabelControl6.TabIndex = 6
        Me.LabelControl6.Text = "Ngày nhập:"
        '
        'LabelControl7
        '
        Me.LabelControl7.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl7.Appearance.Options.UseFont = True
        Me.LabelControl7.Location = New System.Drawing.Point(15, 80)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(67, 14)
        Me.LabelControl7.TabIndex = 4
        Me.LabelControl7.Text = "Người nhập:"
        '
        'btnCL
        '
        Me.btnCL.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCL.Appearance.Options.UseFont = True
        Me.btnCL.Appearance.Options.UseTextOptions = True
        Me.btnCL.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.btnCL.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnCL.ImageOptions.Image = My.Resources.Resources.editrangepermission_16x16
        Me.btnCL.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.btnCL.IsCanEdit = False
        Me.btnCL.Location = New System.Drawing.Point(152, 153)
        Me.btnCL.MenuStrip = Nothing
        Me.btnCL.Name = "btnCL"
        Me.btnCL.Size = New System.Drawing.Size(83, 23)
        Me.btnCL.TabIndex = 12
        Me.btnCL.Text = "Đóng"
        '
        'btnOP
        '
        Me.btnOP.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOP.Appearance.Options.UseFont = True
        Me.btnOP.Appearance.Options.UseTextOptions = True
        Me.btnOP.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.btnOP.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnOP.ImageOptions.Image = My.Resources.Resources.bouser_16x16
        Me.btnOP.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.btnOP.IsCanEdit = False
        Me.btnOP.Location = New System.Drawing.Point(82, 153)
        Me.btnOP.MenuStrip = Nothing
        Me.btnOP.Name = "btnOP"
        Me.btnOP.Size = New System.Drawing.Size(64, 23)
        Me.btnOP.TabIndex = 11
        Me.btnOP.Text = "Mở"
        '
        'cmbiClosed
        '
        Me.cmbiClosed.ComboID = ""
        Me.cmbiClosed.DataSource = Nothing
        Me.cmbiClosed.EditValue = ""
        Me.cmbiClosed.Enabled = False
        Me.cmbiClosed.EnterMoveNextControl = True
        Me.cmbiClosed.IsCanEdit = False
        Me.cmbiClosed.IsMenuHide = False
        Me.cmbiClosed.Location = New System.Drawing.Point(15, 154)
        Me.cmbiClosed.MenuID = ""
        Me.cmbiClosed.Name = "cmbiClosed"
        Me.cmbiClosed.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbiClosed.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbiClosed.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbiClosed.Properties.Appearance.Options.UseFont = True
        Me.cmbiClosed.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbiClosed.Properties.CharacterCasing = CharacterCasing.Upper
        Me.cmbiClosed.Size = New System.Drawing.Size(59, 20)
        Me.cmbiClosed.TabIndex = 10
        '
        'cldEntryDate
        '
        Me.cldEntryDate.EditValue = New Date(2016, 12, 27, 0, 0, 0, 0)
        Me.cldEntryDate.Enabled = False
        Me.cldEntryDate.EnterMoveNextControl = True
        Me.cldEntryDate.IsCanEdit = False
        Me.cldEntryDate.Location = New System.Drawing.Point(82, 53)
        Me.cldEntryDate.Name = "cldEntryDate"
        Me.cldEntryDate.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cldEntryDate.Properties.Appearance.Options.UseFont = True
        Me.cldEntryDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldEntryDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldEntryDate.Size = New System.Drawing.Size(153, 20)
        Me.cldEntryDate.TabIndex = 3
        '
        'txtEntryID
        '
        Me.txtEntryID.EditValue = ""
        Me.txtEntryID.Enabled = False
        Me.txtEntryID.EnterMoveNextControl = True
        Me.txtEntryID.IsASCII = False
        Me.txtEntryID.IsCanEdit = False
        Me.txtEntryID.Location = New System.Drawing.Point(82, 30)
        Me.txtEntryID.Name = "txtEntryID"
        Me.txtEntryID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryID.Properties.Appearance.Options.UseFont = True
        Me.txtEntryID.Size = New System.Drawing.Size(153, 20)
        Me.txtEntryID.TabIndex = 1
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Location = New System.Drawing.Point(15, 57)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(58, 14)
        Me.LabelControl2.TabIndex = 2
        Me.LabelControl2.Text = "Ngày c.từ:"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(15, 34)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(57, 14)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Chứng từ:"
        '
        'txtiClosedText
        '
        Me.txtiClosedText.EditValue = ""
        Me.txtiClosedText.Enabled = False
        Me.txtiClosedText.EnterMoveNextControl = True
        Me.txtiClosedText.IsASCII = False
        Me.txtiClosedText.IsCanEdit = False
        Me.txtiClosedText.Location = New System.Drawing.Point(82, 130)
        Me.txtiClosedText.Name = "txtiClosedText"
        Me.txtiClosedText.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtiClosedText.Properties.Appearance.Options.UseFont = True
        Me.txtiClosedText.Size = New System.Drawing.Size(153, 20)
        Me.txtiClosedText.TabIndex = 9
        '
        'JS_EntryBar
        '
        Me.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.JS_GroupControl1)
        Me.Name = "JS_EntryBar"
        Me.Size = New System.Drawing.Size(250, 244)
        CType(Me.JS_GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_GroupControl1.ResumeLayout(False)
        Me.JS_GroupControl1.PerformLayout()
        CType(Me.cldCreatedDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldCreatedDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCreatorID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbiClosed.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldEntryDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldEntryDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEntryID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtiClosedText.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents JS_GroupControl1 As Normevel.Libs.JS_GroupControl
    Friend WithEvents cldEntryDate As Normevel.Libs.JS_DateEdit
    Friend WithEvents txtEntryID As Normevel.Libs.JS_TextBox
    Friend WithEvents LabelControl2 As Normevel.Libs.JS_Label
    Friend WithEvents LabelControl1 As Normevel.Libs.JS_Label
    Friend WithEvents txtiClosedText As Normevel.Libs.JS_TextBox
    Friend WithEvents cmbiClosed As Normevel.Libs.JS_Combo
    Friend WithEvents btnCL As Normevel.Libs.JS_Button
    Friend WithEvents btnOP As Normevel.Libs.JS_Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cldCreatedDate As Normevel.Libs.JS_DateEdit
    Friend WithEvents txtCreatorID As Normevel.Libs.JS_TextBox
    Friend WithEvents LabelControl6 As Normevel.Libs.JS_Label
    Friend WithEvents LabelControl7 As Normevel.Libs.JS_Label
    Friend WithEvents btnMutiClose As Normevel.Libs.JS_Button

End Class
