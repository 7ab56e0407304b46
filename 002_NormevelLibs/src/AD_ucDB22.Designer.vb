<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AD_ucDB22
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AD_ucDB22))
        Me.txtSeriNo = New Normevel.Libs.JS_TextBox()
        Me.JS_Label2 = New Normevel.Libs.JS_Label()
        Me.txtWRID = New Normevel.Libs.JS_TextBox()
        Me.JS_Label1 = New Normevel.Libs.JS_Label()
        Me.flpSeri = New DevExpress.Utils.FlyoutPanel()
        Me.dgcSeri = New Normevel.Libs.JS_GridControl()
        Me.dgvSeri = New Normevel.Libs.JS_GridView()
        Me.lblSeri = New Normevel.Libs.JS_Label()
        Me.txtMobile = New Normevel.Libs.JS_TextBox()
        Me.JS_Label3 = New Normevel.Libs.JS_Label()
        CType(Me.txtSeriNo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWRID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flpSeri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpSeri.SuspendLayout()
        CType(Me.dgcSeri, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSeri, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMobile.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtSeriNo
        '
        Me.txtSeriNo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSeriNo.EditValue = ""
        Me.txtSeriNo.EnterMoveNextControl = True
        Me.txtSeriNo.IsASCII = False
        Me.txtSeriNo.IsCanEdit = False
        Me.txtSeriNo.Location = New System.Drawing.Point(83, 173)
        Me.txtSeriNo.Name = "txtSeriNo"
        Me.txtSeriNo.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSeriNo.Properties.Appearance.Options.UseFont = True
        Me.txtSeriNo.Size = New System.Drawing.Size(198, 30)
        Me.txtSeriNo.TabIndex = 5
        Me.txtSeriNo.ToolTip = "Nhập/Quét số Seri và nhấn Enter"
        '
        'JS_Label2
        '
        Me.JS_Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.JS_Label2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label2.Appearance.Options.UseFont = True
        Me.JS_Label2.Location = New System.Drawing.Point(29, 180)
        Me.JS_Label2.Name = "JS_Label2"
        Me.JS_Label2.Size = New System.Drawing.Size(48, 14)
        Me.JS_Label2.TabIndex = 4
        Me.JS_Label2.Text = "Số serial:"
        '
        'txtWRID
        '
        Me.txtWRID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtWRID.EditValue = ""
        Me.txtWRID.EnterMoveNextControl = True
        Me.txtWRID.IsASCII = False
        Me.txtWRID.IsCanEdit = False
        Me.txtWRID.Location = New System.Drawing.Point(131, 107)
        Me.txtWRID.Name = "txtWRID"
        Me.txtWRID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWRID.Properties.Appearance.Options.UseFont = True
        Me.txtWRID.Size = New System.Drawing.Size(150, 30)
        Me.txtWRID.TabIndex = 1
        Me.txtWRID.ToolTip = "Nhập/Quét số phiếu và nhấn Enter"
        '
        'JS_Label1
        '
        Me.JS_Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.JS_Label1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label1.Appearance.Options.UseFont = True
        Me.JS_Label1.Location = New System.Drawing.Point(29, 115)
        Me.JS_Label1.Name = "JS_Label1"
        Me.JS_Label1.Size = New System.Drawing.Size(96, 14)
        Me.JS_Label1.TabIndex = 0
        Me.JS_Label1.Text = "Phiếu nhận hàng:"
        '
        'flpSeri
        '
        Me.flpSeri.Controls.Add(Me.dgcSeri)
        Me.flpSeri.Location = New System.Drawing.Point(527, 43)
        Me.flpSeri.Name = "flpSeri"
        Me.flpSeri.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.Manual
        Me.flpSeri.Options.AnimationType = DevExpress.Utils.Win.PopupToolWindowAnimation.Fade
        Me.flpSeri.Options.CloseOnOuterClick = True
        Me.flpSeri.Size = New System.Drawing.Size(525, 223)
        Me.flpSeri.TabIndex = 7
        Me.flpSeri.TabStop = False
        '
        'dgcSeri
        '
        Me.dgcSeri.Location = New System.Drawing.Point(3, 3)
        Me.dgcSeri.MainView = Me.dgvSeri
        Me.dgcSeri.Name = "dgcSeri"
        Me.dgcSeri.Size = New System.Drawing.Size(400, 200)
        Me.dgcSeri.TabIndex = 0
        Me.dgcSeri.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvSeri})
        '
        'dgvSeri
        '
        Me.dgvSeri.CheckSelection = Nothing
        Me.dgvSeri.ColumnCheck = CType(resources.GetObject("dgvSeri.ColumnCheck"), System.Collections.ObjectModel.Collection(Of String))
        Me.dgvSeri.GridControl = Me.dgcSeri
        Me.dgvSeri.GridID = ""
        Me.dgvSeri.IsCopyRight = False
        Me.dgvSeri.IsCustomSelection = False
        Me.dgvSeri.IsEnterFocus = False
        Me.dgvSeri.IsRowHeader = True
        Me.dgvSeri.MenuID = ""
        Me.dgvSeri.MouseMoving = False
        Me.dgvSeri.Name = "dgvSeri"
        Me.dgvSeri.SetFocusCol = 0
        '
        'lblSeri
        '
        Me.lblSeri.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSeri.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeri.Appearance.Options.UseFont = True
        Me.lblSeri.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblSeri.Location = New System.Drawing.Point(220, 205)
        Me.lblSeri.Name = "lblSeri"
        Me.lblSeri.Size = New System.Drawing.Size(59, 14)
        Me.lblSeri.TabIndex = 6
        '
        'txtMobile
        '
        Me.txtMobile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtMobile.EditValue = ""
        Me.txtMobile.EnterMoveNextControl = True
        Me.txtMobile.IsASCII = False
        Me.txtMobile.IsCanEdit = False
        Me.txtMobile.Location = New System.Drawing.Point(131, 140)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMobile.Properties.Appearance.Options.UseFont = True
        Me.txtMobile.Size = New System.Drawing.Size(150, 30)
        Me.txtMobile.TabIndex = 3
        Me.txtMobile.ToolTip = "Nhập/Quét số phiếu và nhấn Enter"
        '
        'JS_Label3
        '
        Me.JS_Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.JS_Label3.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label3.Appearance.Options.UseFont = True
        Me.JS_Label3.Location = New System.Drawing.Point(29, 148)
        Me.JS_Label3.Name = "JS_Label3"
        Me.JS_Label3.Size = New System.Drawing.Size(99, 14)
        Me.JS_Label3.TabIndex = 2
        Me.JS_Label3.Text = "Điện thoại liên lạc:"
        '
        'AD_ucDB22
        '
        Me.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtMobile)
        Me.Controls.Add(Me.JS_Label3)
        Me.Controls.Add(Me.lblSeri)
        Me.Controls.Add(Me.flpSeri)
        Me.Controls.Add(Me.txtSeriNo)
        Me.Controls.Add(Me.JS_Label2)
        Me.Controls.Add(Me.txtWRID)
        Me.Controls.Add(Me.JS_Label1)
        Me.Name = "AD_ucDB22"
        Me.Size = New System.Drawing.Size(1100, 313)
        CType(Me.txtSeriNo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWRID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flpSeri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpSeri.ResumeLayout(False)
        CType(Me.dgcSeri, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSeri, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMobile.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents JS_Label1 As JS_Label
    Friend WithEvents txtWRID As JS_TextBox
    Friend WithEvents txtSeriNo As JS_TextBox
    Friend WithEvents JS_Label2 As JS_Label
    Friend WithEvents flpSeri As DevExpress.Utils.FlyoutPanel
    Friend WithEvents dgcSeri As JS_GridControl
    Friend WithEvents dgvSeri As JS_GridView
    Friend WithEvents lblSeri As JS_Label
    Friend WithEvents txtMobile As JS_TextBox
    Friend WithEvents JS_Label3 As JS_Label
End Class
