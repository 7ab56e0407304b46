' Form that copies up to four selected lists from Oracle into local storage, using a background
' worker. Load calls SynGet to fill the saved date range into the pickers. The print bar click
' checks the connection, stores the dates, locks the form, shows a wait form and starts the
' worker. The worker's DoWork calls CallRun, which marshals SynRun onto the UI thread; completion
' unlocks the form and reports the result.
Imports System.ComponentModel

Public Class CL_frmOracleSyn
    Sub New()
        ' The worker is created here, but its DoWork and completion handlers are attached in Load.
        bgrWorker = New BackgroundWorker

        ' This call is required by the designer.
        InitializeComponent()
    End Sub
    Private ReadOnly Oracle As New CL_clsOracleSyn
    Delegate Sub CallBack()

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call Locked(False)
        chkCate.Enabled = Me.CanClose
        chkItem.Enabled = Me.CanClose
        chkObj.Enabled = Me.CanClose
        chkSeri.Enabled = Me.CanClose
        JS_PrintBar1.CloseEnable = Me.CanClose
        ' SynGet must run before Date1 and Date2 are read into the pickers.
        Call Oracle.SynGet()
        cldDate1.DateTime = Oracle.Date1
        cldDate2.DateTime = Oracle.Date2

        AddHandler bgrWorker.DoWork, AddressOf RunWorkerStart
        AddHandler bgrWorker.RunWorkerCompleted, AddressOf RunWorkerEnd
    End Sub
    Private Sub JS_PrintBar1_ClickPrint(sender As Object, e As EventArgs) Handles JS_PrintBar1.ClickPrint
        ' On a failed connection the form stays unlocked and the worker never starts.
        If Not Oracle.IsConnected() Then
            JS_PrintBar1.Msg = "Không kết nối được với Oracle."
            Call Locked(False)
            Exit Sub
        End If
        Oracle.Date1 = cldDate1.DateTime
        Oracle.Date2 = cldDate2.DateTime
        ' Close and print stay disabled from here until RunWorkerEnd unlocks them.
        Call Locked(True)
        JS_Subs.JS_WaitFormShow()
        bgrWorker.RunWorkerAsync()
    End Sub
    Private Sub Locked(IsLocked As Boolean)
        Me.CanClose = Not IsLocked
        JS_PrintBar1.CloseEnable = Me.CanClose
        JS_PrintBar1.Enabled = Not IsLocked
    End Sub
    Private Sub SynRun()
        Try
        ' A list's box is unchecked only when its save returns True, so rerunning retries just the
        ' unsaved lists.
        If chkCate.Checked Then
            lbl1.Text = Oracle.OracleGet(1)
            Application.DoEvents()
            If Oracle.CateSave() Then
                chkCate.Checked = False
                JS_Funs.JS_SetStatus("Đã tải danh mục Nhóm hàng.")
            End If
        End If
        If chkItem.Checked Then
            lbl2.Text = Oracle.OracleGet(2)
            Application.DoEvents()
            If Oracle.ItemSave Then
                chkItem.Checked = False
                JS_Funs.JS_SetStatus("Đã tải danh mục Mã hàng.")
            End If
        End If
        If chkObj.Checked Then
            lbl3.Text = Oracle.OracleGet(3)
            Application.DoEvents()
            If Oracle.CustSave() Then
                chkObj.Checked = False
                JS_Funs.JS_SetStatus("Đã tải danh mục Khách hàng.")
            End If
        End If
        If chkSeri.Checked Then
            lbl4.Text = Oracle.OracleGet(4)
            Application.DoEvents()
            If Oracle.SeriSave() Then
                chkSeri.Checked = False
                JS_Funs.JS_SetStatus("Đã tải danh mục Serial.")
            End If
        End If
        Finally
            ' SynSave runs even when a fetch or save throws; the exception still reaches e.Error.
            Oracle.SynSave()
        End Try
    End Sub
    Private WithEvents bgrWorker As BackgroundWorker
    Private Sub RunWorkerStart(sender As Object, e As DoWorkEventArgs)
        Call CallRun()
    End Sub
    Private Sub RunWorkerEnd(sender As Object, e As RunWorkerCompletedEventArgs)
        Call Locked(False)
        JS_Subs.JS_WaitFormClose()
        If e.Error IsNot Nothing Then
            JS_PrintBar1.Msg = "Lỗi khi lấy dữ liệu: " & e.Error.Message
        Else
            JS_PrintBar1.Msg = "Đã lấy dữ liệu xong."
        End If
    End Sub
    Private Sub CallRun()
        ' DoWork runs on a pool thread, so Invoke reruns this on the UI thread, where SynRun
        ' touches controls, and blocks until it finishes.
        If Me.InvokeRequired Then
            Dim D As New CallBack(AddressOf CallRun)
            Me.Invoke(D)
        Else
            SynRun()
        End If
    End Sub
End Class
