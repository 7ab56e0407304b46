<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class JS_InputShow
    Inherits JS_Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.grbTitle = New Normevel.Libs.JS_GroupControl()
        Me.nudValue = New Normevel.Libs.JS_CalcEdit()
        Me.JS_ActionBar1 = New Normevel.Libs.JS_ActionBar()
        CType(Me.grbTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbTitle.SuspendLayout()
        CType(Me.nudValue.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grbTitle
        '
        Me.grbTitle.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grbTitle.Appearance.Options.UseFont = True
        Me.grbTitle.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grbTitle.AppearanceCaption.Options.UseFont = True
        Me.grbTitle.Controls.Add(Me.nudValue)
        Me.grbTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.grbTitle.IsCanEdit = False
        Me.grbTitle.Location = New System.Drawing.Point(3, 3)
        Me.grbTitle.Name = "grbTitle"
        Me.grbTitle.Size = New System.Drawing.Size(228, 69)
        Me.grbTitle.TabIndex = 0
        Me.grbTitle.Text = "Vui lòng nhập giá trị:"
        Me.grbTitle.Value = 0
        '
        'nudValue
        '
        Me.nudValue.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudValue.EnterMoveNextControl = True
        Me.nudValue.FormatString = "N2"
        Me.nudValue.IsCanEdit = False
        Me.nudValue.Location = New System.Drawing.Point(57, 34)
        Me.nudValue.MaxValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudValue.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudValue.Name = "nudValue"
        Me.nudValue.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.nudValue.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudValue.Properties.Appearance.Options.UseFont = True
        Me.nudValue.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(-5, DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.nudValue.Properties.DisplayFormat.FormatString = "N2"
        Me.nudValue.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudValue.Properties.EditFormat.FormatString = "N2"
        Me.nudValue.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.nudValue.Properties.ShowCloseButton = True
        Me.nudValue.Size = New System.Drawing.Size(120, 20)
        Me.nudValue.TabIndex = 0
        '
        'JS_ActionBar1
        '
        Me.JS_ActionBar1.AddEnable = True
        Me.JS_ActionBar1.AddImage = Nothing
        Me.JS_ActionBar1.AddText = "Thêm"
        Me.JS_ActionBar1.AddVisible = False
        Me.JS_ActionBar1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_ActionBar1.Appearance.Options.UseFont = True
        Me.JS_ActionBar1.CloseEnable = True
        Me.JS_ActionBar1.CloseImage = Nothing
        Me.JS_ActionBar1.CloseText = "Đóng"
        Me.JS_ActionBar1.CloseVisible = True
        Me.JS_ActionBar1.DelEnable = True
        Me.JS_ActionBar1.DelImage = Nothing
        Me.JS_ActionBar1.DelText = "Xóa"
        Me.JS_ActionBar1.DelVisible = False
        Me.JS_ActionBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.JS_ActionBar1.EditEnable = True
        Me.JS_ActionBar1.EditImage = Nothing
        Me.JS_ActionBar1.EditText = "Chấp nhận"
        Me.JS_ActionBar1.EditVisible = True
        Me.JS_ActionBar1.IsAllow = False
        Me.JS_ActionBar1.IsLockControl = True
        Me.JS_ActionBar1.IsShowAlert = True
        Me.JS_ActionBar1.Location = New System.Drawing.Point(3, 83)
        Me.JS_ActionBar1.Name = "JS_ActionBar1"
        Me.JS_ActionBar1.NaviEnable = True
        Me.JS_ActionBar1.NaviVisible = False
        Me.JS_ActionBar1.PrintEnable = True
        Me.JS_ActionBar1.PrintImage = Nothing
        Me.JS_ActionBar1.PrintText = "Xem/In"
        Me.JS_ActionBar1.PrintVisible = False
        Me.JS_ActionBar1.SaveEnable = True
        Me.JS_ActionBar1.SaveImage = Nothing
        Me.JS_ActionBar1.SaveText = "Lưu"
        Me.JS_ActionBar1.SaveVisible = False
        Me.JS_ActionBar1.Size = New System.Drawing.Size(228, 38)
        Me.JS_ActionBar1.TabIndex = 1
        Me.JS_ActionBar1.UndoEnable = True
        Me.JS_ActionBar1.UndoImage = Nothing
        Me.JS_ActionBar1.UndoText = "Khôi phục"
        Me.JS_ActionBar1.UndoVisible = False
        '
        'JS_InputShow
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(234, 124)
        Me.Controls.Add(Me.JS_ActionBar1)
        Me.Controls.Add(Me.grbTitle)
        Me.Name = "JS_InputShow"
        Me.Text = "Input box"
        CType(Me.grbTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbTitle.ResumeLayout(False)
        CType(Me.nudValue.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grbTitle As Normevel.Libs.JS_GroupControl
    Friend WithEvents nudValue As Normevel.Libs.JS_CalcEdit
    Friend WithEvents JS_ActionBar1 As Normevel.Libs.JS_ActionBar
End Class
