' Runs text queries against an Oracle database whose connection string is read, on construction,
' from the first row of CL_tblOracleSyn through the shared JS_Common.Js_Svr helper. InstantCreated
' builds one command, connection and adapter that the other members share. The expected order is
' OracleParaClear (which rebuilds those objects), then any OracleParaAdd calls, then setting
' OracleText, then ReturnDataTable. Errors are written to JS_LogText and never rethrown.
Imports System.Data
Imports Oracle.ManagedDataAccess.Client

Public Class JS_OracleSvr
    Private Property OracleCmd As OracleCommand
    Private Property OracleCN As OracleConnection
    Private Property OracleDa As OracleDataAdapter
    Private Property CNStr As String = ""
    Property OracleText As String = ""
    Public Sub New()
        CNStr_Get()
    End Sub
    ''' <summary>
    ''' The lookup needs at least one row in CL_tblOracleSyn, because only Rows(0) is read.
    ''' </summary>
    Private Sub CNStr_Get()
        Dim tblText As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType() = CommandType.Text
            .SqlText() = "SELECT CNStr FROM CL_tblOracleSyn"
            .SqlParaClear()
            tblText = .ReturnDataTable
        End With
        CNStr = tblText.Rows(0).Item("CNStr")
    End Sub
    Public Sub InstantCreated()
        ' With an empty connection string nothing is created, so the callers' Nothing checks on
        ' OracleCmd then end quietly.
        If CNStr.Equals("") Then Return
        Try
            OracleCmd = New OracleCommand
            OracleCN = New OracleConnection(CNStr)
            OracleDa = New OracleDataAdapter(OracleCmd)
            With OracleCmd
                .Connection = OracleCN
                ' A timeout of 0 lets a query run with no time limit.
                .CommandTimeout = 0
            End With
        Catch ex As Exception
            JS_LogText(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Opens and closes a separate throwaway connection, so the shared OracleCN is never touched.
    ''' </summary>
    Public Function IsConnected() As Boolean
        If CNStr.Equals("") Then Return False
        Dim Status As Boolean = False
        Try
            Using cn As New OracleConnection(CNStr)
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                    Status = True
                End If
            End Using
        Catch ex As Exception
            JS_LogText(ex.Message)
        Finally
        End Try
        Return Status
    End Function

    Public Sub OracleParaAdd(_Name As String, _Value As Object)
        If OracleCmd Is Nothing Then InstantCreated()
        If OracleCmd Is Nothing Then Return
        Dim para As New OracleParameter
        With para
            .ParameterName = _Name
            .Value = _Value
        End With
        OracleCmd.Parameters.Add(para)
    End Sub
    Public Sub OracleParaAdd(_Name As String, _OracleDbType As OracleDbType, _Size As Integer, _Value As String)
        If OracleCmd Is Nothing Then InstantCreated()
        If OracleCmd Is Nothing Then Return
        OracleCmd.Parameters.Add(_Name, _OracleDbType, _Size, _Value)
    End Sub

    ''' <summary>
    ''' InstantCreated runs every time here, so a fresh command, connection and adapter replace the
    ''' old ones before the parameter list is cleared.
    ''' </summary>
    Public Sub OracleParaClear()
        InstantCreated()
        If OracleCmd Is Nothing Then Return
        OracleCmd.Parameters.Clear()
    End Sub

    Public Function ReturnDataTable() As DataTable
        If CNStr.Equals("") Then Return Nothing
        Dim Status As Boolean = False

        Dim Data As New DataTable
        Try
            ' The shared OracleCN and OracleDa must already exist, made by InstantCreated directly
            ' or through OracleParaClear or OracleParaAdd.
            If OracleCN.State <> ConnectionState.Open Then OracleCN.Open()
            With OracleCmd
                .Connection = OracleCN
                .CommandTimeout = 0
                .CommandType = CommandType.Text
                .CommandText = OracleText
            End With
            OracleDa.Fill(Data)
            Status = True
        Catch ex As Exception
            JS_LogText(ex.Message)
        Finally
            OracleCN.Close()
        End Try
        ' Gives the filled table only when Fill succeeded, and Nothing after any logged error.
        Return IIf(Status, Data, Nothing)
    End Function

End Class
