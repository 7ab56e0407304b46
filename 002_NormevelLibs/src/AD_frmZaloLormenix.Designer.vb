<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AD_frmZaloLormenix
    Inherits Normevel.Libs.JS_Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AD_frmZaloLormenix))
        Me.JS_PanelControl1 = New Normevel.Libs.JS_PanelControl()
        Me.txtCustomerName = New Normevel.Libs.JS_TextBox()
        Me.JS_Label3 = New Normevel.Libs.JS_Label()
        Me.txtPhoneNo = New Normevel.Libs.JS_TextBox()
        Me.JS_Label2 = New Normevel.Libs.JS_Label()
        Me.lblTopic = New Normevel.Libs.JS_Label()
        Me.JS_PrintBar1 = New Normevel.Libs.JS_PrintBar()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl1.SuspendLayout()
        CType(Me.txtCustomerName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPhoneNo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'JS_PanelControl1
        '
        Me.JS_PanelControl1.Controls.Add(Me.txtCustomerName)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label3)
        Me.JS_PanelControl1.Controls.Add(Me.txtPhoneNo)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label2)
        Me.JS_PanelControl1.Controls.Add(Me.lblTopic)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(3, 3)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(400, 119)
        Me.JS_PanelControl1.TabIndex = 0
        Me.JS_PanelControl1.Value = 0
        '
        'txtCustomerName
        '
        Me.txtCustomerName.EditValue = ""
        Me.txtCustomerName.EnterMoveNextControl = True
        Me.txtCustomerName.IsASCII = False
        Me.txtCustomerName.IsCanEdit = False
        Me.txtCustomerName.Location = New System.Drawing.Point(144, 84)
        Me.txtCustomerName.Name = "txtCustomerName"
        Me.txtCustomerName.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustomerName.Properties.Appearance.Options.UseFont = True
        Me.txtCustomerName.Size = New System.Drawing.Size(225, 20)
        Me.txtCustomerName.TabIndex = 4
        '
        'JS_Label3
        '
        Me.JS_Label3.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label3.Appearance.Options.UseFont = True
        Me.JS_Label3.Location = New System.Drawing.Point(28, 87)
        Me.JS_Label3.Name = "JS_Label3"
        Me.JS_Label3.Size = New System.Drawing.Size(110, 14)
        Me.JS_Label3.TabIndex = 3
        Me.JS_Label3.Text = "Tên người nhận tin:"
        '
        'txtPhoneNo
        '
        Me.txtPhoneNo.EditValue = ""
        Me.txtPhoneNo.EnterMoveNextControl = True
        Me.txtPhoneNo.IsASCII = True
        Me.txtPhoneNo.IsCanEdit = False
        Me.txtPhoneNo.Location = New System.Drawing.Point(160, 60)
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtPhoneNo.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhoneNo.Properties.Appearance.Options.UseFont = True
        Me.txtPhoneNo.Size = New System.Drawing.Size(209, 20)
        Me.txtPhoneNo.TabIndex = 2
        '
        'JS_Label2
        '
        Me.JS_Label2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label2.Appearance.Options.UseFont = True
        Me.JS_Label2.Location = New System.Drawing.Point(28, 63)
        Me.JS_Label2.Name = "JS_Label2"
        Me.JS_Label2.Size = New System.Drawing.Size(125, 14)
        Me.JS_Label2.TabIndex = 1
        Me.JS_Label2.Text = "Số điện thoại nhận tin:"
        '
        'lblTopic
        '
        Me.lblTopic.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTopic.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTopic.Appearance.Options.UseFont = True
        Me.lblTopic.Appearance.Options.UseForeColor = True
        Me.lblTopic.Location = New System.Drawing.Point(28, 21)
        Me.lblTopic.Name = "lblTopic"
        Me.lblTopic.Size = New System.Drawing.Size(328, 28)
        Me.lblTopic.TabIndex = 0
        Me.lblTopic.Text = "Anh/Chị có muốn gửi tin nhắn Zalo thông báo " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "tình trạng" &
    " bảo hành/sửa chữa đến cho khách hàng không ?"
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
        Me.JS_PrintBar1.Location = New System.Drawing.Point(3, 143)
        Me.JS_PrintBar1.Msg = ""
        Me.JS_PrintBar1.Name = "JS_PrintBar1"
        Me.JS_PrintBar1.PivotEnable = True
        Me.JS_PrintBar1.PivotImage = CType(resources.GetObject("JS_PrintBar1.PivotImage"), System.Drawing.Image)
        Me.JS_PrintBar1.PivotText = "Pivot"
        Me.JS_PrintBar1.PivotVisible = False
        Me.JS_PrintBar1.PrintEnable = True
        Me.JS_PrintBar1.PrintImage = Global.Normevel.Libs.My.Resources.Resources.Apply_16x16
        Me.JS_PrintBar1.PrintText = "Gửi tin Zalo"
        Me.JS_PrintBar1.PrintVisible = True
        Me.JS_PrintBar1.Size = New System.Drawing.Size(400, 38)
        Me.JS_PrintBar1.TabIndex = 1
        '
        'AD_frmZaloLormenix
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(406, 184)
        Me.Controls.Add(Me.JS_PrintBar1)
        Me.Controls.Add(Me.JS_PanelControl1)
        Me.Name = "AD_frmZaloLormenix"
        Me.Text = "Gửi tin nhắn Zalo"
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl1.ResumeLayout(False)
        Me.JS_PanelControl1.PerformLayout()
        CType(Me.txtCustomerName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPhoneNo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents JS_PanelControl1 As JS_PanelControl
    Friend WithEvents JS_PrintBar1 As JS_PrintBar
    Friend WithEvents txtPhoneNo As JS_TextBox
    Friend WithEvents JS_Label2 As JS_Label
    Friend WithEvents lblTopic As JS_Label
    Friend WithEvents txtCustomerName As JS_TextBox
    Friend WithEvents JS_Label3 As JS_Label
End Class
