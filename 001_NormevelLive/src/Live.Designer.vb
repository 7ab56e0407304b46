<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Live
    Inherits System.Windows.Forms.Form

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
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblMsg1 = New System.Windows.Forms.Label()
        Me.lblMsg2 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnLink1 = New System.Windows.Forms.Button()
        Me.txtPath1 = New System.Windows.Forms.TextBox()
        Me.btnLink2 = New System.Windows.Forms.Button()
        Me.txtPath2 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnLink = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(10, 191)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(454, 20)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 10
        '
        'lblMsg1
        '
        Me.lblMsg1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg1.Location = New System.Drawing.Point(10, 5)
        Me.lblMsg1.Name = "lblMsg1"
        Me.lblMsg1.Size = New System.Drawing.Size(510, 48)
        Me.lblMsg1.TabIndex = 9
        Me.lblMsg1.Text = "Hệ thống tìm thấy bảng cập nhật mới nhất trên Server (XYZ). Anh/Chị phải cập nhật" &
    " để có thể tiếp tục sử dụng chương trình."
        Me.lblMsg1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMsg2
        '
        Me.lblMsg2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.lblMsg2.Location = New System.Drawing.Point(10, 117)
        Me.lblMsg2.Name = "lblMsg2"
        Me.lblMsg2.Size = New System.Drawing.Size(291, 15)
        Me.lblMsg2.TabIndex = 8
        Me.lblMsg2.Text = "Đường dẫn update:"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(469, 191)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(51, 22)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Đóng"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnLink1
        '
        Me.btnLink1.Location = New System.Drawing.Point(469, 138)
        Me.btnLink1.Margin = New System.Windows.Forms.Padding(2)
        Me.btnLink1.Name = "btnLink1"
        Me.btnLink1.Size = New System.Drawing.Size(51, 22)
        Me.btnLink1.TabIndex = 6
        Me.btnLink1.Text = "&Link 1"
        Me.btnLink1.UseVisualStyleBackColor = True
        '
        'txtPath1
        '
        Me.txtPath1.BackColor = System.Drawing.SystemColors.Window
        Me.txtPath1.Location = New System.Drawing.Point(10, 138)
        Me.txtPath1.Name = "txtPath1"
        Me.txtPath1.Size = New System.Drawing.Size(454, 20)
        Me.txtPath1.TabIndex = 11
        '
        'btnLink2
        '
        Me.btnLink2.Location = New System.Drawing.Point(469, 164)
        Me.btnLink2.Margin = New System.Windows.Forms.Padding(2)
        Me.btnLink2.Name = "btnLink2"
        Me.btnLink2.Size = New System.Drawing.Size(51, 22)
        Me.btnLink2.TabIndex = 12
        Me.btnLink2.Text = "&Link 2"
        Me.btnLink2.UseVisualStyleBackColor = True
        '
        'txtPath2
        '
        Me.txtPath2.BackColor = System.Drawing.SystemColors.Window
        Me.txtPath2.Location = New System.Drawing.Point(10, 164)
        Me.txtPath2.Name = "txtPath2"
        Me.txtPath2.Size = New System.Drawing.Size(454, 20)
        Me.txtPath2.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(10, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(510, 18)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "=> Nhấn <Link 1> hoặc <Link 2> để tiến hành cập nhật phiên bản mới."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(510, 18)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "(Nếu cập nhật <Link 1> không được, thì hãy thử lại bằng <Link 2> nhé)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLink
        '
        Me.btnLink.Location = New System.Drawing.Point(146, 113)
        Me.btnLink.Margin = New System.Windows.Forms.Padding(2)
        Me.btnLink.Name = "btnLink"
        Me.btnLink.Size = New System.Drawing.Size(146, 22)
        Me.btnLink.TabIndex = 16
        Me.btnLink.Text = "Click để lấy link mặc định"
        Me.btnLink.UseVisualStyleBackColor = True
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(296, 113)
        Me.btnUpdate.Margin = New System.Windows.Forms.Padding(2)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(168, 22)
        Me.btnUpdate.TabIndex = 17
        Me.btnUpdate.Text = "Download bản full update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'Live
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(532, 230)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.btnLink)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnLink2)
        Me.Controls.Add(Me.txtPath2)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.lblMsg1)
        Me.Controls.Add(Me.lblMsg2)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnLink1)
        Me.Controls.Add(Me.txtPath1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Live"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Live Update"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents lblMsg1 As Label
    Friend WithEvents lblMsg2 As Label
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnLink1 As Button
    Friend WithEvents txtPath1 As TextBox
    Friend WithEvents btnLink2 As Button
    Friend WithEvents txtPath2 As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents btnLink As Button
    Friend WithEvents btnUpdate As Button

End Class
