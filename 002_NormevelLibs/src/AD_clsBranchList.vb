''' <summary>
''' Keeps branch records in a DataTable behind a BindingSource and moves single rows to and from the
''' database through stored procedures on the shared JS_Common.Js_Svr object. ListLoad fills the
''' table from a filter string. ListAdd, ListWrite and ListRead move values between the table and
''' bound controls. ListSave, ListDel, ListPic and ListExists each act on the row that ListPosition
''' returns as current. Every server call sets the command type and text, clears parameters left by
''' any earlier call on the shared object, adds its own and then executes.
''' </summary>
Public Class AD_clsBranchList
    '************************************************************************
    '*   PROPERTIES                                                         *
    '************************************************************************
    Public Property ListData As New DataTable
    ''' <summary>
    ''' Bound controls attach here. ListLoad repoints its DataSource at each new table, so bindings
    ''' made once keep following the data.
    ''' </summary>
    Public Property ListBind As New BindingSource
    Public Property MenuID As String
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
        ' Each load creates a new table, so the BindingSource has to be repointed at it or bound
        ' controls would stay on the old one. _Where goes to the procedure as a single parameter.
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spBranchList_Find"
            .SqlParaClear()
            .SqlParaAdd("@Where", _Where)
            ListData = .ReturnDataTable
            ListBind.DataSource = ListData
        End With
    End Sub
    Public Function ListAdd() As DataRow
        ' NewRow takes the table's columns but is not in the table until Rows.Add. Every text
        ' column is set to an empty string and IsLocked to 0, so a save sends these values rather
        ' than the column defaults.
        Dim nRow As DataRow = ListData.NewRow
        With nRow
            .Item("BranchID") = ""
            .Item("BranchName") = ""
            .Item("BranchAddr") = ""
            .Item("Tel") = ""
            .Item("Fax") = ""
            .Item("Email") = ""
            .Item("Web") = ""
            .Item("TaxCode") = ""
            .Item("InsurCode") = ""
            .Item("Director") = ""
            .Item("Title") = ""
            .Item("CodeID") = ""
            .Item("PrintLine1") = ""
            .Item("PrintLine2") = ""
            .Item("PrintLine3") = ""
            .Item("IsLocked") = 0
        End With
        ' Rows.Add appends at the end, so on an unsorted view MoveLast lands on the new row.
        ' ListRead then refreshes the bound controls to show its blank values.
        ListData.Rows.Add(nRow)
        ListBind.MoveLast()
        ListRead()
        Return nRow
    End Function
    Public Function ListDel() As Boolean
        ' The delete is keyed only on the current row's BranchID. The local row stays in the
        ' table.
        Dim nList As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spBranchList_Del"
            .SqlParaClear()
            .SqlParaAdd("@BranchID", nList.Item("BranchID"))
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            Return .ExecNonQuery
        End With
    End Function
    Public Function ListSave() As Boolean
        ' ListSave sends the row's stored values, so edits still held in bound controls must reach
        ' the row first, for example through ListWrite.
        Dim nList As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spBranchList_Save"
            .SqlParaClear()
            .SqlParaAdd("@BranchID", nList.Item("BranchID"))
            .SqlParaAdd("@BranchName", nList.Item("BranchName"))
            .SqlParaAdd("@BranchAddr", nList.Item("BranchAddr"))
            .SqlParaAdd("@Tel", nList.Item("Tel"))
            .SqlParaAdd("@Fax", nList.Item("Fax"))
            .SqlParaAdd("@Email", nList.Item("Email"))
            .SqlParaAdd("@Web", nList.Item("Web"))
            .SqlParaAdd("@TaxCode", nList.Item("TaxCode"))
            .SqlParaAdd("@InsurCode", nList.Item("InsurCode"))
            .SqlParaAdd("@Director", nList.Item("Director"))
            .SqlParaAdd("@Title", nList.Item("Title"))
            .SqlParaAdd("@CodeID", nList.Item("CodeID"))
            .SqlParaAdd("@PrintLine1", nList.Item("PrintLine1"))
            .SqlParaAdd("@PrintLine2", nList.Item("PrintLine2"))
            .SqlParaAdd("@PrintLine3", nList.Item("PrintLine3"))
            .SqlParaAdd("@IsLocked", nList.Item("IsLocked"))
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@iSave", iSave)
            Return .ExecNonQuery
        End With
    End Function
    Public Function ListPic(ByVal _Image As Image, ByVal _IsDel As Boolean) As Boolean
        Dim nList As DataRow = ListPosition()
        Dim nLogo As Byte() = Nothing
        ' Bytes are built only when _IsDel is False and an image is given. A delete, or a Nothing
        ' image, leaves nLogo as Nothing.
        If _IsDel = False AndAlso _Image IsNot Nothing Then nLogo = JS_Funs.JS_File2Byte(_Image)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spBranchList_Pic"
            .SqlParaClear()
            .SqlParaAdd("@BranchID", nList.Item("BranchID"))
            ' A Nothing array becomes SqlBinary.Null so the parameter carries a typed database
            ' null. For example, _IsDel True with any image sends a null logo and @IsDel True.
            .SqlParaAdd("@Logo", IIf(nLogo Is Nothing, Data.SqlTypes.SqlBinary.Null, nLogo))
            .SqlParaAdd("@IsDel", _IsDel)
            Return .ExecNonQuery
        End With
    End Function
    Public Function ListExists() As Boolean
        If iSave <> 2 Then Return False
        Dim nList As DataRow = ListPosition()
        Dim nTable As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            ' A plain-text command with the key passed as a parameter. One or more matching rows
            ' make the result True.
            .SqlText = "SELECT BranchID FROM AD_tblBranchList WHERE (BranchID=@BranchID)"
            .SqlParaClear()
            .SqlParaAdd("@BranchID", nList.Item("BranchID"))
            nTable = .ReturnDataTable
        End With
        If nTable.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Function ListPosition() As DataRow
        ' With an empty table Current would be Nothing, so a fresh row from NewRow is returned
        ' instead. It is never added to the table and holds only column defaults.
        If ListData.Rows.Count > 0 Then
            Dim nList As DataRow = CType(ListBind.Current, DataRowView).Row
            ' A Deleted or Detached row cannot be read normally. AcceptChanges drops deleted rows
            ' from the table, and the method calls itself again to take whatever row the binding
            ' then points at.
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
        ' EndEdit commits any pending row edit first. ReadValue then pushes each bound property
        ' from the current row into its control.
        ListBind.EndEdit()
        For Each ListBinding As Binding In ListBind.CurrencyManager.Bindings
            ListBinding.ReadValue()
        Next
    End Sub
    Public Sub ListWrite()
        ' Works in the opposite direction: WriteValue copies each control's value into the current
        ' row, which ListSave reads through ListPosition.
        ListBind.EndEdit()
        For Each ListBinding As Binding In ListBind.CurrencyManager.Bindings
            ListBinding.WriteValue()
        Next
    End Sub
    Public Function ListCount() As Integer
        ' ListData has a public setter and can be set to Nothing, so the count falls back to 0.
        If ListData Is Nothing Then
            Return 0
        Else
            Return ListData.Rows.Count
        End If
    End Function
    Public Sub ListPrint()
        ' Only a ReportID is passed to JS_Menu.JS_ReportShow. No row or filter from this list goes
        ' with it.
        JS_Menu.JS_ReportShow(New JS_ParaFR With {.ReportID = "ADB"})
    End Sub
End Class
