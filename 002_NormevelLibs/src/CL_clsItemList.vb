''' <summary>
''' Holds the item list for editing: a DataTable filled by the CL_spItemList procedures, exposed
''' through a BindingSource whose current row is the working record. ListLoad and ListImp replace
''' the table and rebind it, and ListAdd and ListCopy append a row and move onto it. ListDel,
''' ListSave and ListExists use the row from ListPosition and send its values through the shared
''' JS_Common.Js_Svr command object. ListRead and ListWrite sync that row with the bound controls.
''' </summary>
Public Class CL_clsItemList
    Public Property ListData As New DataTable
    Public Property ListBind As New BindingSource
    ''' <summary>
    ''' Sent with every delete and save so the server receives the calling menu's ID.
    ''' </summary>
    Public Property MenuID As String
    Public Property iSave As Byte

    ''' <summary>
    ''' Doc danh sach
    ''' </summary>
    ''' <param name="_Where">Dieu kien loc</param>
    ''' <remarks></remarks>
    Public Sub ListLoad(ByVal _Where As String)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spItemList_Find"
            .SqlParaClear()
            .SqlParaAdd("@Where", _Where)
            ListData = .ReturnDataTable
            ListBind.DataSource = ListData
        End With
    End Sub

    ''' <summary>
    ''' Them moi
    ''' </summary>
    ''' <remarks></remarks>
    Public Function ListAdd() As DataRow
        ' iDecUM starts at 2 and the flags at 0, the text columns as empty strings, so nothing is
        ' null before editing.
        Dim dr As DataRow = ListData.NewRow
        With dr
            .Item("ItemCateID") = String.Empty
            .Item("ItemID") = String.Empty
            .Item("ItemName") = String.Empty
            .Item("UMName") = String.Empty
            .Item("Model") = String.Empty
            .Item("Barcode") = String.Empty
            .Item("iDecUM") = 2
            .Item("Remark") = String.Empty
            .Item("IsSeri") = 0
            .Item("IsLocked") = 0
        End With
        ListData.Rows.Add(dr)
        ' MoveLast selects the last row of the view, which in an unsorted view is the row just
        ' added.
        ListBind.MoveLast()
        ListRead()
        Return dr
    End Function

    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <remarks></remarks>
    Public Function ListCopy() As DataRow
        ' ListBind.Position gives the index copied; the returned row has IsLocked reset to 0
        ' before the cursor moves to the last row.
        Dim dr As DataRow = JS_Subs.JS_CopyRow(ListData, ListBind.Position)
        With dr
            .Item("IsLocked") = 0
        End With
        ListBind.MoveLast()
        ListRead()
        Return dr
    End Function

    ''' <summary>
    ''' Xoa
    ''' </summary> 
    ''' <remarks></remarks>
    Public Function ListDel() As Boolean
        ' With an empty list this is a fresh unattached row from NewRow, not a stored item.
        Dim dr As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spItemList_Del"
            .SqlParaClear()
            .SqlParaAdd("@ItemID", dr.Item("ItemID"))
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            Return .ExecNonQuery
        End With
    End Function

    ''' <summary>
    ''' Cap nhat danh sach
    ''' </summary> 
    ''' <remarks></remarks>
    Public Function ListSave() As Boolean
        ' Sends the item's category key along with its own ItemID and fields, plus the login ID,
        ' MenuID and iSave.
        Dim dr As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spItemList_Save"
            .SqlParaClear()
            .SqlParaAdd("@ItemCateID", dr.Item("ItemCateID"))
            .SqlParaAdd("@ItemID", dr.Item("ItemID"))
            .SqlParaAdd("@ItemName", dr.Item("ItemName"))
            .SqlParaAdd("@UMName", dr.Item("UMName"))
            .SqlParaAdd("@Model", dr.Item("Model"))
            .SqlParaAdd("@iDecUM", dr.Item("iDecUM"))
            .SqlParaAdd("@Barcode", dr.Item("Barcode"))
            .SqlParaAdd("@Remark", dr.Item("Remark"))
            .SqlParaAdd("@IsSeri", dr.Item("IsSeri"))
            .SqlParaAdd("@IsLocked", dr.Item("IsLocked"))
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@iSave", iSave)
            Return .ExecNonQuery
        End With
    End Function

    ''' <summary>
    ''' Import du lieu tu excel
    ''' </summary> 
    ''' <remarks></remarks>
    Public Sub ListImp()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spItemList_Imp"
            .SqlParaClear()
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
            ' The import result replaces the loaded list, including any unsaved rows in it.
            ListData = .ReturnDataTable
            ListBind.DataSource = ListData
        End With
    End Sub

    ''' <summary>
    ''' Kiem tra trung du lieu
    ''' </summary> 
    ''' <remarks></remarks>
    Public Function ListExists() As Boolean
        ' The lookup runs only when iSave is 2; otherwise no duplicate is reported.
        If iSave <> 2 Then Return False
        Dim dr As DataRow = ListPosition()
        Dim dt As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            ' Example: an ItemID already stored returns one row below, so the function returns
            ' True.
            .SqlText = "SELECT ItemID FROM CL_tblItemList WHERE (ItemID=@ItemID)"
            .SqlParaClear()
            .SqlParaAdd("@ItemID", dr.Item("ItemID"))
            dt = .ReturnDataTable
        End With
        If dt.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Lay dong hien hanh
    ''' </summary> 
    ''' <remarks></remarks>
    Public Function ListPosition() As DataRow
        If ListData.Rows.Count <= 0 Then Return ListData.NewRow
        ' The cast holds because ListBind is bound to a DataTable, whose items are DataRowView
        ' objects.
        Dim dr As DataRow = CType(ListBind.Current, DataRowView).Row
        If dr.RowState = DataRowState.Deleted OrElse dr.RowState = DataRowState.Detached Then
            ' AcceptChanges drops rows marked deleted, and the recursive call then reads the row
            ' now current.
            ListData.AcceptChanges()
            dr = ListPosition()
        End If
        Return dr
    End Function

    ''' <summary>
    ''' Chuyen du lieu tu control vao bang
    ''' </summary> 
    ''' <remarks></remarks>
    Public Sub ListRead()
        ' EndEdit closes any open edit before ReadValue refreshes each bound control from the
        ' current row.
        ListBind.EndEdit()
        For Each Bind As Binding In ListBind.CurrencyManager.Bindings
            Bind.ReadValue()
        Next
    End Sub

    ''' <summary>
    ''' Dua du lieu tu bang ra control
    ''' </summary> 
    ''' <remarks></remarks>
    Public Sub ListWrite()
        ListBind.EndEdit()
        For Each Bind As Binding In ListBind.CurrencyManager.Bindings
            Bind.WriteValue()
        Next
    End Sub

    ''' <summary>
    ''' So luong danh sach
    ''' </summary> 
    ''' <remarks></remarks>
    Public Function ListCount() As Integer
        If ListData Is Nothing Then Return 0
        Return ListData.Rows.Count
    End Function

    ''' <summary>
    ''' Bao cao
    ''' </summary> 
    ''' <remarks></remarks>
    Public Sub ListPrint()
        ' Opens the report under this fixed ID through the menu module.
        JS_Menu.JS_ReportShow(New JS_ParaFR With {.ReportID = "CLI"})
    End Sub
End Class
