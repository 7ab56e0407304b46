' Runs debtor balance queries through stored procedures on the shared JS_Common.Js_Svr. The
' properties are set first and read by each call. ItemFind and ItemCalc replace ItemData, while
' ItemBal reports its result only through a dialog and its Boolean return.
Imports Normevel.Svr
Public Class IM_clsViewDebt
    Public Property TransID As String = ""
    Public Property DebtorID As String = ""
    Public Property MRowID As String = ""
    Public Property SessionID As String = ""
    Public Property ItemData As DataTable = New DataTable

    Public Sub ItemFind(_Where As String)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "IM_spViewDebtInst_Find"
            .SqlParaClear()
            .SqlParaAdd("@DebtorID", DebtorID)
            .SqlParaAdd("@Where", _Where)
            ItemData = .ReturnDataTable()
        End With
    End Sub
    Public Sub ItemCalc()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "IM_spViewDebtInst_Calc"
            .SqlParaClear()
            ' Sends an empty session and 0 whatever SessionID holds.
            .SqlParaAdd("@SessionID", "")
            .SqlParaAdd("@iSession", 0)
            ItemData = .ReturnDataTable()
        End With
    End Sub
    ''' <summary>
    ''' Returns True only when the procedure returns no rows. Otherwise the rows are shown in the
    ''' "IMVD" grid dialog with a message, and the result is False.
    ''' </summary>
    Public Function ItemBal() As Boolean
        Dim mTableBal As DataTable = New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "IM_spViewDebtInst_Get"
            .SqlParaClear()
            .SqlParaAdd("@TransID", TransID)
            .SqlParaAdd("@DebtorID", DebtorID)
            .SqlParaAdd("@MRowID", MRowID)
            .SqlParaAdd("@SessionID", SessionID)
            mTableBal = .ReturnDataTable()
        End With

        If mTableBal.Rows.Count > 0 Then
            Dim ShowData As JS_ShowData = New JS_ShowData() With {.GridID = "IMVD", .Data = mTableBal, .Msg = "Một số mặt hàng không còn nợ. Anh/Chị vui lòng kiểm tra lại."}
            ShowData.ShowDialog()
            Return False
        End If
        Return True
    End Function

End Class
