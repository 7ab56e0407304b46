<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FR_frmReportSign
    Inherits JS_Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FR_frmReportSign))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtSigner5 = New Normevel.Libs.JS_TextBox()
        Me.txtSigner4 = New Normevel.Libs.JS_TextBox()
        Me.txtSigner3 = New Normevel.Libs.JS_TextBox()
        Me.txtSigner2 = New Normevel.Libs.JS_TextBox()
        Me.txtSigner1 = New Normevel.Libs.JS_TextBox()
        Me.txtTitle5 = New Normevel.Libs.JS_TextBox()
        Me.txtTitle4 = New Normevel.Libs.JS_TextBox()
        Me.txtTitle3 = New Normevel.Libs.JS_TextBox()
        Me.txtTitle2 = New Normevel.Libs.JS_TextBox()
        Me.JS_Label6 = New Normevel.Libs.JS_Label()
        Me.JS_Label5 = New Normevel.Libs.JS_Label()
        Me.JS_Label4 = New Normevel.Libs.JS_Label()
        Me.JS_Label3 = New Normevel.Libs.JS_Label()
        Me.JS_Label2 = New Normevel.Libs.JS_Label()
        Me.txtTitle1 = New Normevel.Libs.JS_TextBox()
        Me.JS_ActionBar1 = New Normevel.Libs.JS_ActionBar()
        Me.JS_PanelControl1 = New Normevel.Libs.JS_PanelControl()
        Me.txtReportTitle = New Normevel.Libs.JS_TextBox()
        Me.JS_Label1 = New Normevel.Libs.JS_Label()
        Me.txtCreatorID = New Normevel.Libs.JS_TextBox()
        Me.JS_Label7 = New Normevel.Libs.JS_Label()
        Me.cldCreatedDate = New Normevel.Libs.JS_DateEdit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.txtSigner5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSigner4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSigner3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSigner2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSigner1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JS_PanelControl1.SuspendLayout()
        CType(Me.txtReportTitle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCreatorID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldCreatedDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cldCreatedDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtSigner5, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSigner4, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSigner3, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSigner2, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSigner1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTitle5, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTitle4, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTitle3, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTitle2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.JS_Label6, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.JS_Label5, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.JS_Label4, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.JS_Label3, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.JS_Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTitle1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 47)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(778, 75)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'txtSigner5
        '
        Me.txtSigner5.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtSigner5.EditValue = ""
        Me.txtSigner5.EnterMoveNextControl = True
        Me.txtSigner5.IsASCII = False
        Me.txtSigner5.IsCanEdit = True
        Me.txtSigner5.Location = New System.Drawing.Point(623, 53)
        Me.txtSigner5.Name = "txtSigner5"
        Me.txtSigner5.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSigner5.Properties.Appearance.Options.UseFont = True
        Me.txtSigner5.Properties.Appearance.Options.UseTextOptions = True
        Me.txtSigner5.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.txtSigner5.Size = New System.Drawing.Size(152, 20)
        Me.txtSigner5.TabIndex = 15
        Me.txtSigner5.ToolTip = "Tên người ký" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Chỉ sử d" & _
    "ụng trong Chứng từ," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "không sử " & _
    "dụng trong Báo cáo)"
        '
        'txtSigner4
        '
        Me.txtSigner4.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtSigner4.EditValue = ""
        Me.txtSigner4.EnterMoveNextControl = True
        Me.txtSigner4.IsASCII = False
        Me.txtSigner4.IsCanEdit = True
        Me.txtSigner4.Location = New System.Drawing.Point(468, 53)
        Me.txtSigner4.Name = "txtSigner4"
        Me.txtSigner4.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSigner4.Properties.Appearance.Options.UseFont = True
        Me.txtSigner4.Properties.Appearance.Options.UseTextOptions = True
        Me.txtSigner4.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.txtSigner4.Size = New System.Drawing.Size(149, 20)
        Me.txtSigner4.TabIndex = 14
        Me.txtSigner4.ToolTip = "Tên người ký" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Chỉ sử d" & _
    "ụng trong Chứng từ," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "không sử " & _
    "dụng trong Báo cáo)"
        '
        'txtSigner3
        '
        Me.txtSigner3.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtSigner3.EditValue = ""
        Me.txtSigner3.EnterMoveNextControl = True
        Me.txtSigner3.IsASCII = False
        Me.txtSigner3.IsCanEdit = True
        Me.txtSigner3.Location = New System.Drawing.Point(313, 53)
        Me.txtSigner3.Name = "txtSigner3"
        Me.txtSigner3.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSigner3.Properties.Appearance.Options.UseFont = True
        Me.txtSigner3.Properties.Appearance.Options.UseTextOptions = True
        Me.txtSigner3.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.txtSigner3.Size = New System.Drawing.Size(149, 20)
        Me.txtSigner3.TabIndex = 13
        Me.txtSigner3.ToolTip = "Tên người ký" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Chỉ sử d" & _
    "ụng trong Chứng từ," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "không sử " & _
    "dụng trong Báo cáo)"
        '
        'txtSigner2
        '
        Me.txtSigner2.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtSigner2.EditValue = ""
        Me.txtSigner2.EnterMoveNextControl = True
        Me.txtSigner2.IsASCII = False
        Me.txtSigner2.IsCanEdit = True
        Me.txtSigner2.Location = New System.Drawing.Point(158, 53)
        Me.txtSigner2.Name = "txtSigner2"
        Me.txtSigner2.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSigner2.Properties.Appearance.Options.UseFont = True
        Me.txtSigner2.Properties.Appearance.Options.UseTextOptions = True
        Me.txtSigner2.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.txtSigner2.Size = New System.Drawing.Size(149, 20)
        Me.txtSigner2.TabIndex = 12
        Me.txtSigner2.ToolTip = "Tên người ký" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Chỉ sử d" & _
    "ụng trong Chứng từ," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "không sử " & _
    "dụng trong Báo cáo)"
        '
        'txtSigner1
        '
        Me.txtSigner1.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtSigner1.EditValue = ""
        Me.txtSigner1.EnterMoveNextControl = True
        Me.txtSigner1.IsASCII = False
        Me.txtSigner1.IsCanEdit = True
        Me.txtSigner1.Location = New System.Drawing.Point(3, 53)
        Me.txtSigner1.Name = "txtSigner1"
        Me.txtSigner1.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSigner1.Properties.Appearance.Options.UseFont = True
        Me.txtSigner1.Properties.Appearance.Options.UseTextOptions = True
        Me.txtSigner1.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.txtSigner1.Size = New System.Drawing.Size(149, 20)
        Me.txtSigner1.TabIndex = 11
        Me.txtSigner1.ToolTip = "Tên người ký" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Chỉ sử d" & _
    "ụng trong Chứng từ," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "không sử " & _
    "dụng trong Báo cáo)"
        '
        'txtTitle5
        '
        Me.txtTitle5.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTitle5.EditValue = ""
        Me.txtTitle5.EnterMoveNextControl = True
        Me.txtTitle5.IsASCII = False
        Me.txtTitle5.IsCanEdit = True
        Me.txtTitle5.Location = New System.Drawing.Point(623, 28)
        Me.txtTitle5.Name = "txtTitle5"
        Me.txtTitle5.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitle5.Properties.Appearance.Options.UseFont = True
        Me.txtTitle5.Properties.Appearance.Options.UseTextOptions = True
        Me.txtTitle5.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.txtTitle5.Size = New System.Drawing.Size(152, 20)
        Me.txtTitle5.TabIndex = 10
        Me.txtTitle5.ToolTip = "Nhãn/Vị trí người ký" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Nh" & _
    "ập NONE, nếu muốn lấy theo Mặc định" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'txtTitle4
        '
        Me.txtTitle4.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTitle4.EditValue = ""
        Me.txtTitle4.EnterMoveNextControl = True
        Me.txtTitle4.IsASCII = False
        Me.txtTitle4.IsCanEdit = True
        Me.txtTitle4.Location = New System.Drawing.Point(468, 28)
        Me.txtTitle4.Name = "txtTitle4"
        Me.txtTitle4.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitle4.Properties.Appearance.Options.UseFont = True
        Me.txtTitle4.Properties.Appearance.Options.UseTextOptions = True
        Me.txtTitle4.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.txtTitle4.Size = New System.Drawing.Size(149, 20)
        Me.txtTitle4.TabIndex = 9
        Me.txtTitle4.ToolTip = "Nhãn/Vị trí người ký" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Nh" & _
    "ập NONE, nếu muốn lấy theo Mặc định" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'txtTitle3
        '
        Me.txtTitle3.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTitle3.EditValue = ""
        Me.txtTitle3.EnterMoveNextControl = True
        Me.txtTitle3.IsASCII = False
        Me.txtTitle3.IsCanEdit = True
        Me.txtTitle3.Location = New System.Drawing.Point(313, 28)
        Me.txtTitle3.Name = "txtTitle3"
        Me.txtTitle3.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitle3.Properties.Appearance.Options.UseFont = True
        Me.txtTitle3.Properties.Appearance.Options.UseTextOptions = True
        Me.txtTitle3.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.txtTitle3.Size = New System.Drawing.Size(149, 20)
        Me.txtTitle3.TabIndex = 8
        Me.txtTitle3.ToolTip = "Nhãn/Vị trí người ký" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Nh" & _
    "ập NONE, nếu muốn lấy theo Mặc định" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'txtTitle2
        '
        Me.txtTitle2.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTitle2.EditValue = ""
        Me.txtTitle2.EnterMoveNextControl = True
        Me.txtTitle2.IsASCII = False
        Me.txtTitle2.IsCanEdit = True
        Me.txtTitle2.Location = New System.Drawing.Point(158, 28)
        Me.txtTitle2.Name = "txtTitle2"
        Me.txtTitle2.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitle2.Properties.Appearance.Options.UseFont = True
        Me.txtTitle2.Properties.Appearance.Options.UseTextOptions = True
        Me.txtTitle2.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.txtTitle2.Size = New System.Drawing.Size(149, 20)
        Me.txtTitle2.TabIndex = 7
        Me.txtTitle2.ToolTip = "Nhãn/Vị trí người ký" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Nh" & _
    "ập NONE, nếu muốn lấy theo Mặc định" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'JS_Label6
        '
        Me.JS_Label6.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label6.Appearance.Options.UseFont = True
        Me.JS_Label6.Appearance.Options.UseTextOptions = True
        Me.JS_Label6.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.JS_Label6.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.JS_Label6.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.JS_Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JS_Label6.Location = New System.Drawing.Point(313, 3)
        Me.JS_Label6.Name = "JS_Label6"
        Me.JS_Label6.Size = New System.Drawing.Size(149, 19)
        Me.JS_Label6.TabIndex = 5
        Me.JS_Label6.Text = "Vị trí 3"
        '
        'JS_Label5
        '
        Me.JS_Label5.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label5.Appearance.Options.UseFont = True
        Me.JS_Label5.Appearance.Options.UseTextOptions = True
        Me.JS_Label5.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.JS_Label5.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.JS_Label5.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.JS_Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JS_Label5.Location = New System.Drawing.Point(468, 3)
        Me.JS_Label5.Name = "JS_Label5"
        Me.JS_Label5.Size = New System.Drawing.Size(149, 19)
        Me.JS_Label5.TabIndex = 4
        Me.JS_Label5.Text = "Vị trí 4"
        '
        'JS_Label4
        '
        Me.JS_Label4.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label4.Appearance.Options.UseFont = True
        Me.JS_Label4.Appearance.Options.UseTextOptions = True
        Me.JS_Label4.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.JS_Label4.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.JS_Label4.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.JS_Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JS_Label4.Location = New System.Drawing.Point(623, 3)
        Me.JS_Label4.Name = "JS_Label4"
        Me.JS_Label4.Size = New System.Drawing.Size(152, 19)
        Me.JS_Label4.TabIndex = 3
        Me.JS_Label4.Text = "Vị trí 5"
        '
        'JS_Label3
        '
        Me.JS_Label3.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label3.Appearance.Options.UseFont = True
        Me.JS_Label3.Appearance.Options.UseTextOptions = True
        Me.JS_Label3.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.JS_Label3.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.JS_Label3.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.JS_Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JS_Label3.Location = New System.Drawing.Point(158, 3)
        Me.JS_Label3.Name = "JS_Label3"
        Me.JS_Label3.Size = New System.Drawing.Size(149, 19)
        Me.JS_Label3.TabIndex = 2
        Me.JS_Label3.Text = "Vị trí 2"
        '
        'JS_Label2
        '
        Me.JS_Label2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label2.Appearance.Options.UseFont = True
        Me.JS_Label2.Appearance.Options.UseTextOptions = True
        Me.JS_Label2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.JS_Label2.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.JS_Label2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.JS_Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JS_Label2.Location = New System.Drawing.Point(3, 3)
        Me.JS_Label2.Name = "JS_Label2"
        Me.JS_Label2.Size = New System.Drawing.Size(149, 19)
        Me.JS_Label2.TabIndex = 1
        Me.JS_Label2.Text = "Vị trí 1"
        '
        'txtTitle1
        '
        Me.txtTitle1.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTitle1.EditValue = ""
        Me.txtTitle1.EnterMoveNextControl = True
        Me.txtTitle1.IsASCII = False
        Me.txtTitle1.IsCanEdit = True
        Me.txtTitle1.Location = New System.Drawing.Point(3, 28)
        Me.txtTitle1.Name = "txtTitle1"
        Me.txtTitle1.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitle1.Properties.Appearance.Options.UseFont = True
        Me.txtTitle1.Properties.Appearance.Options.UseTextOptions = True
        Me.txtTitle1.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.txtTitle1.Size = New System.Drawing.Size(149, 20)
        Me.txtTitle1.TabIndex = 6
        Me.txtTitle1.ToolTip = "Nhãn/Vị trí người ký" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Nh" & _
    "ập NONE, nếu muốn lấy theo Mặc định" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'JS_ActionBar1
        '
        Me.JS_ActionBar1.AddEnable = True
        Me.JS_ActionBar1.AddImage = CType(resources.GetObject("JS_ActionBar1.AddImage"), System.Drawing.Image)
        Me.JS_ActionBar1.AddText = "Thêm"
        Me.JS_ActionBar1.AddVisible = False
        Me.JS_ActionBar1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_ActionBar1.Appearance.Options.UseFont = True
        Me.JS_ActionBar1.CloseEnable = True
        Me.JS_ActionBar1.CloseImage = CType(resources.GetObject("JS_ActionBar1.CloseImage"), System.Drawing.Image)
        Me.JS_ActionBar1.CloseText = "Đóng"
        Me.JS_ActionBar1.CloseVisible = True
        Me.JS_ActionBar1.DelEnable = True
        Me.JS_ActionBar1.DelImage = CType(resources.GetObject("JS_ActionBar1.DelImage"), System.Drawing.Image)
        Me.JS_ActionBar1.DelText = "Xóa"
        Me.JS_ActionBar1.DelVisible = True
        Me.JS_ActionBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.JS_ActionBar1.EditEnable = True
        Me.JS_ActionBar1.EditImage = CType(resources.GetObject("JS_ActionBar1.EditImage"), System.Drawing.Image)
        Me.JS_ActionBar1.EditText = "Sửa"
        Me.JS_ActionBar1.EditVisible = True
        Me.JS_ActionBar1.IsAllow = False
        Me.JS_ActionBar1.IsLockControl = True
        Me.JS_ActionBar1.IsShowAlert = True
        Me.JS_ActionBar1.Location = New System.Drawing.Point(3, 160)
        Me.JS_ActionBar1.Name = "JS_ActionBar1"
        Me.JS_ActionBar1.NaviEnable = True
        Me.JS_ActionBar1.NaviVisible = False
        Me.JS_ActionBar1.PrintEnable = True
        Me.JS_ActionBar1.PrintImage = CType(resources.GetObject("JS_ActionBar1.PrintImage"), System.Drawing.Image)
        Me.JS_ActionBar1.PrintText = "Xem/In"
        Me.JS_ActionBar1.PrintVisible = False
        Me.JS_ActionBar1.SaveEnable = True
        Me.JS_ActionBar1.SaveImage = CType(resources.GetObject("JS_ActionBar1.SaveImage"), System.Drawing.Image)
        Me.JS_ActionBar1.SaveText = "Lưu"
        Me.JS_ActionBar1.SaveVisible = True
        Me.JS_ActionBar1.Size = New System.Drawing.Size(778, 38)
        Me.JS_ActionBar1.TabIndex = 1
        Me.JS_ActionBar1.UndoEnable = True
        Me.JS_ActionBar1.UndoImage = CType(resources.GetObject("JS_ActionBar1.UndoImage"), System.Drawing.Image)
        Me.JS_ActionBar1.UndoText = "Khôi phục"
        Me.JS_ActionBar1.UndoVisible = True
        '
        'JS_PanelControl1
        '
        Me.JS_PanelControl1.Controls.Add(Me.txtReportTitle)
        Me.JS_PanelControl1.Controls.Add(Me.JS_Label1)
        Me.JS_PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.JS_PanelControl1.IsCanEdit = False
        Me.JS_PanelControl1.Location = New System.Drawing.Point(3, 3)
        Me.JS_PanelControl1.Name = "JS_PanelControl1"
        Me.JS_PanelControl1.Size = New System.Drawing.Size(778, 44)
        Me.JS_PanelControl1.TabIndex = 2
        Me.JS_PanelControl1.Value = 0
        '
        'txtReportTitle
        '
        Me.txtReportTitle.EditValue = ""
        Me.txtReportTitle.EnterMoveNextControl = True
        Me.txtReportTitle.IsASCII = False
        Me.txtReportTitle.IsCanEdit = True
        Me.txtReportTitle.Location = New System.Drawing.Point(111, 10)
        Me.txtReportTitle.Name = "txtReportTitle"
        Me.txtReportTitle.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportTitle.Properties.Appearance.Options.UseFont = True
        Me.txtReportTitle.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtReportTitle.Properties.MaxLength = 200
        Me.txtReportTitle.Size = New System.Drawing.Size(645, 20)
        Me.txtReportTitle.TabIndex = 1
        '
        'JS_Label1
        '
        Me.JS_Label1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label1.Appearance.Options.UseFont = True
        Me.JS_Label1.Location = New System.Drawing.Point(12, 13)
        Me.JS_Label1.Name = "JS_Label1"
        Me.JS_Label1.Size = New System.Drawing.Size(93, 14)
        Me.JS_Label1.TabIndex = 0
        Me.JS_Label1.Text = "Tiêu đề báo cáo:"
        '
        'txtCreatorID
        '
        Me.txtCreatorID.EditValue = ""
        Me.txtCreatorID.Enabled = False
        Me.txtCreatorID.EnterMoveNextControl = True
        Me.txtCreatorID.IsASCII = False
        Me.txtCreatorID.IsCanEdit = False
        Me.txtCreatorID.Location = New System.Drawing.Point(166, 130)
        Me.txtCreatorID.Name = "txtCreatorID"
        Me.txtCreatorID.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCreatorID.Properties.Appearance.Options.UseFont = True
        Me.txtCreatorID.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCreatorID.Properties.MaxLength = 200
        Me.txtCreatorID.Size = New System.Drawing.Size(150, 20)
        Me.txtCreatorID.TabIndex = 4
        '
        'JS_Label7
        '
        Me.JS_Label7.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JS_Label7.Appearance.Options.UseFont = True
        Me.JS_Label7.Location = New System.Drawing.Point(15, 133)
        Me.JS_Label7.Name = "JS_Label7"
        Me.JS_Label7.Size = New System.Drawing.Size(145, 14)
        Me.JS_Label7.TabIndex = 3
        Me.JS_Label7.Text = "Người chỉnh sửa gần nhất:"
        '
        'cldCreatedDate
        '
        Me.cldCreatedDate.EditValue = New Date(2018, 12, 4, 10, 6, 40, 0)
        Me.cldCreatedDate.Enabled = False
        Me.cldCreatedDate.EnterMoveNextControl = True
        Me.cldCreatedDate.IsCanEdit = False
        Me.cldCreatedDate.Location = New System.Drawing.Point(322, 130)
        Me.cldCreatedDate.Name = "cldCreatedDate"
        Me.cldCreatedDate.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cldCreatedDate.Properties.Appearance.Options.UseFont = True
        Me.cldCreatedDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldCreatedDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cldCreatedDate.Properties.DisplayFormat.FormatString = "dd/MM/yyyy HH:mm tt"
        Me.cldCreatedDate.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.cldCreatedDate.Properties.EditFormat.FormatString = "dd/MM/yyyy HH:mm tt"
        Me.cldCreatedDate.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.cldCreatedDate.Properties.Mask.EditMask = "dd/MM/yyyy HH:mm tt"
        Me.cldCreatedDate.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTimeAdvancingCaret
        Me.cldCreatedDate.Properties.ShowOk = DevExpress.Utils.DefaultBoolean.[True]
        Me.cldCreatedDate.Size = New System.Drawing.Size(150, 20)
        Me.cldCreatedDate.TabIndex = 5
        '
        'FR_frmReportSign
        '
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 201)
        Me.Controls.Add(Me.cldCreatedDate)
        Me.Controls.Add(Me.txtCreatorID)
        Me.Controls.Add(Me.JS_Label7)
        Me.Controls.Add(Me.JS_ActionBar1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.JS_PanelControl1)
        Me.Name = "FR_frmReportSign"
        Me.Text = "Người ký báo cáo"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.txtSigner5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSigner4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSigner3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSigner2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSigner1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JS_PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JS_PanelControl1.ResumeLayout(False)
        Me.JS_PanelControl1.PerformLayout()
        CType(Me.txtReportTitle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCreatorID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldCreatedDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cldCreatedDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents JS_ActionBar1 As JS_ActionBar
    Friend WithEvents JS_PanelControl1 As JS_PanelControl
    Friend WithEvents txtReportTitle As JS_TextBox
    Friend WithEvents JS_Label1 As JS_Label
    Friend WithEvents JS_Label6 As JS_Label
    Friend WithEvents JS_Label5 As JS_Label
    Friend WithEvents JS_Label4 As JS_Label
    Friend WithEvents JS_Label3 As JS_Label
    Friend WithEvents JS_Label2 As JS_Label
    Friend WithEvents txtTitle5 As JS_TextBox
    Friend WithEvents txtTitle4 As JS_TextBox
    Friend WithEvents txtTitle3 As JS_TextBox
    Friend WithEvents txtTitle2 As JS_TextBox
    Friend WithEvents txtTitle1 As JS_TextBox
    Friend WithEvents txtSigner5 As JS_TextBox
    Friend WithEvents txtSigner4 As JS_TextBox
    Friend WithEvents txtSigner3 As JS_TextBox
    Friend WithEvents txtSigner2 As JS_TextBox
    Friend WithEvents txtSigner1 As JS_TextBox
    Friend WithEvents txtCreatorID As JS_TextBox
    Friend WithEvents JS_Label7 As JS_Label
    Friend WithEvents cldCreatedDate As JS_DateEdit
End Class
