<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JS_ShowData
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
        Me.JS_GroupControl1 = New Normevel.Libs.JS_GroupControl()
        Me.txtMsg = New DevExpress.XtraEditors.MemoEdit()
        Me.JS_ActionBar1 = New Normevel.Libs.JS_ActionBar()
        Me.dgcData = New Normevel.Libs.JS_GridControl()
        Me.dgvData = New Normevel.Libs.JS_GridView()
        CType(Me.JS_GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_GroupControl1.SuspendLayout()
        CType(Me.txtMsg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgcData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'JS_GroupControl1
        '
        Me.JS_GroupControl1.Controls.Add(Me.txtMsg)
        Me.JS_GroupControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_GroupControl1.IsCanEdit = False
        Me.JS_GroupControl1.Location = New System.Drawing.Point(3, 3)
        Me.JS_GroupControl1.Name = "JS_GroupControl1"
        Me.JS_GroupControl1.Size = New System.Drawing.Size(978, 118)
        Me.JS_GroupControl1.TabIndex = 0
        Me.JS_GroupControl1.Text = "Nội dung"
        Me.JS_GroupControl1.Value = 0
        '
        'txtMsg
        '
        Me.txtMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMsg.Location = New System.Drawing.Point(2, 21)
        Me.txtMsg.Name = "txtMsg"
        Me.txtMsg.Properties.ReadOnly = True
        Me.txtMsg.Properties.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtMsg.Size = New System.Drawing.Size(974, 95)
        Me.txtMsg.TabIndex = 0
        '
        'JS_ActionBar1
        '
        Me.JS_ActionBar1.AddEnable = True
        Me.JS_ActionBar1.AddImage = My.Resources.Resources.Add
        Me.JS_ActionBar1.AddText = "Thêm"
        Me.JS_ActionBar1.AddVisible = False
        Me.JS_ActionBar1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_ActionBar1.Appearance.Options.UseFont = True
        Me.JS_ActionBar1.CloseEnable = True
        Me.JS_ActionBar1.CloseImage = My.Resources.Resources.Home
        Me.JS_ActionBar1.CloseText = "Đóng"
        Me.JS_ActionBar1.CloseVisible = True
        Me.JS_ActionBar1.DelEnable = True
        Me.JS_ActionBar1.DelImage = My.Resources.Resources.Del
        Me.JS_ActionBar1.DelText = "Xóa"
        Me.JS_ActionBar1.DelVisible = False
        Me.JS_ActionBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.JS_ActionBar1.EditEnable = True
        Me.JS_ActionBar1.EditImage = My.Resources.Resources.Ok
        Me.JS_ActionBar1.EditText = "Bỏ qua lỗi này"
        Me.JS_ActionBar1.EditVisible = True
        Me.JS_ActionBar1.IsAllow = False
        Me.JS_ActionBar1.IsLockControl = True
        Me.JS_ActionBar1.IsShowAlert = True
        Me.JS_ActionBar1.Location = New System.Drawing.Point(3, 520)
        Me.JS_ActionBar1.Name = "JS_ActionBar1"
        Me.JS_ActionBar1.NaviEnable = True
        Me.JS_ActionBar1.NaviVisible = False
        Me.JS_ActionBar1.PrintEnable = True
        Me.JS_ActionBar1.PrintImage = My.Resources.Resources.Print2
        Me.JS_ActionBar1.PrintText = "Xem/In"
        Me.JS_ActionBar1.PrintVisible = False
        Me.JS_ActionBar1.SaveEnable = False
        Me.JS_ActionBar1.SaveImage = My.Resources.Resources.Save
        Me.JS_ActionBar1.SaveText = "Lưu"
        Me.JS_ActionBar1.SaveVisible = False
        Me.JS_ActionBar1.Size = New System.Drawing.Size(978, 38)
        Me.JS_ActionBar1.TabIndex = 1
        Me.JS_ActionBar1.UndoEnable = True
        Me.JS_ActionBar1.UndoImage = My.Resources.Resources.Back
        Me.JS_ActionBar1.UndoText = "Khôi phục"
        Me.JS_ActionBar1.UndoVisible = False
        '
        'dgcData
        '
        Me.dgcData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgcData.Location = New System.Drawing.Point(3, 121)
        Me.dgcData.MainView = Me.dgvData
        Me.dgcData.Name = "dgcData"
        Me.dgcData.Size = New System.Drawing.Size(978, 399)
        Me.dgcData.TabIndex = 2
        Me.dgcData.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvData})
        '
        'dgvData
        '
        Me.dgvData.CheckSelection = Nothing
        Me.dgvData.ColumnCheck = Nothing
        Me.dgvData.GridControl = Me.dgcData
        Me.dgvData.GridID = Nothing
        Me.dgvData.IsCopyRight = False
        Me.dgvData.IsCustomSelection = False
        Me.dgvData.IsEnterFocus = False
        Me.dgvData.IsRowHeader = True
        Me.dgvData.MenuID = ""
        Me.dgvData.MouseMoving = False
        Me.dgvData.Name = "dgvData"
        Me.dgvData.SetFocusCol = 0
        '
        'JS_ShowData
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 561)
        Me.Controls.Add(Me.dgcData)
        Me.Controls.Add(Me.JS_ActionBar1)
        Me.Controls.Add(Me.JS_GroupControl1)
        Me.Name = "JS_ShowData"
        Me.Text = "Chi tiết dữ liệu"
        CType(Me.JS_GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_GroupControl1.ResumeLayout(False)
        CType(Me.txtMsg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgcData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents JS_GroupControl1 As Normevel.Libs.JS_GroupControl
    Friend WithEvents JS_ActionBar1 As Normevel.Libs.JS_ActionBar
    Friend WithEvents dgcData As Normevel.Libs.JS_GridControl
    Friend WithEvents dgvData As Normevel.Libs.JS_GridView
    Friend WithEvents txtMsg As DevExpress.XtraEditors.MemoEdit
End Class
