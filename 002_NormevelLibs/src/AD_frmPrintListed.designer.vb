<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AD_frmPrintListed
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AD_frmPrintListed))
        Me.JS_ActionBar1 = New Normevel.Libs.JS_ActionBar()
        Me.dgcList = New Normevel.Libs.JS_GridControl()
        Me.dgvList = New Normevel.Libs.JS_GridView()
        Me.JS_FindBar1 = New Normevel.Libs.JS_FindBar()
        CType(Me.dgcList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'JS_ActionBar1
        '
        Me.JS_ActionBar1.AddEnable = True
        Me.JS_ActionBar1.AddImage = Global.Normevel.Libs.My.Resources.Resources.Add
        Me.JS_ActionBar1.AddText = "Thêm"
        Me.JS_ActionBar1.AddVisible = False
        Me.JS_ActionBar1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_ActionBar1.Appearance.Options.UseFont = True
        Me.JS_ActionBar1.CloseEnable = True
        Me.JS_ActionBar1.CloseImage = Global.Normevel.Libs.My.Resources.Resources.Home
        Me.JS_ActionBar1.CloseText = "Đóng"
        Me.JS_ActionBar1.CloseVisible = True
        Me.JS_ActionBar1.DataSource = Nothing
        Me.JS_ActionBar1.DelEnable = True
        Me.JS_ActionBar1.DelImage = Global.Normevel.Libs.My.Resources.Resources.Del
        Me.JS_ActionBar1.DelText = "Xóa"
        Me.JS_ActionBar1.DelVisible = False
        Me.JS_ActionBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.JS_ActionBar1.EditEnable = True
        Me.JS_ActionBar1.EditImage = Global.Normevel.Libs.My.Resources.Resources.Apply_16x16
        Me.JS_ActionBar1.EditText = "Đọc dữ liệu"
        Me.JS_ActionBar1.EditVisible = False
        Me.JS_ActionBar1.IsAllow = False
        Me.JS_ActionBar1.IsLockControl = True
        Me.JS_ActionBar1.Location = New System.Drawing.Point(3, 520)
        Me.JS_ActionBar1.Name = "JS_ActionBar1"
        Me.JS_ActionBar1.NaviEnable = True
        Me.JS_ActionBar1.NaviVisible = False
        Me.JS_ActionBar1.Position = -1
        Me.JS_ActionBar1.PositionOld = 0
        Me.JS_ActionBar1.PrintEnable = True
        Me.JS_ActionBar1.PrintImage = Global.Normevel.Libs.My.Resources.Resources.Home
        Me.JS_ActionBar1.PrintText = "Xem/In"
        Me.JS_ActionBar1.PrintVisible = False
        Me.JS_ActionBar1.SaveEnable = True
        Me.JS_ActionBar1.SaveImage = Global.Normevel.Libs.My.Resources.Resources.Save
        Me.JS_ActionBar1.SaveText = "Lưu"
        Me.JS_ActionBar1.SaveVisible = True
        Me.JS_ActionBar1.Size = New System.Drawing.Size(778, 38)
        Me.JS_ActionBar1.TabIndex = 0
        Me.JS_ActionBar1.UndoEnable = True
        Me.JS_ActionBar1.UndoImage = Global.Normevel.Libs.My.Resources.Resources.Back
        Me.JS_ActionBar1.UndoText = "Khôi phục"
        Me.JS_ActionBar1.UndoVisible = False
        '
        'dgcList
        '
        Me.dgcList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgcList.Location = New System.Drawing.Point(3, 3)
        Me.dgcList.MainView = Me.dgvList
        Me.dgcList.Name = "dgvControl"
        Me.dgcList.Size = New System.Drawing.Size(508, 517)
        Me.dgcList.TabIndex = 1
        Me.dgcList.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvList})
        '
        'dgvList
        '
        Me.dgvList.ColumnCheck = CType(resources.GetObject("dgvView.ColumnCheck"), System.Collections.ObjectModel.Collection(Of String))
        Me.dgvList.GridControl = Me.dgcList
        Me.dgvList.GridID = Nothing
        Me.dgvList.Name = "dgvView"
        '
        'JS_FindBar1
        '
        Me.JS_FindBar1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_FindBar1.Appearance.Options.UseFont = True
        Me.JS_FindBar1.Dock = System.Windows.Forms.DockStyle.Right
        Me.JS_FindBar1.Except = ""
        Me.JS_FindBar1.FindID = ""
        Me.JS_FindBar1.IsUpdate = False
        Me.JS_FindBar1.Location = New System.Drawing.Point(511, 3)
        Me.JS_FindBar1.Name = "JS_FindBar1"
        Me.JS_FindBar1.SelectedVisible = False
        Me.JS_FindBar1.Size = New System.Drawing.Size(270, 517)
        Me.JS_FindBar1.TabIndex = 2
        Me.JS_FindBar1.UpdateVisible = True
        Me.JS_FindBar1.Where = Nothing
        '
        'AD_frmPrintListed
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.dgcList)
        Me.Controls.Add(Me.JS_FindBar1)
        Me.Controls.Add(Me.JS_ActionBar1)
        Me.IsShowed = False
        Me.Name = "AD_frmPrintListed"
        Me.Text = "Chọn mã cần sử dụng"
        CType(Me.dgcList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents JS_ActionBar1 As JS_ActionBar
    Friend WithEvents dgcList As JS_GridControl
    Friend WithEvents dgvList As JS_GridView
    Friend WithEvents JS_FindBar1 As JS_FindBar
End Class
