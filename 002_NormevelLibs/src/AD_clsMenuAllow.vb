''' <summary>
''' Manages one branch's menu permission rows. ListLoad fills ListData from AD_spMenuAllow_Load for
''' BranchID and rebinds ListBind, so BranchID must be set before loading. Bound controls edit
''' ListData through ListBind. ListRead and ListWrite move values between the controls and the
''' table, and ListPosition gives the row under the cursor. ListSave sends the rows back through
''' AD_spMenuAllow_Save.
''' </summary>
Public Class AD_clsMenuAllow
    Property ListData As DataTable = New DataTable
    Property ListBind As BindingSource = New BindingSource()
    Property BranchID As String
    Public Sub ListLoad()
        Dim Svr As SV.SqlSvr = Js_Svr
        With Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spMenuAllow_Load"
            .SqlParaClear()
            .SqlParaAdd("@BranchID", BranchID)
            ListData = .ReturnDataTable()
            ListBind.DataSource = ListData
        End With
    End Sub
    ''' <summary>
    ''' Ending the edit on each row first commits values still being edited, so they are part of the
    ''' table handed to TableSave.
    ''' </summary>
    Public Function ListSave() As Boolean
        For i = 0 To ListData.Rows.Count - 1
            ListData.Rows(i).EndEdit()
        Next
        Dim Svr As SV.SqlSvr = Js_Svr
        With Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spMenuAllow_Save"
            .SqlParaClear()
            .SqlParaAdd("@BranchID", BranchID)
            ' From here on, the last argument is a column name rather than a value, unlike
            ' @BranchID, which gets one value for the whole save.
            .SqlParaAdd("@UserID", SqlDbType.VarChar, 20, "UserID")
            .SqlParaAdd("@MenuID", SqlDbType.VarChar, 5, "MenuID")
            .SqlParaAdd("@IsRun", SqlDbType.Bit, 2, "IsRun")
            .SqlParaAdd("@IsAdd", SqlDbType.Bit, 2, "IsAdd")
            .SqlParaAdd("@IsEdit", SqlDbType.Bit, 2, "IsEdit")
            .SqlParaAdd("@IsDel", SqlDbType.Bit, 2, "IsDel")
            .SqlParaAdd("@IsPrt", SqlDbType.Bit, 2, "IsPrt")
            .SqlParaAdd("@iSPC", SqlDbType.TinyInt, 8, "iSPC")
            Return .TableSave(ListData)
        End With
    End Function
    Public Function ListCopy(_UserID1 As String, _UserID2 As String, _ModuleID As String) As Boolean
        Dim Svr As SV.SqlSvr = Js_Svr
        With Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spMenuAllow_Copy"
            .SqlParaClear()
            .SqlParaAdd("@UserID1", _UserID1)
            .SqlParaAdd("@UserID2", _UserID2)
            .SqlParaAdd("@ModuleID", _ModuleID)
            Return .ExecNonQuery()
        End With
    End Function
    ''' <summary>
    ''' With no rows it returns a new row that is never added to ListData. Example: rows A, B, C
    ''' with B deleted. The view shows A and C, so Position 1 indexes B in Rows. The row is then
    ''' taken from ListBind.Current instead, giving C.
    ''' </summary>
    Public Function ListPosition() As DataRow
        If ListData.Rows.Count <= 0 Then
            Return ListData.NewRow
        End If
        Dim ret As DataRow = ListData.Rows(ListBind.Position)
        With ret
            ' Deleted rows stay in ListData.Rows until saved, so the current row is taken from the
            ' bound view, which leaves pending edits and deletions for ListSave.
            If .RowState = DataRowState.Deleted OrElse .RowState = DataRowState.Detached Then
                If ListBind.Current Is Nothing Then
                    Return ListData.NewRow
                End If
                ret = CType(ListBind.Current, DataRowView).Row
            End If
        End With
        Return ret
    End Function
    ''' <summary>
    ''' EndEdit commits the pending edit, then each binding on ListBind's currency manager reloads
    ''' its control from the data source; ListWrite does the reverse, pushing control values into
    ''' the data.
    ''' </summary>
    Public Sub ListRead()
        ListBind.EndEdit()
        For Each _B As Binding In ListBind.CurrencyManager.Bindings
            _B.ReadValue()
        Next
    End Sub
    Public Sub ListWrite()
        ListBind.EndEdit()
        For Each _B As Binding In ListBind.CurrencyManager.Bindings
            _B.WriteValue()
        Next
    End Sub
    Public Function ListCount() As Integer
        If ListData Is Nothing Then
            Return 0
        End If
        Return ListData.Rows.Count
    End Function
    Public Sub ListPrint()
        Dim obj As JS_ParaFR = New JS_ParaFR() With {.ReportID = "ADA"}
        JS_ReportShow(obj)
    End Sub
End Class
