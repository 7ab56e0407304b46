<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AD_frmDemo
    Inherits JS_Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AD_frmDemo))
        Me.btnSeri = New Normevel.Libs.JS_Button()
        Me.JS_GridControl1 = New Normevel.Libs.JS_GridControl()
        Me.GridView1 = New Normevel.Libs.JS_GridView()
        Me.btnCate = New Normevel.Libs.JS_Button()
        Me.btnItem = New Normevel.Libs.JS_Button()
        Me.btnObject = New Normevel.Libs.JS_Button()
        Me.JS_PanelControl1 = New Normevel.Libs.JS_PanelControl()
        Me.btnZalo = New Normevel.Libs.JS_Button()
        CType(Me.JS_GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSeri
        '
        Me.btnSeri.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSeri.Appearance.Options.UseFont = True
        Me.btnSeri.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnSeri.IsCanEdit = False
        Me.btnSeri.Location = New System.Drawing.Point(283, 21)
        Me.btnSeri.MenuStrip = Nothing
        Me.btnSeri.Name = "btnSeri"
        Me.btnSeri.Size = New System.Drawing.Size(83, 23)
        Me.btnSeri.TabIndex = 0
        Me.btnSeri.Text = "Serial"
        '
        'JS_GridControl1
        '
        Me.JS_GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JS_GridControl1.Location = New System.Drawing.Point(3, 69)
        Me.JS_GridControl1.MainView = Me.GridView1
        Me.JS_GridControl1.Name = "JS_GridControl1"
        Me.JS_GridControl1.Size = New System.Drawing.Size(786, 378)
        Me.JS_GridControl1.TabIndex = 1
        Me.JS_GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.CheckSelection = Nothing
        Me.GridView1.ColumnCheck = CType(resources.GetObject("GridView1.ColumnCheck"), System.Collections.ObjectModel.Collection(Of String))
        Me.GridView1.GridControl = Me.JS_GridControl1
        Me.GridView1.GridID = ""
        Me.GridView1.IsCopyRight = False
        Me.GridView1.IsCustomSelection = False
        Me.GridView1.IsEnterFocus = False
        Me.GridView1.IsRowHeader = True
        Me.GridView1.MenuID = ""
        Me.GridView1.MouseMoving = False
        Me.GridView1.Name = "GridView1"
        Me.GridView1.SetFocusCol = 0
        '
        'btnCate
        '
        Me.btnCate.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCate.Appearance.Options.UseFont = True
        Me.btnCate.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnCate.IsCanEdit = False
        Me.btnCate.Location = New System.Drawing.Point(16, 21)
        Me.btnCate.MenuStrip = Nothing
        Me.btnCate.Name = "btnCate"
        Me.btnCate.Size = New System.Drawing.Size(83, 23)
        Me.btnCate.TabIndex = 2
        Me.btnCate.Text = "Nhóm hàng"
        '
        'btnItem
        '
        Me.btnItem.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnItem.Appearance.Options.UseFont = True
        Me.btnItem.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnItem.IsCanEdit = False
        Me.btnItem.Location = New System.Drawing.Point(105, 21)
        Me.btnItem.MenuStrip = Nothing
        Me.btnItem.Name = "btnItem"
        Me.btnItem.Size = New System.Drawing.Size(83, 23)
        Me.btnItem.TabIndex = 3
        Me.btnItem.Text = "Mặt hàng"
        '
        'btnObject
        '
        Me.btnObject.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnObject.Appearance.Options.UseFont = True
        Me.btnObject.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnObject.IsCanEdit = False
        Me.btnObject.Location = New System.Drawing.Point(194, 21)
        Me.btnObject.MenuStrip = Nothing
        Me.btnObject.Name = "btnObject"
        Me.btnObject.Size = New System.Drawing.Size(83, 23)
        Me.btnObject.TabIndex = 4
        Me.btnObject.Text = "Khách hàng"
        '
        'JS_PanelControl1
        '
        Me.JS_PanelControl1.Controls.Add(Me.btnZalo)
        Me.JS_PanelControl1.Controls.Add(Me.btnObject)
        Me.JS_PanelControl1.Controls.Add(Me.btnItem)
        Me.JS_PanelControl1.Controls.Add(Me.btnCate)
        Me.JS_PanelControl1.Controls.Add(Me.btnSeri)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(3, 3)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(786, 66)
        Me.JS_PanelControl1.TabIndex = 5
        Me.JS_PanelControl1.Value = 0
        '
        'btnZalo
        '
        Me.btnZalo.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZalo.Appearance.Options.UseFont = True
        Me.btnZalo.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnZalo.IsCanEdit = False
        Me.btnZalo.Location = New System.Drawing.Point(372, 21)
        Me.btnZalo.MenuStrip = Nothing
        Me.btnZalo.Name = "btnZalo"
        Me.btnZalo.Size = New System.Drawing.Size(83, 23)
        Me.btnZalo.TabIndex = 5
        Me.btnZalo.Text = "Send Zalo"
        '
        'AD_frmDemo
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 450)
        Me.Controls.Add(Me.JS_GridControl1)
        Me.Controls.Add(Me.JS_PanelControl1)
        Me.Name = "AD_frmDemo"
        Me.Text = "AD_frmDemo"
        CType(Me.JS_GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnSeri As JS_Button
    Friend WithEvents JS_GridControl1 As JS_GridControl
    Friend WithEvents GridView1 As JS_GridView
    Friend WithEvents btnCate As JS_Button
    Friend WithEvents btnItem As JS_Button
    Friend WithEvents btnObject As JS_Button
    Friend WithEvents JS_PanelControl1 As JS_PanelControl
    Friend WithEvents btnZalo As Normevel.Libs.JS_Button
End Class
