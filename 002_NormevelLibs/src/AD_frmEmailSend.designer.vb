<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AD_frmEmailSend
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AD_frmEmailSend))
        Me.JS_PrintBar1 = New Normevel.Libs.JS_PrintBar()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.btnAttach = New Normevel.Libs.JS_Button()
        Me.txtContent = New Normevel.Libs.JS_MemoText()
        Me.JS_Label2 = New Normevel.Libs.JS_Label()
        Me.txtSubject = New Normevel.Libs.JS_TextBox()
        Me.JS_Label1 = New Normevel.Libs.JS_Label()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.dgcTo = New Normevel.Libs.JS_GridControl()
        Me.dgvTo = New Normevel.Libs.JS_GridView()
        Me.dgcFiles = New Normevel.Libs.JS_GridControl()
        Me.dgvFiles = New Normevel.Libs.JS_GridView()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        CType(Me.txtContent.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubject.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage2.SuspendLayout()
        CType(Me.dgcTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgcFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'JS_PrintBar1
        '
        Me.JS_PrintBar1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_PrintBar1.Appearance.Options.UseFont = True
        Me.JS_PrintBar1.CloseEnable = True
        Me.JS_PrintBar1.CloseImage = CType(resources.GetObject("JS_PrintBar1.CloseImage"), System.Drawing.Image)
        Me.JS_PrintBar1.CloseText = "Đóng"
        Me.JS_PrintBar1.CloseVisible = True
        Me.JS_PrintBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.JS_PrintBar1.GridEnable = True
        Me.JS_PrintBar1.GridImage = CType(resources.GetObject("JS_PrintBar1.GridImage"), System.Drawing.Image)
        Me.JS_PrintBar1.GridText = "Xem lưới"
        Me.JS_PrintBar1.GridVisible = False
        Me.JS_PrintBar1.Location = New System.Drawing.Point(3, 409)
        Me.JS_PrintBar1.Msg = ""
        Me.JS_PrintBar1.Name = "JS_PrintBar1"
        Me.JS_PrintBar1.PivotEnable = True
        Me.JS_PrintBar1.PivotImage = CType(resources.GetObject("JS_PrintBar1.PivotImage"), System.Drawing.Image)
        Me.JS_PrintBar1.PivotText = "Pivot"
        Me.JS_PrintBar1.PivotVisible = False
        Me.JS_PrintBar1.PrintEnable = True
        Me.JS_PrintBar1.PrintImage = My.Resources.Resources.usergroup_16x16
        Me.JS_PrintBar1.PrintText = "Gửi BCC"
        Me.JS_PrintBar1.PrintVisible = True
        Me.JS_PrintBar1.Size = New System.Drawing.Size(794, 38)
        Me.JS_PrintBar1.TabIndex = 0
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 3)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(794, 406)
        Me.XtraTabControl1.TabIndex = 1
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.dgcFiles)
        Me.XtraTabPage1.Controls.Add(Me.btnAttach)
        Me.XtraTabPage1.Controls.Add(Me.txtContent)
        Me.XtraTabPage1.Controls.Add(Me.JS_Label2)
        Me.XtraTabPage1.Controls.Add(Me.txtSubject)
        Me.XtraTabPage1.Controls.Add(Me.JS_Label1)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(788, 377)
        Me.XtraTabPage1.Text = "Người gửi"
        '
        'btnAttach
        '
        Me.btnAttach.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAttach.Appearance.Options.UseFont = True
        Me.btnAttach.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnAttach.ImageOptions.Image = My.Resources.Resources.attachment_16x16
        Me.btnAttach.IsCanEdit = False
        Me.btnAttach.Location = New System.Drawing.Point(30, 177)
        Me.btnAttach.MenuStrip = Nothing
        Me.btnAttach.Name = "btnAttach"
        Me.btnAttach.Size = New System.Drawing.Size(23, 23)
        Me.btnAttach.TabIndex = 4
        '
        'txtContent
        '
        Me.txtContent.EditValue = ""
        Me.txtContent.IsCanEdit = False
        Me.txtContent.Location = New System.Drawing.Point(74, 35)
        Me.txtContent.Name = "txtContent"
        Me.txtContent.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContent.Properties.Appearance.Options.UseFont = True
        Me.txtContent.Size = New System.Drawing.Size(697, 135)
        Me.txtContent.TabIndex = 3
        '
        'JS_Label2
        '
        Me.JS_Label2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label2.Appearance.Options.UseFont = True
        Me.JS_Label2.Location = New System.Drawing.Point(15, 38)
        Me.JS_Label2.Name = "JS_Label2"
        Me.JS_Label2.Size = New System.Drawing.Size(53, 14)
        Me.JS_Label2.TabIndex = 2
        Me.JS_Label2.Text = "Nội dung:"
        '
        'txtSubject
        '
        Me.txtSubject.EditValue = ""
        Me.txtSubject.EnterMoveNextControl = True
        Me.txtSubject.IsASCII = False
        Me.txtSubject.IsCanEdit = False
        Me.txtSubject.Location = New System.Drawing.Point(74, 12)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubject.Properties.Appearance.Options.UseFont = True
        Me.txtSubject.Size = New System.Drawing.Size(707, 20)
        Me.txtSubject.TabIndex = 1
        '
        'JS_Label1
        '
        Me.JS_Label1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label1.Appearance.Options.UseFont = True
        Me.JS_Label1.Location = New System.Drawing.Point(15, 15)
        Me.JS_Label1.Name = "JS_Label1"
        Me.JS_Label1.Size = New System.Drawing.Size(43, 14)
        Me.JS_Label1.TabIndex = 0
        Me.JS_Label1.Text = "Chủ đề:"
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.dgcTo)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(788, 377)
        Me.XtraTabPage2.Text = "Người nhận"
        '
        'dgcTo
        '
        Me.dgcTo.Location = New System.Drawing.Point(200, 119)
        Me.dgcTo.MainView = Me.dgvTo
        Me.dgcTo.Name = "dgcTo"
        Me.dgcTo.Size = New System.Drawing.Size(400, 200)
        Me.dgcTo.TabIndex = 0
        Me.dgcTo.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvTo})
        '
        'dgvTo
        '
        Me.dgvTo.CheckSelection = Nothing
        Me.dgvTo.ColumnCheck = CType(resources.GetObject("dgvTo.ColumnCheck"), System.Collections.ObjectModel.Collection(Of String))
        Me.dgvTo.GridControl = Me.dgcTo
        Me.dgvTo.GridID = ""
        Me.dgvTo.IsCopyRight = False
        Me.dgvTo.IsCustomSelection = False
        Me.dgvTo.IsEnterFocus = False
        Me.dgvTo.IsRowHeader = True
        Me.dgvTo.MenuID = ""
        Me.dgvTo.MouseMoving = False
        Me.dgvTo.Name = "dgvTo"
        Me.dgvTo.SetFocusCol = 0
        '
        'dgcFiles
        '
        Me.dgcFiles.Location = New System.Drawing.Point(74, 177)
        Me.dgcFiles.MainView = Me.dgvFiles
        Me.dgcFiles.Name = "dgcFiles"
        Me.dgcFiles.Size = New System.Drawing.Size(697, 188)
        Me.dgcFiles.TabIndex = 5
        Me.dgcFiles.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvFiles})
        '
        'dgvFiles
        '
        Me.dgvFiles.CheckSelection = Nothing
        Me.dgvFiles.ColumnCheck = CType(resources.GetObject("dgvFiles.ColumnCheck"), System.Collections.ObjectModel.Collection(Of String))
        Me.dgvFiles.GridControl = Me.dgcFiles
        Me.dgvFiles.GridID = ""
        Me.dgvFiles.IsCopyRight = False
        Me.dgvFiles.IsCustomSelection = False
        Me.dgvFiles.IsEnterFocus = False
        Me.dgvFiles.IsRowHeader = True
        Me.dgvFiles.MenuID = ""
        Me.dgvFiles.MouseMoving = False
        Me.dgvFiles.Name = "dgvFiles"
        Me.dgvFiles.SetFocusCol = 0
        '
        'AD_frmEmailSend
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Controls.Add(Me.JS_PrintBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "AD_frmEmailSend"
        Me.Text = "Gửi email"
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.XtraTabPage1.PerformLayout()
        CType(Me.txtContent.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubject.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage2.ResumeLayout(False)
        CType(Me.dgcTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgcFiles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvFiles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents JS_PrintBar1 As Normevel.Libs.JS_PrintBar
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents dgcTo As Normevel.Libs.JS_GridControl
    Friend WithEvents dgvTo As Normevel.Libs.JS_GridView
    Friend WithEvents txtContent As Normevel.Libs.JS_MemoText
    Friend WithEvents JS_Label2 As Normevel.Libs.JS_Label
    Friend WithEvents txtSubject As Normevel.Libs.JS_TextBox
    Friend WithEvents JS_Label1 As Normevel.Libs.JS_Label
    Friend WithEvents btnAttach As Normevel.Libs.JS_Button
    Friend WithEvents dgcFiles As Normevel.Libs.JS_GridControl
    Friend WithEvents dgvFiles As Normevel.Libs.JS_GridView
End Class
