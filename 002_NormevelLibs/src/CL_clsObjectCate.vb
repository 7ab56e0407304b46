' Holds object categories in a DataTable shown to form controls through ListBind, and sends the
' current row to stored procedures via the shared JS_Common.Js_Svr. ListLoad or ListImp must run
' first, since the initial ListData has no columns for ListAdd to fill. Edit methods take their
' row from ListPosition, which follows ListBind's current position.
Imports Normevel.Svr

Public Class CL_clsObjectCate

    Public Property ListData As New DataTable()
    Public Property ListBind As New BindingSource

    Public Property MenuID As String
    Public Property iSave As Byte

    ''' <summary>
    ''' Replaces ListData and rebinds ListBind, so rows added or edited but not yet saved are
    ''' dropped.
    ''' </summary>
    Public Sub ListLoad(ByVal _Where As String)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spObjectCate_Find"
            ' Js_Svr is shared by every call, so old parameters are cleared before new ones are
            ' added.
            .SqlParaClear()
            .SqlParaAdd("@Where", _Where)
            ListData = .ReturnDataTable
            ListBind.DataSource = ListData
        End With
    End Sub

    Public Function ListAdd() As DataRow
        ' Empty strings and 0 replace DBNull so bound controls show blanks; MoveLast makes the
        ' appended row current and ListRead pushes it to the controls.
        Dim rowNew As DataRow = ListData.NewRow
        With rowNew
            .Item("ObjCateID") = ""
            .Item("ObjCateName") = ""
            .Item("IsLocked") = 0
        End With
        ListData.Rows.Add(rowNew)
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
        ' Deletes on the server only; the row stays in ListData until the caller removes it or
        ' reloads.
        Dim rowCur As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spObjectCate_Del"
            .SqlParaClear()
            .SqlParaAdd("@ObjCateID", rowCur.Item("ObjCateID"))
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            Return .ExecNonQuery
        End With
    End Function

    Public Function ListSave() As Boolean
        Dim rowCur As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spObjectCate_Save"
            .SqlParaClear()
            .SqlParaAdd("@ObjCateID", rowCur.Item("ObjCateID"))
            .SqlParaAdd("@ObjCateName", rowCur.Item("ObjCateName"))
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
            .SqlText = "CL_spObjectCate_Imp"
            .SqlParaClear()
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
            ListData = .ReturnDataTable
            ListBind.DataSource = ListData
        End With
    End Sub

    Public Function ListExists() As Boolean
        ' Only iSave = 2 runs the query; any other value returns False. If the current ObjCateID
        ' is already in CL_tblObjectCate, one row comes back and the result is True.
        If iSave <> 2 Then Return False
        Dim rowCur As DataRow = ListPosition()
        Dim dtTmp As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT ObjCateID FROM CL_tblObjectCate WHERE (ObjCateID=@ObjCateID)"
            .SqlParaClear()
            .SqlParaAdd("@ObjCateID", rowCur.Item("ObjCateID"))
            dtTmp = .ReturnDataTable
        End With
        If dtTmp.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function ListPosition() As DataRow
        ' An empty table yields a new row that is never added to ListData, so callers still get
        ' columns to read.
        If ListData.Rows.Count <= 0 Then Return ListData.NewRow
        Dim rowCur As DataRow = CType(ListBind.Current, DataRowView).Row
        ' AcceptChanges drops deleted rows from the table, then the call repeats to take the row
        ' that is current afterwards.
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
        If ListData Is Nothing Then Return 0
        Return ListData.Rows.Count
    End Function

    Public Sub ListPrint()
        Dim rpt As New JS_ParaFR
        ' The report ID is fixed at "CLOG", not taken from MenuID.
        rpt.ReportID = "CLOG"
        JS_Menu.JS_ReportShow(rpt)
    End Sub

End Class
