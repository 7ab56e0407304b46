<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AD_frmMenuCopy
    Inherits Normevel.Libs.JS_Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AD_frmMenuCopy))
        Me.JS_PanelControl1 = New Normevel.Libs.JS_PanelControl()
        Me.btnOK = New Normevel.Libs.JS_Button()
        Me.cmbUserID = New Normevel.Libs.JS_Combo()
        Me.JS_Label5 = New Normevel.Libs.JS_Label()
        Me.dgcUser = New Normevel.Libs.JS_GridControl()
        Me.dgvUser = New Normevel.Libs.JS_GridView()
        Me.dgcModule = New Normevel.Libs.JS_GridControl()
        Me.dgvModule = New Normevel.Libs.JS_GridView()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl1.SuspendLayout()
        CType(Me.cmbUserID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgcUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgcModule, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvModule, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'JS_PanelControl1
        '
        Me.JS_PanelControl1.Controls.Add(Me.btnOK)
        Me.JS_PanelControl1.Controls.Add(Me.cmbUserID)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label5)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(3, 3)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(927, 54)
        Me.JS_PanelControl1.TabIndex = 1
        Me.JS_PanelControl1.Value = 0
        '
        'btnOK
        '
        Me.btnOK.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Appearance.Options.UseFont = True
        Me.btnOK.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Hide
        Me.btnOK.ImageOptions.Image = Global.Normevel.Libs.My.Resources.Resources.Apply_16x16
        Me.btnOK.IsCanEdit = False
        Me.btnOK.Location = New System.Drawing.Point(320, 16)
        Me.btnOK.MenuStrip = Nothing
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(100, 22)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "Thực hiện"
        '
        'cmbUserID
        '
        Me.cmbUserID.ComboID = ""
        Me.cmbUserID.DataSource = Nothing
        Me.cmbUserID.EditValue = ""
        Me.cmbUserID.EnterMoveNextControl = True
        Me.cmbUserID.IsCanEdit = False
        Me.cmbUserID.IsMenuHide = False
        Me.cmbUserID.Location = New System.Drawing.Point(139, 16)
        Me.cmbUserID.MenuID = ""
        Me.cmbUserID.Name = "cmbUserID"
        Me.cmbUserID.Properties.AcceptEditorTextAsNewValue = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbUserID.Properties.AllowDropDownWhenReadOnly = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbUserID.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbUserID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUserID.Properties.Appearance.Options.UseFont = True
        Me.cmbUserID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.cmbUserID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbUserID.Properties.DropDownRows = 10
        Me.cmbUserID.Properties.UseDropDownRowsAsMaxCount = True
        Me.cmbUserID.Size = New System.Drawing.Size(175, 20)
        Me.cmbUserID.TabIndex = 8
        Me.cmbUserID.ToolTip = "Quyền cho dữ liệu của Đơn vị"
        '
        'JS_Label5
        '
        Me.JS_Label5.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label5.Appearance.Options.UseFont = True
        Me.JS_Label5.Location = New System.Drawing.Point(23, 19)
        Me.JS_Label5.Name = "JS_Label5"
        Me.JS_Label5.Size = New System.Drawing.Size(110, 14)
        Me.JS_Label5.TabIndex = 7
        Me.JS_Label5.Text = "Tài khoản sao chép:"
        '
        'dgcUser
        '
        Me.dgcUser.Dock = System.Windows.Forms.DockStyle.Left
        Me.dgcUser.Location = New System.Drawing.Point(3, 57)
        Me.dgcUser.MainView = Me.dgvUser
        Me.dgcUser.Name = "dgcUser"
        Me.dgcUser.Size = New System.Drawing.Size(467, 425)
        Me.dgcUser.TabIndex = 3
        Me.dgcUser.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvUser})
        '
        'dgvUser
        '
        Me.dgvUser.CheckSelection = Nothing
        Me.dgvUser.ColumnCheck = CType(resources.GetObject("dgvUser.ColumnCheck"), System.Collections.ObjectModel.Collection(Of String))
        Me.dgvUser.DetailHeight = 377
        Me.dgvUser.GridControl = Me.dgcUser
        Me.dgvUser.GridID = ""
        Me.dgvUser.IsCopyRight = False
        Me.dgvUser.IsCustomSelection = False
        Me.dgvUser.IsEnterFocus = False
        Me.dgvUser.IsRowHeader = True
        Me.dgvUser.MenuID = ""
        Me.dgvUser.MouseMoving = False
        Me.dgvUser.Name = "dgvUser"
        Me.dgvUser.SetFocusCol = 0
        '
        'dgcModule
        '
        Me.dgcModule.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgcModule.Location = New System.Drawing.Point(470, 57)
        Me.dgcModule.MainView = Me.dgvModule
        Me.dgcModule.Name = "dgcModule"
        Me.dgcModule.Size = New System.Drawing.Size(460, 425)
        Me.dgcModule.TabIndex = 4
        Me.dgcModule.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvModule})
        '
        'dgvModule
        '
        Me.dgvModule.CheckSelection = Nothing
        Me.dgvModule.ColumnCheck = CType(resources.GetObject("dgvModule.ColumnCheck"), System.Collections.ObjectModel.Collection(Of String))
        Me.dgvModule.DetailHeight = 377
        Me.dgvModule.GridControl = Me.dgcModule
        Me.dgvModule.GridID = ""
        Me.dgvModule.IsCopyRight = False
        Me.dgvModule.IsCustomSelection = False
        Me.dgvModule.IsEnterFocus = False
        Me.dgvModule.IsRowHeader = True
        Me.dgvModule.MenuID = ""
        Me.dgvModule.MouseMoving = False
        Me.dgvModule.Name = "dgvModule"
        Me.dgvModule.SetFocusCol = 0
        '
        'AD_frmMenuCopy
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(933, 485)
        Me.Controls.Add(Me.dgcModule)
        Me.Controls.Add(Me.dgcUser)
        Me.Controls.Add(Me.JS_PanelControl1)
        Me.Name = "AD_frmMenuCopy"
        Me.Text = "Sao chép quyền"
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl1.ResumeLayout(False)
        Me.JS_PanelControl1.PerformLayout()
        CType(Me.cmbUserID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgcUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgcModule, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvModule, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents JS_PanelControl1 As JS_PanelControl
    Friend WithEvents cmbUserID As JS_Combo
    Friend WithEvents JS_Label5 As JS_Label
    Friend WithEvents dgcUser As JS_GridControl
    Friend WithEvents dgvUser As JS_GridView
    Friend WithEvents dgcModule As JS_GridControl
    Friend WithEvents dgvModule As JS_GridView
    Friend WithEvents btnOK As JS_Button
End Class
