' Handles ServFee rows (ServFeeID, ServFeeName, IsLocked) with ListData as the local copy and
' ListBind as the link to form controls. A table must first come from ListLoad or ListImp, since
' the starting DataTable has no columns. All server work goes through the shared JS_Common.Js_Svr,
' which is reset for each call by setting the command type and text and clearing its parameters.
Imports Normevel.Svr

Public Class CL_clsServFee
    Public Property ListData As New DataTable()
    Public Property ListBind As New BindingSource

    Public Property MenuID As String
    Public Property iSave As Byte

    Public Sub ListLoad(ByVal _Where As String)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spServFee_Find"
            .SqlParaClear()
            .SqlParaAdd("@Where", _Where)
            ' Rebinding to the new table discards unsaved local rows.
            ListData = .ReturnDataTable
            ListBind.DataSource = ListData
        End With
    End Sub

    Public Function ListAdd() As DataRow
        ' Blank strings and IsLocked 0 keep the new row free of DBNull before it is appended and
        ' selected.
        Dim rowNew As DataRow = ListData.NewRow
        With rowNew
            .Item("ServFeeID") = ""
            .Item("ServFeeName") = ""
            .Item("IsLocked") = 0
        End With
        ListData.Rows.Add(rowNew)
        ListBind.MoveLast()
        ListRead()
        Return rowNew
    End Function

    Public Function ListCopy() As DataRow
        ' The copied row's IsLocked is reset to 0 whatever the source row held.
        Dim rowNew As DataRow = JS_Subs.JS_CopyRow(ListData, ListBind.Position)
        With rowNew
            .Item("IsLocked") = 0
        End With
        ListBind.MoveLast()
        ListRead()
        Return rowNew
    End Function

    Public Function ListDel() As Boolean
        ' The server delete leaves the row in ListData, so the list still shows it until reloaded.
        Dim rowCur As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spServFee_Del"
            .SqlParaClear()
            .SqlParaAdd("@ServFeeID", rowCur.Item("ServFeeID"))
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            Return .ExecNonQuery
        End With
    End Function

    Public Function ListSave() As Boolean
        ' Reads the current row as it stands; call ListWrite first if controls hold unwritten
        ' edits.
        Dim rowCur As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spServFee_Save"
            .SqlParaClear()
            .SqlParaAdd("@ServFeeID", rowCur.Item("ServFeeID"))
            .SqlParaAdd("@ServFeeName", rowCur.Item("ServFeeName"))
            .SqlParaAdd("@IsLocked", rowCur.Item("IsLocked"))
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@iSave", iSave)
            Return .ExecNonQuery
        End With
    End Function

    Public Sub ListImp()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spServFee_Imp"
            .SqlParaClear()
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
            ' The import procedure's result becomes the whole local table.
            ListData = .ReturnDataTable
            ListBind.DataSource = ListData
        End With
    End Sub

    Public Function ListExists() As Boolean
        ' With iSave other than 2 no query runs and False is returned; with 2, one matching
        ' ServFeeID row makes it True.
        If iSave <> 2 Then Return False
        Dim rowCur As DataRow = ListPosition()
        Dim dtTmp As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT ServFeeID FROM CL_tblServFee WHERE (ServFeeID=@ServFeeID)"
            .SqlParaClear()
            .SqlParaAdd("@ServFeeID", rowCur.Item("ServFeeID"))
            dtTmp = .ReturnDataTable
        End With
        If dtTmp.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function ListPosition() As DataRow
        If ListData.Rows.Count <= 0 Then Return ListData.NewRow
        Dim rowCur As DataRow = CType(ListBind.Current, DataRowView).Row
        ' A deleted or detached current row triggers AcceptChanges and a second look at the
        ' current row.
        If rowCur.RowState = DataRowState.Deleted OrElse rowCur.RowState = DataRowState.Detached Then
            ListData.AcceptChanges()
            rowCur = ListPosition()
        End If
        Return rowCur
    End Function

    Public Sub ListRead()
        ListBind.EndEdit()
        For Each mybind As Binding In ListBind.CurrencyManager.Bindings
            mybind.ReadValue()
        Next
    End Sub

    Public Sub ListWrite()
        ' EndEdit first, then WriteValue copies each control's value into the bound row.
        ListBind.EndEdit()
        For Each mybind As Binding In ListBind.CurrencyManager.Bindings
            mybind.WriteValue()
        Next
    End Sub

    Public Function ListCount() As Integer
        If ListData Is Nothing Then Return 0
        Return ListData.Rows.Count
    End Function

    Public Sub ListPrint()
        ' Report "CLF" is shown whatever MenuID holds.
        JS_ReportShow(New JS_ParaFR With {.ReportID = "CLF"})
    End Sub

End Class
