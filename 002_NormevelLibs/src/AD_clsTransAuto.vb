' Generates the next document number for a transaction type. GetNextID first builds a prefix with
' GetFixedID, from the AutoText pattern in AD_tblTransList or else TransID plus yyMM. It then
' takes the last used number for that prefix, adds one, and keeps incrementing while
' AD_spTransAuto_Chk reports the ID as taken. SetAutoText shares iLenNo, the digit width, with
' GetNextID, so the prefix must be built before numbering. Option Compare Text makes the pattern
' token matches case-insensitive.
Option Compare Text

Public Class AD_clsTransAuto
    Property BranchID As String
    Property TransID As String
    Property EntryDate As Date
    Property ObjectID As String

    Private Property LastID As Integer
    ''' <summary>
    ''' Digit width of the running number: 4 unless a '#' token in the pattern overrides it, and the
    ''' override stays on this instance for later calls.
    ''' </summary>
    Private Property iLenNo As Byte = 4
    Public Function GetNextID() As String
        Dim _NextID As String = ""
        Dim _FixedID As String = GetFixedID()
        LastID = GetLastID(_FixedID)
        LastID += 1
        _NextID = _FixedID & JS_Num2Text(LastID, iLenNo)
        ' Probing each candidate skips IDs already present even when AD_spTransAuto_Last returns a
        ' lower number.
        Do While ChkNextID(_NextID)
            LastID += 1
            _NextID = _FixedID & JS_Num2Text(LastID, iLenNo)
        Loop
        Return _NextID
    End Function
    Private Function ChkNextID(_NextID As String) As Boolean
        Dim tbl As DataTable = New DataTable
        Dim Svr As SV.SqlSvr = Js_Svr
        With Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spTransAuto_Chk"
            .SqlParaClear()
            .SqlParaAdd("@TransID", TransID)
            .SqlParaAdd("@NextID", _NextID)
            tbl = .ReturnDataTable()
        End With
        If tbl.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' With no row the count starts from 0, so the first ID of a prefix gets number 1.
    ''' </summary>
    Private Function GetLastID(_FixedID As String) As Integer
        Dim ret As Integer = 0
        Dim tbl As DataTable = New DataTable
        Dim Svr As SV.SqlSvr = Js_Svr
        With Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spTransAuto_Last"
            .SqlParaClear()
            .SqlParaAdd("@TransID", TransID)
            .SqlParaAdd("@FixedID", _FixedID)
            tbl = .ReturnDataTable()
        End With
        If tbl.Rows.Count <= 0 Then
            Return ret
        End If
        ret = tbl.Rows(0).Item("LastNo")
        Return ret
    End Function
    ''' <summary>
    ''' Example: TransID PN and EntryDate in March 2024 give PN2403, which is used when TransID has
    ''' no row in AD_tblTransList.
    ''' </summary>
    Private Function GetFixedID() As String
        Dim ret As String = TransID & EntryDate.ToString("yyMM")
        Dim tbl As DataTable = New DataTable
        Dim Svr As SV.SqlSvr = Js_Svr
        With Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT * FROM AD_tblTransList WHERE (TransID=@TransID)"
            .SqlParaClear()
            .SqlParaAdd("@TransID", TransID)
            tbl = .ReturnDataTable()
        End With
        If tbl.Rows.Count <= 0 Then
            Return ret
        End If
        ret = SetAutoText(tbl.Rows(0).Item("AutoText"))
        Return ret
    End Function
    Private Function SetAutoText(_AutoText As String) As String
        Dim ret As String = ""
        ' Tokens are joined in order. Example: [BranchID]|-|[yyMM]|#### with branch CodeID HN and
        ' a March 2024 date gives HN-2403 and width 4.
        Dim xList() As String = _AutoText.Split("|"c)
        If xList.Count <= 0 Then
            Return ret
        End If
        For i = 0 To xList.Count - 1
            Dim _Txt As String = ""
            Select Case xList(i)
                Case "[BranchID]"
                    _Txt = GetCodeID("ADB")
                Case "[ObjectID]"
                    _Txt = GetCodeID("CLO")
                Case "[yy]"
                    _Txt = Right(EntryDate.Year.ToString, 2)
                Case "[yyyy]"
                    _Txt = EntryDate.Year.ToString
                Case "[yyMM]"
                    _Txt = EntryDate.ToString("yyMM")
                Case "[yyyyMM]"
                    _Txt = EntryDate.Year & JS_Num2Text(EntryDate.Month, 2)
                Case "[yyMMdd]"
                    _Txt = EntryDate.ToString("yyMMdd")
                Case Else
                    ' Any token containing '#' sets the width to its full length and adds no text,
                    ' e.g. ##### gives 5.
                    If xList(i).Contains("#") Then
                        iLenNo = xList(i).Length
                    Else
                        _Txt = xList(i)
                    End If
            End Select
            ret += _Txt
        Next
        Return ret
    End Function
    ''' <summary>
    ''' Only ADB runs a query, returning the branch's CodeID; for other kinds the result stays as
    ''' initialised.
    ''' </summary>
    Private Function GetCodeID(ByVal KindID As String) As String
        Dim ret As String = ""
        Dim tbl As DataTable = New DataTable
        Select Case KindID
            Case "ADB"
                Dim Svr As SV.SqlSvr = Js_Svr
                With Svr
                    .SqlCmdType = CommandType.Text
                    .SqlText = "SELECT CodeID FROM AD_tblBranchList WHERE (BranchID=@BranchID)"
                    .SqlParaClear()
                    .SqlParaAdd("@BranchID", BranchID)
                    tbl = .ReturnDataTable()
                End With
                If tbl.Rows.Count > 0 Then
                    ret = tbl.Rows(0).Item("CodeID")
                End If
            Case "CLO"
        End Select
        Return ret
    End Function
End Class
