''' <summary>
''' Holds the keys of one transaction and runs item-balance procedures for it on the shared server
''' object. ItemFind and ItemCalc each replace ItemData with the rows they return, so ItemData
''' reflects whichever of the two ran last. ItemBal_Get and ItemBal_Del are checks: any returned row
''' is shown in a modal grid with a warning and the function returns False, while an empty result
''' returns True and lets the caller go on.
''' </summary>
Public Class IM_clsViewInst

    Public Property TransID As String = ""
    Public Property StoreID As String = ""
    Public Property OwnerID As String = ""
    Public Property MRowID As String = ""
    Public Property MOMRowID As String = ""
    Public Property SessionID As String = ""
    Public Property ItemData As Data.DataTable = New DataTable
    Public Sub ItemFind(where As String)
        With js_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure : .SqlText = "IM_spViewBalInst_Find"
            .SqlParaClear()
            .SqlParaAdd("@StoreID", StoreID)
            .SqlParaAdd("@OwnerID", OwnerID)
            .SqlParaAdd("@Where", where)
            ItemData = .ReturnDataTable
        End With

    End Sub
    ''' <summary>
    ''' Needs MRowID set before the call.
    ''' </summary>
    Public Sub ItemCalc()
        With js_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "IM_spViewBalInst_Calc"
            .SqlParaClear()
            .SqlParaAdd("@SessionID", MRowID)
            .SqlParaAdd("@iSession", 7)
            ItemData = .ReturnDataTable
        End With
    End Sub
    Public Function ItemBal_Get() As Boolean

        With js_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "IM_spViewBalInst_Get"
            .SqlParaClear()
            .SqlParaAdd("@TransID", TransID)
            .SqlParaAdd("@StoreID", StoreID)
            .SqlParaAdd("@OwnerID", OwnerID)
            .SqlParaAdd("@MRowID", MRowID)
            .SqlParaAdd("@MOMRowID", MOMRowID)
            ' All six key properties default to empty strings, so any left unset are sent as empty
            ' values.
            .SqlParaAdd("@SessionID", SessionID)
            Dim dt As DataTable = .ReturnDataTable
            If dt.Rows.Count > 0 Then
                With New JS_ShowData
                    .GridID = "IMVB"
                    .Data = dt
                    .Msg = "Một số mặt hàng không đủ để xuất. Anh/Chị vui lòng kiểm tra lại."
                    ' ShowDialog blocks until the user closes the grid, so False is returned only
                    ' afterwards.
                    .ShowDialog()
                End With
                Return False
            Else
                Return True
            End If
        End With
    End Function
    Public Function ItemBal_Del() As Boolean

        With js_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "IM_spViewBalInst_Del"
            .SqlParaClear()
            .SqlParaAdd("@MRowID", MRowID)
            Dim dt As DataTable = .ReturnDataTable
            ' Returned rows are the items that would go negative once deleted; none means the
            ' deletion may proceed.
            If dt.Rows.Count > 0 Then
                With New JS_ShowData
                    .GridID = "IMVB"
                    .Data = dt
                    .Msg = "Một số mặt hàng sau khi xóa sẽ bị âm kho. Anh/Chị vui lòng kiểm tra lại."
                    .ShowDialog()
                End With
                Return False
            Else
                Return True
            End If
        End With
    End Function
End Class
