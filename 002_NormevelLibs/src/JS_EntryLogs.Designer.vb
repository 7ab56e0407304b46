<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JS_EntryLogs
    Inherits System.Windows.Forms.UserControl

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
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.pageLogs = New DevExpress.XtraTab.XtraTabPage()
        Me.pageInherit = New DevExpress.XtraTab.XtraTabPage()
        Me.dgcLogs = New Normevel.Libs.JS_GridControl()
        Me.dgvLogs = New Normevel.Libs.JS_GridView()
        Me.dgcInhr = New Normevel.Libs.JS_GridControl()
        Me.dgvInhr = New Normevel.Libs.JS_GridView()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.pageLogs.SuspendLayout()
        Me.pageInherit.SuspendLayout()
        CType(Me.dgcLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgcInhr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvInhr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, 0)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.pageLogs
        Me.XtraTabControl1.Size = New System.Drawing.Size(774, 250)
        Me.XtraTabControl1.TabIndex = 0
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.pageLogs, Me.pageInherit})
        '
        'pageLogs
        '
        Me.pageLogs.Controls.Add(Me.dgcLogs)
        Me.pageLogs.Name = "pageLogs"
        Me.pageLogs.Size = New System.Drawing.Size(768, 221)
        Me.pageLogs.Text = "Lịch sử thay đổi"
        '
        'pageInherit
        '
        Me.pageInherit.Controls.Add(Me.dgcInhr)
        Me.pageInherit.Name = "pageInherit"
        Me.pageInherit.Size = New System.Drawing.Size(768, 221)
        Me.pageInherit.Text = "Phiếu thừa hưởng"
        '
        'dgcLogs
        '
        Me.dgcLogs.Location = New System.Drawing.Point(197, 13)
        Me.dgcLogs.MainView = Me.dgvLogs
        Me.dgcLogs.Name = "dgcLogs"
        Me.dgcLogs.Size = New System.Drawing.Size(400, 192)
        Me.dgcLogs.TabIndex = 0
        Me.dgcLogs.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvLogs})
        '
        'dgvLogs
        '
        Me.dgvLogs.GridControl = Me.dgcLogs
        Me.dgvLogs.Name = "dgvLogs"
        '
        'dgcInhr
        '
        Me.dgcInhr.Location = New System.Drawing.Point(184, 14)
        Me.dgcInhr.MainView = Me.dgvInhr
        Me.dgcInhr.Name = "dgcInhr"
        Me.dgcInhr.Size = New System.Drawing.Size(400, 192)
        Me.dgcInhr.TabIndex = 1
        Me.dgcInhr.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvInhr})
        '
        'dgvInhr
        '
        Me.dgvInhr.GridControl = Me.dgcInhr
        Me.dgvInhr.Name = "dgvInhr"
        '
        'JS_EntryLogs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Name = "JS_EntryLogs"
        Me.Size = New System.Drawing.Size(774, 250)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.pageLogs.ResumeLayout(False)
        Me.pageInherit.ResumeLayout(False)
        CType(Me.dgcLogs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvLogs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgcInhr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvInhr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents pageLogs As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents pageInherit As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents dgcLogs As Normevel.Libs.JS_GridControl
    Friend WithEvents dgvLogs As Normevel.Libs.JS_GridView
    Friend WithEvents dgcInhr As Normevel.Libs.JS_GridControl
    Friend WithEvents dgvInhr As Normevel.Libs.JS_GridView

End Class
