' Loads, edits and saves PRList rows (PRID, PRName, KindID, IsLocked) through stored procedures on
' the shared JS_Common.Js_Svr, with ListBind linking ListData to form controls. Every server call
' sets the command type and text, clears parameters, then adds its own, because the command object
' keeps state between calls. ListSave and ListDel read the row chosen by ListPosition, so the
' bound position decides which record is written or removed.
Imports Normevel.Svr

Public Class CL_clsPRList
    Public Property ListData As New DataTable()
    Public Property ListBind As New BindingSource

    Public Property MenuID As String
    Public Property iSave As Byte

    Public Sub ListLoad(ByVal _Where As String)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spPRList_Find"
            .SqlParaClear()
            .SqlParaAdd("@Where", _Where)
            ListData = .ReturnDataTable
            ListBind.DataSource = ListData
        End With
    End Sub

    Public Function ListAdd() As DataRow
        ' The new row starts with empty PRID, PRName and KindID and IsLocked 0; it must be added
        ' to the table before MoveLast can select it.
        Dim rowNew As DataRow = ListData.NewRow
        With rowNew
            .Item("PRID") = ""
            .Item("PRName") = ""
            .Item("KindID") = ""
            .Item("IsLocked") = 0
        End With
        ListData.Rows.Add(rowNew)
        ListBind.MoveLast()
        ListRead()
        Return rowNew
    End Function

    Public Function ListCopy() As DataRow
        ' Duplicates the row at the current position; IsLocked is forced to 0 so the copy does not
        ' carry over a lock.
        Dim rowNew As DataRow = JS_Subs.JS_CopyRow(ListData, ListBind.Position)
        With rowNew
            .Item("IsLocked") = 0
        End With
        ListBind.MoveLast()
        ListRead()
        Return rowNew
    End Function

    Public Function ListDel() As Boolean
        Dim rowCur As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spPRList_Del"
            .SqlParaClear()
            .SqlParaAdd("@PRID", rowCur.Item("PRID"))
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            Return .ExecNonQuery
        End With
    End Function

    Public Function ListSave() As Boolean
        ' Values come straight from the row, so control edits not yet written back by ListWrite
        ' are not sent.
        Dim rowCur As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spPRList_Save"
            .SqlParaClear()
            .SqlParaAdd("@PRID", rowCur.Item("PRID"))
            .SqlParaAdd("@PRName", rowCur.Item("PRName"))
            .SqlParaAdd("@KindID", rowCur.Item("KindID"))
            .SqlParaAdd("@IsLocked", rowCur.Item("IsLocked"))
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@MenuID", MenuID)
            ' The same iSave also gates ListExists, which checks only when it equals 2.
            .SqlParaAdd("@iSave", iSave)
            Return .ExecNonQuery
        End With
    End Function

    Public Sub ListImp()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spPRList_Imp"
            .SqlParaClear()
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
            ' The import result replaces the whole table, just as ListLoad does.
            ListData = .ReturnDataTable
            ListBind.DataSource = ListData
        End With
    End Sub

    Public Function ListExists() As Boolean
        ' Example: iSave = 2 and PRID "P1" already stored gives one row back, so True; iSave = 1
        ' returns False without querying.
        If iSave <> 2 Then Return False
        Dim rowCur As DataRow = ListPosition()
        Dim dtTmp As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT PRID FROM CL_tblPRList WHERE (PRID=@PRID)"
            .SqlParaClear()
            .SqlParaAdd("@PRID", rowCur.Item("PRID"))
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
        If rowCur.RowState = DataRowState.Deleted OrElse rowCur.RowState = DataRowState.Detached Then
            ListData.AcceptChanges()
            rowCur = ListPosition()
        End If
        Return rowCur
    End Function

    Public Sub ListRead()
        ' EndEdit commits pending edits before ReadValue refreshes each bound control from the
        ' data source.
        ListBind.EndEdit()
        For Each mybind As Binding In ListBind.CurrencyManager.Bindings
            mybind.ReadValue()
        Next
    End Sub

    Public Sub ListWrite()
        ' WriteValue does the reverse of ListRead, copying control values into the current row.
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
        Dim rpt As New JS_ParaFR
        ' Unlike the other lists, the report ID here is MenuID, so MenuID decides which report is
        ' shown.
        rpt.ReportID = MenuID
        JS_Menu.JS_ReportShow(rpt)
    End Sub

End Class
