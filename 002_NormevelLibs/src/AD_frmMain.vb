' Main MDI shell window that drives startup, sign-in and shutdown of the application. On load it
' applies the saved skin, shows a login dialog and either exits or sets up the user's buttons and
' dock menu, then starts a background worker. The worker marshals back to the UI thread, where a
' wait form covers loading the session, system data, menu, dashboard and the user's start screen.
' When the worker completes, a background thread runs a server-side task. Closing asks for
' confirmation, closes the JS_Form children unless one refuses, and writes a logout audit entry.
' Session state is kept in the shared JS_Common fields.
Imports System.Threading
Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTabbedMdi

Public Class AD_frmMain
    ''' <summary>
    ''' Replaced by a fresh instance in Me_Load, and saved again whenever the skin changes after
    ''' startup.
    ''' </summary>
    Private Property Config As AD_clsConfig = New AD_clsConfig
    ''' <summary>
    ''' Stays True until Me_Shown, so closing skips the confirmation prompt and BackColorChanged
    ''' skips saving the skin while the window is still starting up.
    ''' </summary>
    Private Property IsShowing As Boolean = True
    ''' <summary>
    ''' Row returned by User.ListGet after login; Me_Load reads BranchID from it and ShowForm reads
    ''' StartID.
    ''' </summary>
    Private Property UserRow As DataRow
    Private Property User As AD_clsUserList = New AD_clsUserList
    ''' <summary>
    ''' Used by CallSkin to re-enter itself on the UI thread.
    ''' </summary>
    Delegate Sub CallBack()
    ''' <summary>
    ''' Non-empty text turns on Timer1, whose tick sets the text back to "", which turns the timer
    ''' off again, so each message clears after one timer interval.
    ''' </summary>
    Public WriteOnly Property SetStatus As String
        Set(value As String)
            lblMsg.Caption = value
            Timer1.Enabled = Not value.Equals("")
        End Set
    End Property
    Public Property SetSum As Decimal
        Get
            Return CDec(nudSum.EditValue)
        End Get
        Set(value As Decimal)
            nudSum.EditValue = value
        End Set
    End Property
    ''' <summary>
    ''' Does nothing in design mode or when the back color is Transparent; otherwise copies the form
    ''' colors into the shared JS_Common colors and repaints the side menu with them.
    ''' </summary>
    Private Sub ChangeColor()
        If JS_Common.JS_DesignMode Then
            Exit Sub
        End If
        If Me.BackColor.ToArgb = Color.Transparent.ToArgb Then
        Else
            JS_Common.JS_BackColor = Me.BackColor
            JS_Common.JS_ForeColor = Me.ForeColor
            Me.AD_ucMenu1.ChangeColor()
        End If
    End Sub
    ''' <summary>
    ''' The configured branch is checked against the branch list, with quotes doubled inside the
    ''' filter. An unknown branch is cleared and the data button shows only the data name; a known
    ''' branch is shown as "DataName | BranchID".
    ''' </summary>
    Private Sub Session_Get()
        Dim Cnt As Integer
        JS_Common.JS_BranchID = Config.BranchID
        Dim Bra As New AD_clsBranchList
        Bra.ListLoad(" WHERE (BranchID='" & Replace(JS_Common.JS_BranchID, "'", "''") & "')")
        Cnt = Bra.ListCount
        If Cnt <= 0 Then
            JS_Common.JS_BranchID = ""
            Me.btnData.Caption = JS_Common.Js_Svr.Svr.DataName
        Else
            Me.btnData.Caption = JS_Common.Js_Svr.Svr.DataName & " | " & JS_Common.JS_BranchID
        End If
    End Sub

    ''' <summary>
    ''' Returns early if a dashboard is already open, so at most one is opened from here.
    ''' </summary>
    Private Sub ShowDashboard()
        If JS_Funs.JS_IsOpenedForm("AD_frmDashboard", Nothing) Then
            Exit Sub
        End If
        With New AD_frmDashboard
            .MenuAllow = New JS_MenuAllow
            .MdiParent = JS_Common.JS_MainForm
            .Show()
        End With
    End Sub
    Private Sub ShowSyn()
        Dim Syn As New CL_clsOracleSyn
        Syn.RunTask()
    End Sub

    ''' <summary>
    ''' JS_InActived follows whether the main window has focus.
    ''' </summary>
    Private Sub Me_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        JS_Common.JS_InActived = False
    End Sub
    Private Sub Me_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        JS_Common.JS_InActived = True
    End Sub
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        Config = New AD_clsConfig
        Config.LastGet()
        ' The skin is applied before the login dialog, which is given this same look-and-feel
        ' component.
        Me.DefaultLookAndFeel1.LookAndFeel.SetSkinStyle(Config.SkinName)
        JS_Common.JS_MainForm = Me
        JS_Common.JS_DesignMode = False
        Me.IsShowing = True
        Dim fLog As New AD_frmLoginOne
        With fLog
            .Owner = Me
            .DefaultLookAndFeel1 = Me.DefaultLookAndFeel1
        End With
        If fLog.ShowDialog = DialogResult.OK Then
            ' Only role 9 sees the report and menu-editor buttons; their click handlers check the
            ' role again.
            Me.btnReport.Visible = JS_Common.Js_UserRoles = 9
            Me.btnMenu1.Visible = JS_Common.Js_UserRoles = 9
            Me.User.UserID = JS_Common.JS_LoginID
            Me.UserRow = Me.User.ListGet

            ' Branch from the user record. Session_Get later replaces it with the configured
            ' branch, or with "" if that branch is not found.
            JS_Common.JS_BranchID = Me.UserRow("BranchID")
            Me.nudSum.Edit.DisplayFormat.FormatString = "N2"
            Me.btnSkin.ImageOptions.Image = SkinCollectionHelper.GetSkinIcon(Me.LookAndFeel.ActiveSkinName, SkinIconsSize.Small)
            ' iMenu 1 pins the dock menu open and any other value auto-hides it;
            ' dockMenu_VisibilityChanged writes the choice back.
            Me.dockMenu.Visibility = IIf(Me.User.iMenu = 1, DockVisibility.Visible, DockVisibility.AutoHide)
            ' Starts the startup loading. The password and sync steps below follow without waiting
            ' for the worker to finish.
            Me.bgrWorker.RunWorkerAsync()
            'chay password
            If fLog.IsPassRequired Then
                Dim fPass As New AD_frmUserPass
                fPass.ShowDialog()
            End If
            If fLog.IsSynRequired Then
                ShowSyn()
            End If
        Else
            ' A cancelled login ends the application.
            System.Windows.Forms.Application.Exit()
        End If
        ' Runs after both outcomes, so the login form is always disposed.
        fLog.Dispose()
    End Sub
    Private Sub Me_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        Me.Focus()
        Me.ChangeColor()
        ' From here on, closing asks for confirmation and skin changes are saved.
        Me.IsShowing = False
    End Sub
    Private Sub Me_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F9
                With New AD_frmShortcut
                    .ShowDialog()
                End With
        End Select
    End Sub
    ''' <summary>
    ''' A hidden or still-starting window closes without a prompt. Otherwise the user must confirm,
    ''' and every open JS_Form except the dashboard is closed in turn. The first one whose CanClose
    ''' is False stops the loop and cancels the exit, but forms closed before it stay closed. Forms
    ''' of other types are left open.
    ''' </summary>
    Private Sub Me_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.Visible = False OrElse Me.IsShowing Then
            e.Cancel = False
        Else
            Dim b As Boolean = False
            Dim frm As Object
            Dim Msg As String

            Msg = "Anh/Chị có muốn thoát phần mềm không?"
            If JS_Funs.JS_MsgBox(Msg, MsgBoxStyle.YesNo, JS_MsgImage.Question, JS_MsgButton.Both) = System.Windows.Forms.DialogResult.No Then
                e.Cancel = True
            Else
                For Each frm In System.Windows.Forms.Application.OpenForms.Cast(Of Form).ToList ' a copy: Close() removes from OpenForms
                    If frm.Name.Equals("AD_frmDashboard") Then
                        Continue For
                    Else
                        If TypeOf frm Is JS_Form Then
                            If Not frm.CanClose Then
                                b = True ' Neu co man hinh dang nhap du lieu thi tra ve
                                Exit For
                            End If
                            frm.Close()
                        End If
                    End If
                Next
                If b Then
                    Msg = "Có màn hình đang nhập dữ liệu dở dang chưa lưu. Không thể thoát được."
                    JS_Subs.JS_ShowAlert(Nothing, Msg, "Thông báo . . .")
                    e.Cancel = True

                Else
                    ' A missing login or data name only skips the audit entry; the close still
                    ' goes ahead.
                    If JS_Common.JS_LoginID Is Nothing Then
                        Exit Sub
                    End If
                    If JS_Common.Js_Svr.Svr.DataName Is Nothing Then
                        Exit Sub
                    End If
                    'ghi log dang xuat
                    JS_Menu.AD_AuditLogs("Logout", "Logout", "", JS_Common.JS_LoginID, 0D)

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each style change resets the default and menu fonts to Tahoma 9.
    ''' </summary>
    Private Sub Me_StyleChanged(sender As Object, e As EventArgs) Handles Me.StyleChanged
        AppearanceObject.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        AppearanceObject.DefaultMenuFont = AppearanceObject.DefaultFont
    End Sub
    ''' <summary>
    ''' Colors are pushed on every change. Once startup is over, the active skin's icon is shown and
    ''' its name is saved to config.
    ''' </summary>
    Private Sub Me_BackColorChanged(sender As Object, e As EventArgs) Handles Me.BackColorChanged
        Me.ChangeColor()
        If Me.IsShowing Then
            Exit Sub
        End If

        Me.btnSkin.ImageOptions.Image = SkinCollectionHelper.GetSkinIcon(Me.LookAndFeel.ActiveSkinName, SkinIconsSize.Small)
        Me.Config.SkinName = Me.LookAndFeel.ActiveSkinName
        Me.Config.ListSave()
    End Sub

#Region "BarStatus"
    ''' <summary>
    ''' Visible is stored as 1 and auto-hide or hidden as 2, the same values Me_Load reads.
    ''' </summary>
    Private Sub dockMenu_VisibilityChanged(sender As Object, e As VisibilityChangedEventArgs) Handles dockMenu.VisibilityChanged
        If Me.dockMenu.Visibility = DockVisibility.Visible Then
            Me.User.iMenu = 1
        Else
            Me.User.iMenu = 2
        End If
        Me.User.MenuSave()
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Me.SetStatus = ""
    End Sub
    Private Sub btnDashboard_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnDashboard.ItemClick
        ShowDashboard()
    End Sub

    ''' <summary>
    ''' After the session dialog closes, the caption is rebuilt; an empty branch shows the data name
    ''' alone.
    ''' </summary>
    Private Sub btnSession_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnSession.ItemClick
        Dim fSession As New AD_frmSession
        fSession.ShowDialog(Me)
        fSession.Dispose()
        Me.btnData.Caption = JS_Common.Js_Svr.Svr.DataName & If(JS_Common.JS_BranchID = "", "", " | " & JS_Common.JS_BranchID)
    End Sub

    Private Sub btnSettings_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnSettings.ItemClick
        If Me.flpLeft.IsPopupOpen Then
            Me.flpLeft.HidePopup()
        Else
            Me.flpLeft.ShowPopup()
        End If
    End Sub

    Private Sub btnLogin_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnLogin.ItemClick
        Dim buff As New AD_frmUserPass
        buff.ShowDialog(Me)
        buff.Dispose()
    End Sub
    ''' <summary>
    ''' Outer-click closing of the settings popup is turned off while the editor opens as an MDI
    ''' child and turned back on afterwards; then the popup is hidden explicitly.
    ''' </summary>
    Private Sub btnMenu1_Click(sender As Object, e As EventArgs) Handles btnMenu1.Click
        If JS_Common.Js_UserRoles < 9 Then
            Exit Sub
        End If
        Me.flpLeft.Options.CloseOnOuterClick = False

        With New AD_frmMenuEditor
            .MenuAllow = Nothing
            .MdiParent = JS_Common.JS_MainForm
            .Show()
        End With
        Me.flpLeft.Options.CloseOnOuterClick = True
        Me.flpLeft.HidePopup()
    End Sub
    Private Sub btnReport_Click(sender As Object, e As EventArgs) Handles btnReport.Click
        If JS_Common.Js_UserRoles < 9 Then
            Exit Sub
        End If
        Me.flpLeft.Options.CloseOnOuterClick = False
        With New FR_frmManager
            .MenuAllow = Nothing
            .MdiParent = JS_Common.JS_MainForm
            .Show()
        End With
        Me.flpLeft.Options.CloseOnOuterClick = True
        Me.flpLeft.HidePopup()
    End Sub
    Private Sub btnMenu2_Click(sender As Object, e As EventArgs) Handles btnMenu2.Click
        Me.AD_ucMenu1.MenuLoad()
    End Sub

    Private Sub btnReload_Click(sender As Object, e As EventArgs) Handles btnReload.Click
        JS_Menu.JS_SystemLoad()
        SetStatus = "Đã tải lại thông số."
    End Sub

    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        Dim fStart As New AD_frmUserStart
        fStart.ShowDialog()
        fStart.Dispose()
    End Sub
    ''' <summary>
    ''' DoWork runs on a worker thread, so CallSkin has to marshal its work back to the UI thread.
    ''' </summary>
    Private Sub RunWorkerStart(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgrWorker.DoWork
        Me.CallSkin()
    End Sub
    ''' <summary>
    ''' Starts only after the startup load has finished. The background thread does not keep the
    ''' process alive after exit.
    ''' </summary>
    Private Sub RunWorkerEnd(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgrWorker.RunWorkerCompleted
        Dim thdTask As New Thread(AddressOf RunTask)
        thdTask.IsBackground = True
        thdTask.SetApartmentState(Threading.ApartmentState.MTA)
        thdTask.Start()
    End Sub
    ''' <summary>
    ''' Invoke is synchronous, so the worker waits until ShowForm is done. The wait form is closed
    ''' in Finally even if ShowForm throws.
    ''' </summary>
    Private Sub CallSkin()
        If Me.InvokeRequired Then
            Dim d As New CallBack(AddressOf CallSkin)
            If d Is Nothing Then
                Exit Sub
            End If
            Me.Invoke(d, New Object() {})
        Else
            JS_Subs.JS_WaitFormShow()
            Try
                Me.ShowForm()
            Finally
                JS_Subs.JS_WaitFormClose()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Runs on the UI thread behind the wait form. Order: session and branch, system parameters,
    ''' side menu, dashboard, then captions. If StartID is empty nothing more happens; otherwise
    ''' that menu entry is opened as an MDI child with an empty name.
    ''' </summary>
    Private Sub ShowForm()
        Thread.Sleep(1000)

        Me.DefaultLookAndFeel1.EnableBonusSkins = True
        Me.ChangeColor()
        Me.Session_Get()
        JS_Menu.JS_SystemLoad()
        Me.AD_ucMenu1.MenuLoad()
        ShowDashboard()

        Me.btnLogin.Caption = JS_Common.JS_LoginName
        Me.btnData.Caption = JS_Common.Js_Svr.Svr.DataName & If(JS_Common.JS_BranchID = "", "", " | " & JS_Common.JS_BranchID)
        If Me.UserRow("StartID").Equals("") Then
            Exit Sub
        End If
        Dim StartMenu As New JS_MenuAllow
        With StartMenu
            .MenuID = Me.UserRow("StartID")
            .MenuName = ""
        End With
        JS_Menu.JS_MenuMdi(StartMenu)
    End Sub
    ''' <summary>
    ''' Uses its own server object with config saving turned off, copies the login and customer from
    ''' the shared session, and runs the stored procedure AD_spExecTask with no parameters, off the
    ''' UI thread.
    ''' </summary>
    Private Sub RunTask()
        Dim Sql As New SV.SqlSvr
        With Sql
            .Svr.IsCfgSave = False
            .Svr.LoginID = JS_Common.JS_LoginID
            .CustomerID = JS_Common.Js_Svr.CustomerID

            .IsConnected()
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spExecTask"
            .SqlParaClear()
            .ExecNonTrans()
        End With
    End Sub

    Private Sub btnData_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnData.ItemClick
        Dim fData As New AD_frmDataMaint
        fData.ShowDialog(Me)
        fData.Dispose()
    End Sub

#End Region
End Class
