' Handles the province list, holding rows in ListData shown through ListBind, and reads and writes
' them with CL_spProvinceList procedures on the shared JS_Common.Js_Svr. ListLoad and ListImp
' replace the table and rebind it. ListAdd and ListCopy leave the binding on the last row.
' ListSave, ListDel and ListExists work on whichever row ListPosition returns for the current
' binding position. ListWrite moves control values into that row, and ListRead moves row values
' back into the controls.
Imports System.Windows.Forms
Imports Normevel.Svr

Public Class CL_clsProvinceList
    Public Property ListData As New DataTable
    Public Property ListBind As New BindingSource
    Public Property MenuID As String
    ''' <summary>
    ''' Save mode forwarded to the save procedure; a value of 2 is the only one that makes
    ''' ListExists query.
    ''' </summary>
    Public Property iSave As Byte
    Sub ListLoad(_Where As String)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spProvinceList_Find"
            .SqlParaClear()
            .SqlParaAdd("@Where", _Where)
            ListData = .ReturnDataTable
            ' Bound controls follow the new table only because DataSource is reassigned here.
            ListBind.DataSource = ListData
        End With
    End Sub

    Function ListAdd() As DataRow
        Dim curRow As DataRow = ListData.NewRow
        With curRow
            .Item("ProvinceID") = ""
            .Item("ProvinceName") = ""
            .Item("Remark") = ""
            ' New provinces start unlocked with empty text fields.
            .Item("IsLocked") = 0
        End With
        ListData.Rows.Add(curRow)
        ' MoveLast selects the row just appended, so the following ListRead shows its values.
        ListBind.MoveLast()
        ListRead()
        Return curRow
    End Function

    Function ListCopy() As DataRow
        Dim curRow As DataRow
        curRow = JS_Subs.JS_CopyRow(ListData, ListBind.Position)
        With curRow
            ' Only the locked flag is cleared; ProvinceID is left as JS_CopyRow returns it.
            .Item("IsLocked") = 0
        End With
        ListBind.MoveLast()
        ListRead()
        Return curRow
    End Function

    Function ListDel() As Boolean
        Dim curRow As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spProvinceList_Del"
            .SqlParaClear()
            .SqlParaAdd("@ProvinceID", curRow("ProvinceID"))
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            ' The local row remains in ListData after the server delete.
            Return .ExecNonQuery
        End With
    End Function

    Function ListSave() As Boolean
        Dim curRow As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spProvinceList_Save"
            .SqlParaClear()
            .SqlParaAdd("@ProvinceID", curRow("ProvinceID"))
            .SqlParaAdd("@ProvinceName", curRow("ProvinceName"))
            .SqlParaAdd("@Remark", curRow("Remark"))
            .SqlParaAdd("@IsLocked", curRow("IsLocked"))
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@iSave", iSave)
            ' Returns the ExecNonQuery result; the row itself is not changed by saving.
            Return .ExecNonQuery
        End With
    End Function

    Sub ListImp()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spProvinceList_Imp"
            .SqlParaClear()
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
            ListData = .ReturnDataTable
            ListBind.DataSource = ListData
        End With
    End Sub

    Function ListExists() As Boolean
        ' For example, iSave 1 returns False without a query.
        If iSave <> 2 Then Return False
        Dim curRow As DataRow = ListPosition()
        Dim nTable As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            ' A match on ProvinceID alone counts as existing.
            .SqlText = "SELECT ProvinceID FROM CL_tblProvinceList WHERE (ProvinceID=@ProvinceID)"
            .SqlParaClear()
            .SqlParaAdd("@ProvinceID", curRow("ProvinceID"))
            nTable = .ReturnDataTable
        End With
        If nTable.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    Function ListPosition() As DataRow
        If ListData.Rows.Count > 0 Then
            Dim _Row As DataRow = CType(ListBind.Current, DataRowView).Row
            ' AcceptChanges clears out deleted rows so that the retried lookup finds a usable
            ' current row.
            If _Row.RowState = DataRowState.Deleted OrElse _Row.RowState = DataRowState.Detached Then
                ListData.AcceptChanges()
                Return ListPosition()
            Else
                Return _Row
            End If
        Else
            ' No rows: a detached new row with default values is returned instead of Nothing.
            Return ListData.NewRow()
        End If
    End Function

    Sub ListRead()
        ListBind.EndEdit()
        For Each nBinding As Binding In ListBind.CurrencyManager.Bindings
            ' Refreshes each control from the current row.
            nBinding.ReadValue()
        Next
    End Sub

    Sub ListWrite()
        ListBind.EndEdit()
        For Each nBinding As Binding In ListBind.CurrencyManager.Bindings
            ' Copies each control's value into the current row.
            nBinding.WriteValue()
        Next
    End Sub

    Function ListCount() As Integer
        ' Zero when ListData is Nothing.
        Return If(ListData Is Nothing, 0, ListData.Rows.Count)
    End Function

    Sub ListPrint()
        Dim nReport As New JS_ParaFR
        With nReport
            .ReportID = "CLP"

        End With
        ' Only the report ID is set on the parameter object before it is shown.
        JS_Menu.JS_ReportShow(nReport)
    End Sub

End Class
