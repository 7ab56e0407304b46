' Manages reason records (ReasonID, ReasonName, TypeCode, IsLocked) in ListData, shown through
' ListBind and kept in step with the server by find, save, delete and import procedures. Values
' move between controls and rows through ListRead and ListWrite, each calling EndEdit first so a
' half-finished edit is committed. ListPosition resolves the working row for save, delete and the
' duplicate check, and iSave is sent with saves as well as gating that check.
Imports Normevel.Svr

Public Class CL_clsReasonList

    Public Property ListData As New DataTable()
    Public Property ListBind As New BindingSource

    Public Property MenuID As String
    Public Property iSave As Byte

    Public Sub ListLoad(ByVal _Where As String)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spReasonList_Find"
            .SqlParaClear()
            .SqlParaAdd("@Where", _Where)
            ' ListData is swapped for the returned table and ListBind follows it, so the previous
            ' table's rows are dropped.
            ListData = .ReturnDataTable
            ListBind.DataSource = ListData
        End With
    End Sub

    Public Function ListAdd() As DataRow
        ' The key, name and TypeCode start as empty strings and IsLocked as 0 rather than DBNull.
        Dim rowNew As DataRow = ListData.NewRow
        With rowNew
            .Item("ReasonID") = ""
            .Item("ReasonName") = ""
            .Item("TypeCode") = ""
            .Item("IsLocked") = 0
        End With
        ListData.Rows.Add(rowNew)
        ' MoveLast selects the appended row; ListRead then refreshes the controls to show it.
        ListBind.MoveLast()
        ListRead()
        Return rowNew
    End Function

    Public Function ListCopy() As DataRow
        Dim rowNew As DataRow = JS_Subs.JS_CopyRow(ListData, ListBind.Position)
        With rowNew
            .Item("IsLocked") = 0
        End With
        ListBind.MoveLast()
        ListRead()
        Return rowNew
    End Function

    Public Function ListDel() As Boolean
        ' If the table is empty, ListPosition hands back a detached row, so the procedure receives
        ' that row's default column values.
        Dim rowCur As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spReasonList_Del"
            .SqlParaClear()
            .SqlParaAdd("@ReasonID", rowCur.Item("ReasonID"))
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            Return .ExecNonQuery
        End With
    End Function

    Public Function ListSave() As Boolean
        Dim rowCur As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spReasonList_Save"
            .SqlParaClear()
            .SqlParaAdd("@ReasonID", rowCur.Item("ReasonID"))
            .SqlParaAdd("@ReasonName", rowCur.Item("ReasonName"))
            .SqlParaAdd("@TypeCode", rowCur.Item("TypeCode"))
            .SqlParaAdd("@IsLocked", rowCur.Item("IsLocked"))
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@MenuID", MenuID)
            ' iSave is passed through unchanged; 2 is also the value that makes ListExists query.
            .SqlParaAdd("@iSave", iSave)
            Return .ExecNonQuery
        End With
    End Function

    Public Sub ListImp()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spReasonList_Imp"
            .SqlParaClear()
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
            ListData = .ReturnDataTable
            ListBind.DataSource = ListData
        End With
    End Sub

    Public Function ListExists() As Boolean
        If iSave <> 2 Then Return False
        Dim rowCur As DataRow = ListPosition()
        Dim dtTmp As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            ' The key is sent as a parameter, and any returned row means the ReasonID is already
            ' taken.
            .SqlText = "SELECT ReasonID FROM CL_tblReasonList WHERE (ReasonID=@ReasonID)"
            .SqlParaClear()
            .SqlParaAdd("@ReasonID", rowCur.Item("ReasonID"))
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
        ' Example: after the current row is deleted, AcceptChanges removes it and the recursive
        ' call returns the row now at the current position.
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
        ListBind.EndEdit()
        For Each mybind As Binding In ListBind.CurrencyManager.Bindings
            mybind.WriteValue()
        Next
    End Sub

    Public Function ListCount() As Integer
        ' ListData is a public settable property, so a Nothing table counts as zero rows.
        If ListData Is Nothing Then Return 0
        Return ListData.Rows.Count
    End Function

    Public Sub ListPrint()
        Dim rpt As New JS_ParaFR
        ' Always opens report "CLT".
        rpt.ReportID = "CLT"
        JS_Menu.JS_ReportShow(rpt)
    End Sub

End Class
