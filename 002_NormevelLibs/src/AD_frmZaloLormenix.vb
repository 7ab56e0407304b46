' Shows a notification dialog whose caption is picked from Para.TransID, lets the user edit the
' phone number and recipient name, and writes both back into the shared ZaloLormenix.Para on
' confirm. The caller reads the edited values from Para after the dialog returns Yes. Option
' Compare Text makes the Select Case match case-insensitively, so "wr" selects the same caption as
' "WR".
Option Compare Text

Imports DevExpress.XtraEditors

Public Class AD_frmZaloLormenix
#Region "Declares"
    Private _ZaloLormenix As AD_clsZaloLormenix
#End Region

#Region "Properties"
    Public Property ZaloLormenix As AD_clsZaloLormenix
        Get
            Return _ZaloLormenix
        End Get
        Set(ByVal value As AD_clsZaloLormenix)
            _ZaloLormenix = value
        End Set
    End Property
#End Region

#Region "Events"
    ''' <summary>
    ''' ZaloLormenix must be assigned before the form loads. Para.EntryText carries the phone number
    ''' and Para.ObjectID the recipient name.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtPhoneNo.Text = ZaloLormenix.Para.EntryText
        txtCustomerName.Text = ZaloLormenix.Para.ObjectID
        Dim ScreenID As String = ZaloLormenix.Para.TransID
        ' Any other code, including an empty one, leaves lblTopic with its existing text.
        Select Case ScreenID
            Case "WR"
                lblTopic.Text = "Thông báo: TIẾP NHẬN BẢO HÀNH"
            Case "WW"
                lblTopic.Text = "Thông báo: ĐANG ĐƯỢC SỬA CHỮA"
            Case "WF"
                lblTopic.Text = "Thông báo: HOÀN THÀNH SỬA CHỮA"
            Case "WT"
                lblTopic.Text = "Thông báo: ĐÁNH GIÁ CHẤT LƯỢNG DỊCH VỤ"
        End Select
    End Sub

    Private Sub Me_ZaloSend(ByVal sender As Object, ByVal e As EventArgs) Handles JS_PrintBar1.ClickPrint
        ' A True result from JS_ErrorValidate stops the send before anything is written, so Para
        ' changes only when both fields pass.
        If JS_Funs.JS_ErrorValidate(txtPhoneNo, "") Then Exit Sub
        If JS_Funs.JS_ErrorValidate(txtCustomerName, "") Then Exit Sub
        ZaloLormenix.Para.EntryText = CStr(txtPhoneNo.Text)
        ZaloLormenix.Para.ObjectID = CStr(txtCustomerName.Text)
        ' Setting DialogResult closes a modal dialog. Yes tells the caller to use the updated
        ' Para, while the Close button returns Cancel and leaves Para unchanged.
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
    End Sub

    Private Sub Me_ClickClose(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JS_PrintBar1.ClickClose
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

#End Region

End Class
