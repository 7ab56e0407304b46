<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AD_ucDB21
        Inherits DevExpress.XtraEditors.XtraUserControl

        'UserControl overrides dispose to clean up the component list.
        <System.Diagnostics.DebuggerNonUserCode()> _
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
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AD_ucDB21))
            Me.dgcDetail = New JS_GridControl()
            Me.dgvDetail = New JS_GridView()
            Me.FlyoutPanel1 = New DevExpress.Utils.FlyoutPanel()
            Me.btnOK = New JS_Button()
            Me.cldDate2 = New JS_DateEdit()
            Me.JS_Label2 = New JS_Label()
            Me.cldDate1 = New JS_DateEdit()
            Me.JS_Label1 = New JS_Label()
            CType(Me.dgcDetail, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.FlyoutPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.FlyoutPanel1.SuspendLayout()
            CType(Me.cldDate2.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.cldDate2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.cldDate1.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.cldDate1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'dgcDetail
            '
            Me.dgcDetail.Location = New System.Drawing.Point(77, 44)
            Me.dgcDetail.MainView = Me.dgvDetail
            Me.dgcDetail.Name = "dgcDetail"
            Me.dgcDetail.Size = New System.Drawing.Size(400, 200)
            Me.dgcDetail.TabIndex = 0
            Me.dgcDetail.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvDetail})
            '
            'dgvDetail
            '
            Me.dgvDetail.CheckSelection = Nothing
            Me.dgvDetail.ColumnCheck = CType(resources.GetObject("dgvDetail.ColumnCheck"), System.Collections.ObjectModel.Collection(Of String))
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
            Me.FlyoutPanel1.Controls.Add(Me.btnOK)
            Me.FlyoutPanel1.Controls.Add(Me.cldDate2)
            Me.FlyoutPanel1.Controls.Add(Me.JS_Label2)
            Me.FlyoutPanel1.Controls.Add(Me.cldDate1)
            Me.FlyoutPanel1.Controls.Add(Me.JS_Label1)
            Me.FlyoutPanel1.Location = New System.Drawing.Point(580, 29)
            Me.FlyoutPanel1.Name = "FlyoutPanel1"
            Me.FlyoutPanel1.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.Bottom
            Me.FlyoutPanel1.Options.AnimationType = DevExpress.Utils.Win.PopupToolWindowAnimation.None
            Me.FlyoutPanel1.Options.CloseOnOuterClick = True
            Me.FlyoutPanel1.OwnerControl = Me.dgcDetail
            Me.FlyoutPanel1.Size = New System.Drawing.Size(180, 250)
            Me.FlyoutPanel1.TabIndex = 1
            '
            'btnOK
            '
            Me.btnOK.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.btnOK.Appearance.Options.UseFont = True
            Me.btnOK.Appearance.Options.UseTextOptions = True
            Me.btnOK.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
            Me.btnOK.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Hide
            Me.btnOK.ImageOptions.Image = My.Resources.Resources.Apply_16x16
            Me.btnOK.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
            Me.btnOK.IsCanEdit = False
            Me.btnOK.Location = New System.Drawing.Point(69, 64)
            Me.btnOK.MenuStrip = Nothing
            Me.btnOK.Name = "btnOK"
            Me.btnOK.Size = New System.Drawing.Size(100, 23)
            Me.btnOK.TabIndex = 4
            Me.btnOK.Text = "Áp dụng"
            '
            'cldDate2
            '
            Me.cldDate2.EditValue = Nothing
            Me.cldDate2.EnterMoveNextControl = True
            Me.cldDate2.IsCanEdit = False
            Me.cldDate2.Location = New System.Drawing.Point(69, 38)
            Me.cldDate2.Name = "cldDate2"
            Me.cldDate2.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.cldDate2.Properties.Appearance.Options.UseFont = True
            Me.cldDate2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
            Me.cldDate2.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
            Me.cldDate2.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTimeAdvancingCaret
            Me.cldDate2.Properties.ShowOk = DevExpress.Utils.DefaultBoolean.[True]
            Me.cldDate2.Size = New System.Drawing.Size(100, 20)
            Me.cldDate2.TabIndex = 3
            '
            'JS_Label2
            '
            Me.JS_Label2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.JS_Label2.Appearance.Options.UseFont = True
            Me.JS_Label2.Location = New System.Drawing.Point(11, 41)
            Me.JS_Label2.Name = "JS_Label2"
            Me.JS_Label2.Size = New System.Drawing.Size(56, 14)
            Me.JS_Label2.TabIndex = 2
            Me.JS_Label2.Text = "Đến ngày:"
            '
            'cldDate1
            '
            Me.cldDate1.EditValue = Nothing
            Me.cldDate1.EnterMoveNextControl = True
            Me.cldDate1.IsCanEdit = False
            Me.cldDate1.Location = New System.Drawing.Point(69, 15)
            Me.cldDate1.Name = "cldDate1"
            Me.cldDate1.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.cldDate1.Properties.Appearance.Options.UseFont = True
            Me.cldDate1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
            Me.cldDate1.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
            Me.cldDate1.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTimeAdvancingCaret
            Me.cldDate1.Properties.ShowOk = DevExpress.Utils.DefaultBoolean.[True]
            Me.cldDate1.Size = New System.Drawing.Size(100, 20)
            Me.cldDate1.TabIndex = 1
            '
            'JS_Label1
            '
            Me.JS_Label1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.JS_Label1.Appearance.Options.UseFont = True
            Me.JS_Label1.Location = New System.Drawing.Point(11, 18)
            Me.JS_Label1.Name = "JS_Label1"
            Me.JS_Label1.Size = New System.Drawing.Size(50, 14)
            Me.JS_Label1.TabIndex = 0
            Me.JS_Label1.Text = "Từ ngày:"
            '
            'AD_ucDB21
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.Controls.Add(Me.FlyoutPanel1)
            Me.Controls.Add(Me.dgcDetail)
            Me.Name = "AD_ucDB21"
            Me.Size = New System.Drawing.Size(1100, 300)
            CType(Me.dgcDetail, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.FlyoutPanel1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.FlyoutPanel1.ResumeLayout(False)
            Me.FlyoutPanel1.PerformLayout()
            CType(Me.cldDate2.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.cldDate2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.cldDate1.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.cldDate1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents dgcDetail As JS_GridControl
        Friend WithEvents dgvDetail As JS_GridView
    Friend WithEvents FlyoutPanel1 As DevExpress.Utils.FlyoutPanel
    Friend WithEvents btnOK As JS_Button
    Friend WithEvents cldDate2 As JS_DateEdit
    Friend WithEvents JS_Label2 As JS_Label
    Friend WithEvents cldDate1 As JS_DateEdit
    Friend WithEvents JS_Label1 As JS_Label
End Class
