''' <summary>
''' Holds store records in a DataTable behind a BindingSource, loads them through a filtered
''' procedure and sends the current row to save and delete procedures on the shared
''' JS_Common.Js_Svr. Besides blank adds, it can copy the current row. ListImp replaces the whole
''' table with what an import procedure returns for the logged-in user. ListPosition supplies the
''' row for every single-row call, and ListWrite and ListRead move values between that row and the
''' bound controls.
''' </summary>
Public Class CL_clsStoreList
    '************************************************************************
    '*   PROPERTIES                                                         *
    '************************************************************************
    Public Property ListData As New DataTable
    ''' <summary>
    ''' ListLoad and ListImp both repoint this at their new table, so bindings made once keep
    ''' following the data.
    ''' </summary>
    Public Property ListBind As New BindingSource
    Public Property MenuID As String
    ''' <summary>
    ''' Passed unchanged to the save procedure. It also gates ListExists, which only queries when
    ''' the value is 2.
    ''' </summary>
    Public Property iSave As Byte
    '************************************************************************
    '*   CONSTRUCTORS                                                       *
    '************************************************************************
    Public Sub New()
    End Sub
    '************************************************************************
    '*   METHODS                                                            *
    '************************************************************************
    Public Sub ListLoad(ByVal _Where As String)
        ' Each load replaces ListData with a new table, and the binding is then repointed at it.
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spStoreList_Find"
            .SqlParaClear()
            .SqlParaAdd("@Where", _Where)
            ListData = .ReturnDataTable
            ListBind.DataSource = ListData
        End With
    End Sub
    Public Function ListAdd() As DataRow
        ' Text keys are set to empty strings and both flags to 0, so a save sends these values
        ' rather than column defaults.
        Dim nRow As DataRow = ListData.NewRow
        With nRow
            .Item("StoreID") = ""
            .Item("StoreName") = ""
            .Item("BranchID") = ""
            .Item("KindID") = ""
            .Item("UserID") = ""
            .Item("IsLessZero") = 0
            .Item("IsLocked") = 0
        End With
        ' The row goes to the end of the table. MoveLast selects it and ListRead shows its blank
        ' values in the controls.
        ListData.Rows.Add(nRow)
        ListBind.MoveLast()
        ListRead()
        Return nRow
    End Function
    Public Function ListCopy() As DataRow
        ' JS_CopyRow receives the table and the current position and returns the copy. IsLocked is
        ' then cleared so the copy starts at 0 whatever the source held.
        Dim nRow As DataRow = JS_Subs.JS_CopyRow(ListData, ListBind.Position)
        With nRow
            .Item("IsLocked") = 0
        End With
        ' MoveLast moves to the last row, and ListRead then refreshes the bound controls from it.
        ListBind.MoveLast()
        ListRead()
        Return nRow
    End Function
    Public Function ListDel() As Boolean
        ' The delete is keyed only on the current row's StoreID. The local table is not changed.
        Dim nList As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spStoreList_Del"
            .SqlParaClear()
            .SqlParaAdd("@StoreID", nList.Item("StoreID"))
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            Return .ExecNonQuery
        End With
    End Function
    Public Function ListSave() As Boolean
        ' Reads the current row, so control edits must be written into it first, for example with
        ' ListWrite.
        Dim nList As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spStoreList_Save"
            .SqlParaClear()
            .SqlParaAdd("@StoreID", nList.Item("StoreID"))
            .SqlParaAdd("@StoreName", nList.Item("StoreName"))
            .SqlParaAdd("@BranchID", nList.Item("BranchID"))
            .SqlParaAdd("@UserID", nList.Item("UserID"))
            .SqlParaAdd("@KindID", nList.Item("KindID"))
            .SqlParaAdd("@IsLessZero", nList.Item("IsLessZero"))
            .SqlParaAdd("@IsLocked", nList.Item("IsLocked"))
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@iSave", iSave)
            Return .ExecNonQuery
        End With
    End Function
    Public Sub ListImp()
        ' Replaces ListData with the import result for the login and output name, then repoints
        ' the binding. Unsaved local rows go with the old table.
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spStoreList_Imp"
            .SqlParaClear()
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
            ListData = .ReturnDataTable
            ListBind.DataSource = ListData
        End With
    End Sub
    Public Function ListExists() As Boolean
        ' Any iSave other than 2 returns False without a query.
        If iSave <> 2 Then Return False
        Dim nList As DataRow = ListPosition()
        Dim nTable As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            ' A parameterized text query, where one or more rows with the same StoreID make the
            ' result True.
            .SqlText = "SELECT StoreID FROM CL_tblStoreList WHERE (StoreID=@StoreID)"
            .SqlParaClear()
            .SqlParaAdd("@StoreID", nList.Item("StoreID"))
            nTable = .ReturnDataTable
        End With
        If nTable.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Function ListPosition() As DataRow
        ' An empty table yields a detached NewRow. A Deleted or Detached current row triggers
        ' AcceptChanges and a fresh lookup.
        If ListData.Rows.Count > 0 Then
            Dim nList As DataRow = CType(ListBind.Current, DataRowView).Row
            If nList.RowState = DataRowState.Deleted OrElse nList.RowState = DataRowState.Detached Then
                ListData.AcceptChanges()
                nList = ListPosition()
            End If
            Return nList
        Else
            Return ListData.NewRow
        End If
    End Function
    Public Sub ListRead()
        ' Commits pending edits, then pushes the current row's values into the bound controls.
        ListBind.EndEdit()
        For Each ListBinding As Binding In ListBind.CurrencyManager.Bindings
            ListBinding.ReadValue()
        Next
    End Sub
    Public Sub ListWrite()
        ' Pushes control values into the current row for ListSave to read.
        ListBind.EndEdit()
        For Each ListBinding As Binding In ListBind.CurrencyManager.Bindings
            ListBinding.WriteValue()
        Next
    End Sub
    Public Function ListCount() As Integer
        ' ListData can be set to Nothing through its setter, giving a count of 0.
        If ListData Is Nothing Then
            Return 0
        Else
            Return ListData.Rows.Count
        End If
    End Function
    Public Sub ListPrint()
        ' Only ReportID is set on the parameter object before it is passed to
        ' JS_Menu.JS_ReportShow.
        Dim nRpt As New JS_ParaFR
        With nRpt
            .ReportID = "CLS"
        End With
        Call JS_Menu.JS_ReportShow(nRpt)
    End Sub
End Class
