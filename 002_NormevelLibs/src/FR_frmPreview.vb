' Previews a FastReport report in a form: the grid lists the saved layouts for the report ID, the
' chosen layout is rendered into the preview control, and prints, exports, emails and the preview
' itself are written to the audit log. Load must run first, in this order: it builds the toolbar,
' lays out the grid, fills the list and binds lblMRowID to the list's current MRowID. Shown then
' renders once. Handlers use an empty lblMRowID as the sign that no list row is current. Option
' Compare Text makes the Select Case on item names ignore case.
Option Compare Text

Imports FastReport
Imports FastReport.DevComponents.DotNetBar

Public Class FR_frmPreview
    ''' <summary>
    ''' Must be set before the form loads, because Load reads ReportID and CanPrt from it.
    ''' </summary>
    Public Property ParaFR As JS_ParaFR
    ''' <summary>
    ''' Holds both the layout list (InfoFR) and the rendering, so the grid, the bound label and
    ''' Print all work on the same list position.
    ''' </summary>
    Private Property PrintFR As New FR_clsReportPrint
    ''' <summary>
    ''' Re-entry guard for Print, so a double-click or a dialog that returns during a render cannot
    ''' start a second render.
    ''' </summary>
    Private Property IsPrinting As Boolean
    ''' <summary>
    ''' Makes the Shown work run only once, even if Shown fires again.
    ''' </summary>
    Private Property IsActivated As Boolean = False

    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If IsActivated Then Return

        prcFastReport.Zoom = 1.1
        Print()

        ' With no row ID from the caller, the log falls back to the MRowID of the current list
        ' row.
        If ParaFR.MRowID.Equals("") Then
            JS_Menu.AD_AuditLogs(ParaFR.MenuID, "Print", lblMRowID.Text, ParaFR.ReportID, 0)
        Else
            JS_Menu.AD_AuditLogs(ParaFR.MenuID, "Print", ParaFR.MRowID, ParaFR.ReportID, 0)
        End If

        IsActivated = True
        ' The editor button is enabled only when the user role value is exactly 9.
        btnEditor.Enabled = (JS_Common.Js_UserRoles = 9)
        Me.Focus()

        ' The Preview entry always logs the bound label's row ID, even when the caller supplied
        ' one.
        JS_Menu.AD_AuditLogs(ParaFR.MenuID, "Preview", lblMRowID.Text, ParaFR.ReportID, 0)
    End Sub
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        ToolBar()
        GridView()
        ReportList()
        DataBind()
        ' Zero width keeps the bound label out of sight while it still carries the current MRowID
        ' for the handlers.
        lblMRowID.Width = 0
    End Sub
    Private Sub GridView()
        dgcList.Dock = DockStyle.Fill
        Dim objL As New JS_GridLayout
        With objL
            .GridID = "FRL"
            .GridView = dgvList
            .GridLayout()
        End With
        objL = Nothing
        dgvList.OptionsCustomization.AllowSort = False
        dgvList.OptionsSelection.MultiSelect = False
        ' Auto-hide folds the layout list to the edge so the preview gets the space.
        DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
    End Sub
    Private Sub ReportList()
        PrintFR.InfoFR.ReportID = ParaFR.ReportID
        ' ListLoad must finish before binding, because the grid and the label both bind to
        ' ListBind.
        PrintFR.InfoFR.ListLoad()
        dgcList.DataSource = PrintFR.InfoFR.ListBind
    End Sub
    Private Sub DataBind()
        ' The formatting flag is True, so an MRowID is shown as text and an empty one gives an
        ' empty label.
        lblMRowID.DataBindings.Add(New Binding("Text", PrintFR.InfoFR.ListBind, "MRowID", True))
    End Sub
    Private Sub Print()
        If IsPrinting Then Return

        Try
            IsPrinting = True
            With PrintFR
                .Preview = prcFastReport
                .ParaFR = ParaFR
                If .Print() Then
                    ' The window and group titles change only after a successful render, so a
                    ' failed render leaves the earlier titles in place.
                    Me.Text = PrintFR.InfoFR.RptRow("ReportTitle")
                    grcTitle.Text = PrintFR.InfoFR.RptRow("ReportName")
                End If
            End With
        Catch ex As Exception
            JS_MsgBox(ex.Message, MsgBoxStyle.OkOnly, JS_MsgImage.Warning, JS_MsgButton.OKOnly)
        Finally
            IsPrinting = False
        End Try
    End Sub
    Private WithEvents mnuBI As New FastReport.DevComponents.DotNetBar.ButtonItem
    Private WithEvents mnuExcel As New FastReport.DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSave As New FastReport.DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSign As New FastReport.DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnEmail As New FastReport.DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnClose As New FastReport.DevComponents.DotNetBar.ButtonItem
    Private Sub ToolBar()
        With prcFastReport
            .UIStyle = Utils.UIStyle.VisualStudio2010
            ' Each built-in item is looked up by name and changed only if it exists.
            If .ToolBar.Items("btnSave") IsNot Nothing Then
                .ToolBar.Items("btnSave").Text = "Xuất Files"
                .ToolBar.Items("btnSave").Tooltip = "Xuất báo cáo ra files"
            End If
            If .ToolBar.Items("btnOpen") IsNot Nothing Then
                .ToolBar.Items("btnOpen").Visible = False
            End If
            If .ToolBar.Items("btnEdit") IsNot Nothing Then
                .ToolBar.Items("btnEdit").Visible = False
            End If
            If .ToolBar.Items("btnWatermark") IsNot Nothing Then
                .ToolBar.Items("btnWatermark").Visible = False
            End If
            If .ToolBar.Items("btnClose") IsNot Nothing Then
                .ToolBar.Items("btnClose").Visible = False
            End If
            If .ToolBar.Items("btnEmail") IsNot Nothing Then
                .ToolBar.Items("btnEmail").Visible = False
            End If
            If .ToolBar.Items("btnEmailMapi") IsNot Nothing Then
                .ToolBar.Items("btnEmailMapi").Visible = False
            End If
            ' Each count check keeps the sub-item index in range, so a shorter export menu hides
            ' only the entries it has.
            If .ToolBar.Items("btnSave").SubItems.Count > 0 Then
                .ToolBar.Items("btnSave").SubItems(0).Visible = False
            End If
            If .ToolBar.Items("btnSave").SubItems.Count > 6 Then
                .ToolBar.Items("btnSave").SubItems(6).Visible = False
            End If
            If .ToolBar.Items("btnSave").SubItems.Count > 8 Then
                .ToolBar.Items("btnSave").SubItems(8).Visible = False
            End If
            If .ToolBar.Items("btnSave").SubItems.Count > 9 Then
                .ToolBar.Items("btnSave").SubItems(9).Visible = False
            End If
            If .ToolBar.Items("btnSave").SubItems.Count > 10 Then
                .ToolBar.Items("btnSave").SubItems(10).Visible = False
            End If
        End With
        With mnuBI
            .Image = My.Resources.BIS
            .ImageFixedSize = New Size(14, 14)
            .ButtonStyle = eButtonStyle.ImageAndText
            .Text = "Pivot Table (Excel)"
            .BeginGroup = True
        End With
        With mnuExcel
            .Image = My.Resources.Excel
            .ImageFixedSize = New Size(14, 14)
            .ButtonStyle = eButtonStyle.ImageAndText
            .Text = "Data Sheet (Excel)"
            .BeginGroup = False
        End With
        With btnEmail
            ' The name mnuEmail is what ItemClick matches to log an Email action.
            .Name = "mnuEmail"
            .Image = My.Resources.Email
            .ImageFixedSize = New Size(14, 14)
            .ButtonStyle = eButtonStyle.ImageAndText
            .Text = "Gửi Email"
            .BeginGroup = False
        End With

        With btnSave
            .Image = My.Resources.Save
            .ImageFixedSize = New Size(14, 14)
            .ButtonStyle = eButtonStyle.Default
            .ItemAlignment = eItemAlignment.Near
            .Text = "Lưu làm báo cáo mở mặc định."
            .Tooltip = .Text
            .BeginGroup = True
        End With
        With btnSign
            .Image = My.Resources.usergroup_16x16
            .ImageFixedSize = New Size(14, 14)
            .ButtonStyle = eButtonStyle.Default
            .ItemAlignment = eItemAlignment.Near
            .Text = "Danh sách người ký báo cáo."
            .Tooltip = .Text
            .BeginGroup = False
        End With
        With btnClose
            .Image = My.Resources.Home
            .ImageFixedSize = New Size(14, 14)
            .ButtonStyle = eButtonStyle.ImageAndText
            .Text = "Đóng"
            .BeginGroup = True
            .ItemAlignment = eItemAlignment.Far
        End With
        With prcFastReport.ToolBar
            ' Inserted at position 4, so it sits among the built-in buttons rather than at the
            ' end.
            .Items.Add(btnEmail, 4)
            .Items.Add(btnSave)
            .Items.Add(btnSign)
            .Items.Add(btnClose)
            ' Every toolbar item and export entry writes its audit row through ItemClick.
            For Each it In .Items
                ' Hooked after the Adds, so the added buttons are hooked too. Only direct
                ' sub-items are reached, not deeper ones. A button with its own Handles routine
                ' also runs ItemClick, which logs only names in its Select Case.
                AddHandler it.Click, AddressOf ItemClick
                For Each sub1 In it.SubItems
                    AddHandler sub1.Click, AddressOf ItemClick
                Next
            Next

            ' Printing and exporting are both tied to the caller's CanPrt flag.
            .Items("btnPrint").Enabled = ParaFR.CanPrt
            .Items("btnSave").Enabled = ParaFR.CanPrt
        End With
    End Sub

    Private Sub mnuSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If lblMRowID.Text.Equals("") Then Return

        ' After UserSave the list is reloaded so the grid shows the saved default.
        PrintFR.InfoFR.UserSave()
        ReportList()
    End Sub
    Private Sub btnSign_Click(sender As Object, e As EventArgs) Handles btnSign.Click
        If lblMRowID.Text.Equals("") Then Return

        Dim frm As New FR_frmReportSign
        With frm
            ' The signer dialog works on the MRowID of the current list row, not on the label.
            .MRowID = PrintFR.InfoFR.ListPosition()("MRowID")
            ' The report is re-rendered only when the dialog returns OK, so signer changes appear
            ' in the preview.
            If .ShowDialog = DialogResult.OK Then Print()
        End With
        frm.Dispose()
    End Sub

    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        ReportList()
    End Sub
    Private Sub btnEditor_Click(sender As Object, e As EventArgs) Handles btnEditor.Click
        Dim frm As New FR_frmReportList
        With frm
            .InfoFR = PrintFR.InfoFR
            .ShowDialog()
        End With
        frm.Dispose()
    End Sub
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        If lblMRowID.Text.Equals("") Then Return

        Print()
    End Sub
    Private Sub btnEmail_Click(sender As Object, e As EventArgs) Handles btnEmail.Click
        ' ExpPdf returns the exported file's path. An empty result means no file, so no email form
        ' opens.
        Dim filepdf As String = PrintFR.ExpPdf("")
        If filepdf.Equals("") Then Return
        Dim frm As New AD_frmEmailSend
        With frm
            .File = filepdf
            ' The subject and the message body both take the report title.
            .SMTP.Recipient.Subject = PrintFR.InfoFR.RptRow("ReportTitle")
            .SMTP.Recipient.Msg = PrintFR.InfoFR.RptRow("ReportTitle")
            .ShowDialog(Me)
        End With
        frm.Dispose()
    End Sub
    Private Sub ItemClick(sender As Object, e As EventArgs)
        If lblMRowID.Text.Equals("") Then Return

        Dim Exp As String = ""
        ' Name is resolved late on the Object sender. Any name not listed leaves Exp empty, and
        ' the click is not logged.
        Select Case sender.Name
            Case "btnPrint" : Exp = "Printed"
            Case "mnuEmail" : Exp = "Email"
            Case "PDFExport" : Exp = "PdfExported"
            Case "RTFExport" : Exp = "RtfExported"
            Case "Excel2007Export" : Exp = "ExlsExported"
            Case "Excel2003Document" : Exp = "XlsExported"
            Case "Word2007Export" : Exp = "DocxExported"
            Case "PowerPoint2007Export" : Exp = "PptxExported"
            Case "ODSExport" : Exp = "OdsExported"
            Case "ODTExport" : Exp = "OdtExported"
            Case "XMLExport" : Exp = "XmlExported"
            Case "XAMLExport" : Exp = "XamlExported"
            Case "HTMLExport" : Exp = "HtmlExported"
            Case "MHTExport" : Exp = "MhtExported"
            Case "ImageExport" : Exp = "PngExported"
            Case "TextExport" : Exp = "TxtExported"
            Case "ZplExport" : Exp = "ZplExported"
            Case "PPMLExport" : Exp = "PpmlExported"
            Case "PSExport" : Exp = "PsExported"
            Case "btnExcelPivot" : Exp = "PivotExported"
            Case "btnExcelSheet" : Exp = "DataExported"
        End Select

        If Exp.Equals("") Then Return

        ' This assignment persists in ParaFR, so every later audit call also uses the report ID as
        ' the menu ID.
        If ParaFR.MenuID.Equals("") Then
            ParaFR.MenuID = ParaFR.ReportID
        End If
        ' Example: a PDFExport click with an empty ParaFR.MRowID and a label showing R12 logs the
        ' action PdfExported against R12.
        If ParaFR.MRowID.Equals("") Then
            JS_Menu.AD_AuditLogs(ParaFR.MenuID, Exp, lblMRowID.Text, ParaFR.ReportID, 0)
        Else
            JS_Menu.AD_AuditLogs(ParaFR.MenuID, Exp, ParaFR.MRowID, ParaFR.ReportID, 0)
        End If
    End Sub

    Private Sub dgvList_DoubleClick(sender As Object, e As EventArgs) Handles dgvList.DoubleClick
        ' A negative handle means no data row has focus, so nothing is rendered.
        If dgvList.FocusedRowHandle < 0 Then Return
        Print()
    End Sub
End Class
