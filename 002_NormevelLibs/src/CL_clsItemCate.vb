''' <summary>
''' Manages item categories as a table-and-cursor pair: ListData holds rows returned by the
''' CL_spItemCate procedures and ListBind exposes them to bound controls. Loading and importing
''' replace the table and rebind it, and adding and copying append a row and move the cursor onto
''' it. Deleting, saving and the duplicate check all read the row that ListPosition returns. Every
''' server call goes through the shared JS_Common.Js_Svr object, resetting its command before use.
''' </summary>
Public Class CL_clsItemCate
    ''' <summary>
    ''' Replaced wholesale by ListLoad and ListImp, so any reference kept to the old table stops
    ''' tracking the list.
    ''' </summary>
    Public Property ListData As New DataTable
    Public Property ListBind As New BindingSource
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
            .SqlText = "CL_spItemCate_Find"
            .SqlParaClear()
            ' The filter is sent as a parameter value, not concatenated into command text here.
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
        ' KindID, mWarr, iDecUM, IsSeri and IsLocked get fixed starting values and the text
        ' columns empty strings, so the new row has no nulls.
        Dim dr As DataRow = ListData.NewRow
        With dr
            .Item("ItemCateID") = String.Empty
            .Item("ItemCateName") = String.Empty
            .Item("ItemGrpID") = String.Empty
            .Item("UMName") = String.Empty
            .Item("KindID") = "1HH"
            .Item("mWarr") = 36
            .Item("iDecUM") = 0
            .Item("IsSeri") = 0
            .Item("IsLocked") = 0
        End With
        ListData.Rows.Add(dr)
        ListBind.MoveLast()
        ' Called after MoveLast so the controls show the new current row rather than the previous
        ' one.
        ListRead()
        Return dr
    End Function

    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <remarks></remarks>
    Public Function ListCopy() As DataRow
        ' The copy is taken from the current cursor index; IsLocked on the returned row is cleared
        ' to 0.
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
        Dim dr As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spItemCate_Del"
            .SqlParaClear()
            ' The category key comes from the current row; MenuID and the login ID go with it.
            .SqlParaAdd("@ItemCateID", dr.Item("ItemCateID"))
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
        ' Reads the current row, so pending control edits must already be in it, for example
        ' through ListWrite.
        Dim dr As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spItemCate_Save"
            .SqlParaClear()
            .SqlParaAdd("@ItemCateID", dr.Item("ItemCateID"))
            .SqlParaAdd("@ItemCateName", dr.Item("ItemCateName"))
            .SqlParaAdd("@ItemGrpID", dr.Item("ItemGrpID"))
            .SqlParaAdd("@UMName", dr.Item("UMName"))
            .SqlParaAdd("@KindID", dr.Item("KindID"))
            .SqlParaAdd("@mWarr", dr.Item("mWarr"))
            .SqlParaAdd("@iDecUM", dr.Item("iDecUM"))
            .SqlParaAdd("@IsSeri", dr.Item("IsSeri"))
            .SqlParaAdd("@IsLocked", dr.Item("IsLocked"))
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@MenuID", MenuID)
            ' iSave reaches the procedure unchanged, the same value ListExists tests.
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
            .SqlText = "CL_spItemCate_Imp"
            .SqlParaClear()
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            ' The import source is named by JS_Common.JS_OutputName, not by the caller.
            .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
            ListData = .ReturnDataTable
            ListBind.DataSource = ListData
        End With
    End Sub

    ''' <summary>
    ''' Kiem tra trung du lieu
    ''' </summary> 
    ''' <remarks></remarks>
    Public Function ListExists() As Boolean
        ' For any iSave other than 2 no query runs and False is returned.
        If iSave <> 2 Then Return False
        Dim dr As DataRow = ListPosition()
        Dim dt As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT ItemCateID FROM CL_tblItemCate WHERE (ItemCateID=@ItemCateID)"
            .SqlParaClear()
            .SqlParaAdd("@ItemCateID", dr.Item("ItemCateID"))
            dt = .ReturnDataTable
        End With
        ' One or more returned rows give True, zero give False.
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
        Dim dr As DataRow = CType(ListBind.Current, DataRowView).Row
        ' A current row that was deleted or detached locally is skipped by committing the table's
        ' changes and asking again.
        If dr.RowState = DataRowState.Deleted OrElse dr.RowState = DataRowState.Detached Then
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
        ' WriteValue copies each control's value into the current row, the reverse of ListRead.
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
        ' Shows the report registered under this fixed ID through the menu module.
        JS_Menu.JS_ReportShow(New JS_ParaFR With {.ReportID = "CLC"})
    End Sub
End Class
