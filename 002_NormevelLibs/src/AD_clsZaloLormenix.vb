' Sends a templated message through an HTTP gateway for the transaction held in Para, and logs
' each send that gets an HTTP 200. ZaloSend loads the gateway settings on first use through
' ListLoad. It then picks a step builder by Para.TransID, which serialises an AD_clsZaloMsg to
' JSON, posts that JSON, and on a 200 reply writes a log row through ZaloLogs_Save; ZaloLogs_Get
' reads those rows back for the same Para.MRowID. The three private settings are shared state that
' only ListLoad fills. Option Compare Text makes the Select Case on TransID case-insensitive.
Option Compare Text
Imports System.Data
Imports RestSharp
Imports System.Net
Imports Newtonsoft.Json
Public Class AD_clsZaloLormenix
#Region "Properties"
    ''' <summary>
    ''' The caller must fill Para before ZaloSend, because its TransID also picks the template
    ''' column in ListLoad.
    ''' </summary>
    Public Property Para As New JS_ParaFR
    Private Property ZaloOA As String = ""
    Private Property ZaloTempID As String = ""
    Private Property Token As String = "="
#End Region

#Region "Load"

    Public Sub ListLoad()
        With Js_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            ' Only the first row of the settings table is read; with no rows or a Nothing result
            ' the settings keep their defaults, so ZaloOA stays empty and the next ZaloSend tries
            ' loading again.
            .SqlText = "SELECT TOP(1) * FROM AD_tblZaloLormenix"
            .SqlParaClear()
            Dim _tblData = .ReturnDataTable()
            If _tblData Is Nothing Then Return
            If _tblData.Rows.Count <= 0 Then Return
            With _tblData.Rows(0)
                Token = !Token
                ZaloOA = !ZaloOA
                ' The template column is named from the transaction code, so TransID "WR" reads
                ' column TempWR; a code without such a column makes Item throw.
                ZaloTempID = .Item($"Temp{Para.TransID}")
            End With
        End With
    End Sub

#End Region

#Region "Step"

    ''' <summary>
    ''' The four step builders are identical: each maps Para fields onto the message and returns its
    ''' JSON, whose keys are the property names of AD_clsZaloMsg and AD_clsZaloParas.
    ''' </summary>
    Private Function ZaloStepWR() As String
        Dim Msg As New AD_clsZaloMsg
        With Msg
            .oa_id = ZaloOA
            .template_id = ZaloTempID
            .phone = Para.EntryText
            .template_data.customer_name = Para.ObjectID
            .template_data.customer_id = Para.ObjCateID
            .template_data.order_code = Para.EntryID
            .template_data.serial_number = Para.SeriNo
        End With
        Return JsonConvert.SerializeObject(Msg)
    End Function

    Private Function ZaloStepWW() As String
        Dim Msg As New AD_clsZaloMsg
        With Msg
            .oa_id = ZaloOA
            .template_id = ZaloTempID
            .phone = Para.EntryText
            .template_data.customer_name = Para.ObjectID
            .template_data.customer_id = Para.ObjCateID
            .template_data.order_code = Para.EntryID
            .template_data.serial_number = Para.SeriNo
        End With
        Return JsonConvert.SerializeObject(Msg)
    End Function

    Private Function ZaloStepWF() As String
        Dim Msg As New AD_clsZaloMsg
        With Msg
            .oa_id = ZaloOA
            .template_id = ZaloTempID
            .phone = Para.EntryText
            .template_data.customer_name = Para.ObjectID
            .template_data.customer_id = Para.ObjCateID
            .template_data.order_code = Para.EntryID
            .template_data.serial_number = Para.SeriNo
        End With
        Return JsonConvert.SerializeObject(Msg)
    End Function

    Private Function ZaloStepWT() As String
        Dim Msg As New AD_clsZaloMsg
        With Msg
            .oa_id = ZaloOA
            .template_id = ZaloTempID
            .phone = Para.EntryText
            .template_data.customer_name = Para.ObjectID
            .template_data.customer_id = Para.ObjCateID
            .template_data.order_code = Para.EntryID
            .template_data.serial_number = Para.SeriNo
        End With
        Return JsonConvert.SerializeObject(Msg)
    End Function
#End Region

#Region "Send"
    Public Function ZaloSend() As Boolean
        ' Settings load only while ZaloOA is empty, so on a reused instance ListLoad runs once and
        ' its template ID stays in use.
        If ZaloOA.Equals("") Then ListLoad()
        Dim _Data As String
        Select Case Para.TransID
            Case "WR"
                _Data = ZaloStepWR()
            Case "WW"
                _Data = ZaloStepWW()
            Case "WF"
                _Data = ZaloStepWF()
            Case "WT"
                _Data = ZaloStepWT()
            ' Any other transaction code yields no payload.
            Case Else
                _Data = ""
        End Select
        ' No payload means nothing is sent, and this is reported as success rather than failure.
        If _Data.Equals("") Then Return True
        ' The gateway address is the setting NORMEVEL_ZALO_URL (runs and tests point it at stubs/Zalo), by default the gateway's own.
        Dim _client = New RestClient(If(Environment.GetEnvironmentVariable("NORMEVEL_ZALO_URL"), "https://api-sms.lormenix.vn/"))
        Dim _request = New RestRequest("v1/zalo/send")
        _request.Method = Method.POST
        _request.AddHeader("Content-Type", "application/json")
        _request.AddParameter("application/json", _Data, ParameterType.RequestBody)
        ' The stored Token is sent as it is after Basic, with no encoding here.
        _request.AddHeader("Authorization", $"Basic {Token}")
        Dim _response = _client.Execute(_request)
        ' Only an HTTP 200 writes a log row; the other success path below returns True without
        ' logging.
        If _response.StatusCode = HttpStatusCode.OK Then
            ZaloLogs_Save()
            Return True
        End If
        Dim _rst As String
        _rst = _response.Content
        ' A non-200 reply still counts as success when its body contains the lowercase word
        ' success, since String.Contains is an ordinal, case-sensitive match that Option Compare
        ' Text does not affect; otherwise the raw body is shown to the user.
        If _rst.Contains("success") Then
            Return True
        Else
            JS_MsgBox(_response.Content, MsgBoxStyle.OkOnly, JS_MsgImage.Warning, JS_MsgButton.OKOnly)
            Return False
        End If
    End Function
#End Region

#Region "Save"
    Private Sub ZaloLogs_Save()
        With Js_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spZaloLogs_Save"
            .SqlParaClear()
            ' The log is keyed by Para.MRowID and the transaction code, and ZaloLogs_Get reads by
            ' the same MRowID.
            .SqlParaAdd("@WRowID", Para.MRowID)
            .SqlParaAdd("@ZaloCode", Para.TransID)
            .SqlParaAdd("@CreatorID", Js_Common.JS_LoginID)
            .ExecNonQuery()
        End With
    End Sub
#End Region

#Region "Get"
    Public Function ZaloLogs_Get() As DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spZaloLogs_Get"
            .SqlParaClear()
            .SqlParaAdd("@WRowID", Para.MRowID)
            Return .ReturnDataTable()
        End With
    End Function
#End Region
End Class
