<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AD_ucDB1
    Inherits DevExpress.XtraEditors.XtraUserControl

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AD_ucDB1))
        Me.dgcDetail = New Normevel.Libs.JS_GridControl()
        Me.dgvDetail = New Normevel.Libs.JS_GridView()
        Me.FlyoutPanel1 = New DevExpress.Utils.FlyoutPanel()
        Me.btnOK = New Normevel.Libs.JS_Button()
        Me.JS_Label1 = New Normevel.Libs.JS_Label()
        Me.txtSeri = New Normevel.Libs.JS_TextBox()
        CType(Me.dgcDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlyoutPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlyoutPanel1.SuspendLayout()
        CType(Me.txtSeri.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgcDetail
        '
        Me.dgcDetail.Location = New System.Drawing.Point(66, 41)
        Me.dgcDetail.MainView = Me.dgvDetail
        Me.dgcDetail.Name = "dgcDetail"
        Me.dgcDetail.Size = New System.Drawing.Size(343, 186)
        Me.dgcDetail.TabIndex = 0
        Me.dgcDetail.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvDetail})
        '
        'dgvDetail
        '
        Me.dgvDetail.CheckSelection = Nothing
        Me.dgvDetail.ColumnCheck = CType(resources.GetObject("dgvDetail.ColumnCheck"), System.Collections.ObjectModel.Collection(Of String))
        Me.dgvDetail.DetailHeight = 325
        Me.dgvDetail.GridControl = Me.dgcDetail
        Me.dgvDetail.GridID = ""
        Me.dgvDetail.IsCopyRight = False
        Me.dgvDetail.IsCustomSelection = False
        Me.dgvDetail.IsEnterFocus = False
        Me.dgvDetail.IsRowHeader = True
        Me.dgvDetail.MenuID = ""
        Me.dgvDetail.MouseMoving = False
        Me.dgvDetail.Name = "dgvDetail"
        Me.dgvDetail.SetFocusCol = 0
        '
        'FlyoutPanel1
        '
        Me.FlyoutPanel1.Controls.Add(Me.txtSeri)
        Me.FlyoutPanel1.Controls.Add(Me.JS_Label1)
        Me.FlyoutPanel1.Controls.Add(Me.btnOK)
        Me.FlyoutPanel1.Location = New System.Drawing.Point(526, 31)
        Me.FlyoutPanel1.Name = "FlyoutPanel1"
        Me.FlyoutPanel1.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.Manual
        Me.FlyoutPanel1.Options.AnimationType = DevExpress.Utils.Win.PopupToolWindowAnimation.None
        Me.FlyoutPanel1.Options.CloseOnOuterClick = True
        Me.FlyoutPanel1.OptionsButtonPanel.ButtonPanelHeight = 28
        Me.FlyoutPanel1.OwnerControl = Me.dgcDetail
        Me.FlyoutPanel1.Size = New System.Drawing.Size(154, 232)
        Me.FlyoutPanel1.TabIndex = 2
        '
        'btnOK
        '
        Me.btnOK.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Appearance.Options.UseFont = True
        Me.btnOK.Appearance.Options.UseTextOptions = True
        Me.btnOK.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.btnOK.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnOK.ImageOptions.Image = My.Resources.Resources.Apply_16x16
        Me.btnOK.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.btnOK.IsCanEdit = False
        Me.btnOK.Location = New System.Drawing.Point(10, 62)
        Me.btnOK.MenuStrip = Nothing
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(84, 21)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "Áp dụng"
        '
        'JS_Label1
        '
        Me.JS_Label1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label1.Appearance.Options.UseFont = True
        Me.JS_Label1.Location = New System.Drawing.Point(10, 15)
        Me.JS_Label1.Name = "JS_Label1"
        Me.JS_Label1.Size = New System.Drawing.Size(68, 14)
        Me.JS_Label1.TabIndex = 5
        Me.JS_Label1.Text = "Lọc tìm Seri:"
        '
        'txtSeri
        '
        Me.txtSeri.EnterMoveNextControl = True
        Me.txtSeri.IsASCII = False
        Me.txtSeri.IsCanEdit = False
        Me.txtSeri.Location = New System.Drawing.Point(10, 36)
        Me.txtSeri.Name = "txtSeri"
        Me.txtSeri.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSeri.Properties.Appearance.Options.UseFont = True
        Me.txtSeri.Size = New System.Drawing.Size(135, 20)
        Me.txtSeri.TabIndex = 6
        '
        'AD_ucDB1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FlyoutPanel1)
        Me.Controls.Add(Me.dgcDetail)
        Me.Name = "AD_ucDB1"
        Me.Size = New System.Drawing.Size(943, 279)
        CType(Me.dgcDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlyoutPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlyoutPanel1.ResumeLayout(False)
        Me.FlyoutPanel1.PerformLayout()
        CType(Me.txtSeri.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dgcDetail As JS_GridControl
    Friend WithEvents dgvDetail As JS_GridView
    Friend WithEvents FlyoutPanel1 As DevExpress.Utils.FlyoutPanel
    Friend WithEvents txtSeri As Normevel.Libs.JS_TextBox
    Friend WithEvents JS_Label1 As Normevel.Libs.JS_Label
    Friend WithEvents btnOK As Normevel.Libs.JS_Button
End Class
