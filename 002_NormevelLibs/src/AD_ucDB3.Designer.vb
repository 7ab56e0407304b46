<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AD_ucDB3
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
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AD_ucDB3))
            Me.dgcOnline = New JS_GridControl()
            Me.dgvOnline = New JS_GridView()
            CType(Me.dgcOnline, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.dgvOnline, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'dgcOnline
            '
            Me.dgcOnline.Location = New System.Drawing.Point(433, 77)
            Me.dgcOnline.MainView = Me.dgvOnline
            Me.dgcOnline.Name = "dgcOnline"
            Me.dgcOnline.Size = New System.Drawing.Size(400, 200)
            Me.dgcOnline.TabIndex = 0
            Me.dgcOnline.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgvOnline})
            '
            'dgvOnline
            '
            Me.dgvOnline.CheckSelection = Nothing
            Me.dgvOnline.ColumnCheck = CType(resources.GetObject("dgvOnline.ColumnCheck"), System.Collections.ObjectModel.Collection(Of String))
            Me.dgvOnline.GridControl = Me.dgcOnline
            Me.dgvOnline.GridID = ""
            Me.dgvOnline.IsCopyRight = False
            Me.dgvOnline.IsCustomSelection = False
            Me.dgvOnline.IsEnterFocus = False
            Me.dgvOnline.IsRowHeader = True
            Me.dgvOnline.MenuID = ""
            Me.dgvOnline.MouseMoving = False
            Me.dgvOnline.Name = "dgvOnline"
            Me.dgvOnline.SetFocusCol = 0
            '
            'AD_ucDB3
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.Controls.Add(Me.dgcOnline)
            Me.Name = "AD_ucDB3"
            Me.Size = New System.Drawing.Size(1100, 300)
            CType(Me.dgcOnline, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.dgvOnline, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents dgcOnline As JS_GridControl
        Friend WithEvents dgvOnline As JS_GridView
    End Class
