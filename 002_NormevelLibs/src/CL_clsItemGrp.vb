' Keeps the item group list for a form: ListLoad or ListImp fill ListData from a stored procedure
' and bind it to ListBind, and the other methods act on the row that ListPosition resolves as
' current. New and copied rows are added only to the local table. ListSave and ListDel send the
' current row to stored procedures, with iSave telling the save procedure whether the row is
' edited or added. ListRead and ListWrite move values between the current row and its bound
' controls, so ListWrite is what puts typed values into the row that ListSave reads.
Imports System.Data.SqlTypes
Imports System.Windows.Forms

Public Class CL_clsItemGrp
    Public Property ListData As New DataTable
    Public Property ListBind As New BindingSource
    Public Property MenuID As String
    Public Property iSave As Byte '0=None;1=Edit;2=Add

    Public Sub ListLoad(ByVal _Where As String)
        With Js_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spItemGrp_Find"
            .SqlParaClear()
            'Add parameter
            .SqlParaAdd("@Where", _Where)
            'Thực thi
            ListData = .ReturnDataTable()
            'Gán dữ liệu lên BindingSource
            ListBind.DataSource = ListData
        End With
    End Sub
    ''' <summary>
    ''' The four columns get non-null defaults before the row is added; MoveLast then makes the row
    ''' current and ListRead shows it in the controls.
    ''' </summary>
    Public Function ListAdd() As DataRow
        Dim _NewRow As DataRow
        'Tạo mới
        _NewRow = ListData.NewRow
        'Gán dữ liệu mặc định cho tất cả các field có allowdbnull = false
        With _NewRow
            !ItemGrpID = ""
            !ItemGrpName = ""
            !UMName = ""
            !IsLocked = 0
        End With
        'add new
        ListData.Rows.Add(_NewRow)
        'refresh bindingsource
        ListBind.MoveLast()
        ListRead()
        'return cho row
        Return _NewRow
    End Function
    ''' <summary>
    ''' Takes the row that JS_CopyRow returns for the current position, sets its IsLocked to 0, and
    ''' moves to the last row as ListAdd does.
    ''' </summary>
    Public Function ListCopy() As DataRow
        'Hàm này copy row
        ListCopy = JS_CopyRow(ListData, ListBind.Position)
        With ListCopy
            !IsLocked = 0
        End With
        ListBind.MoveLast()
        ListRead()
    End Function
    'Hàm xóa dữ liệu trong listbind
    Public Function ListDel() As Boolean
        ' Deleting and saving both act on the row from ListPosition, never on a row passed in, so
        ' the binding position must already be on the intended row.
        Dim _Row As DataRow = ListPosition()
        With Js_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = $"CL_spItemGrp_Del"
            .SqlParaClear()
            .SqlParaAdd("@ItemGrpID", _Row("ItemGrpID"))
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@CreatorID", JS_LoginID)
            ListDel = .ExecNonQuery
        End With
    End Function
    Public Function ListSave() As Boolean
        Dim _Row As DataRow = ListPosition()
        With Js_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spItemGrp_Save"
            .SqlParaClear()
            .SqlParaAdd("@ItemGrpID", _Row("ItemGrpID"))
            .SqlParaAdd("@ItemGrpName", _Row("ItemGrpName"))
            .SqlParaAdd("@UMName", _Row("UMName"))
            .SqlParaAdd("@IsLocked", _Row("IsLocked"))
            .SqlParaAdd("@CreatorID", JS_LoginID)
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@iSave", iSave)
            ListSave = .ExecNonQuery
        End With
    End Function
    ''' <summary>
    ''' Replaces ListData with whatever the import procedure returns and rebinds it, which drops any
    ''' unsaved local rows.
    ''' </summary>
    Public Sub ListImp()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spItemGrp_Imp"
            .SqlParaClear()
            .SqlParaAdd("@CreatorID", JS_LoginID)
            .SqlParaAdd("@OutputName", JS_OutputName)
            ListData = .ReturnDataTable()
            ListBind.DataSource = ListData
        End With
    End Sub
    'check distinct từ dưới db
    Public Function ListExists() As Boolean
        ListExists = False
        If iSave <> 2 Then Exit Function 'Chỉ check khi là nút Add
        Dim _Row As DataRow = ListPosition()
        Dim dtb As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT ItemGrpID FROM CL_tblItemGrp WHERE (ItemGrpID=@ItemGrpID)"
            .SqlParaClear()
            .SqlParaAdd("@ItemGrpID", _Row("ItemGrpID"))
            dtb = .ReturnDataTable()
        End With
        ' Any returned row means the ID is taken; for example, adding ID A01 when CL_tblItemGrp
        ' already holds A01 gives True.
        If dtb.Rows.Count > 0 Then
            'Đã tồn tại
            ListExists = True
        Else
            'Chưa tồn tại
            ListExists = False
        End If
    End Function
    Public Function ListPosition() As DataRow
        ' With an empty table a fresh row is returned that is never added to ListData, so a save
        ' or delete then sends its unset column values.
        If ListData.Rows.Count <= 0 Then
            ListPosition = ListData.NewRow
        Else
            ListPosition = CType(ListBind.Current, DataRowView).Row
            ' A deleted or detached current row is cleared by AcceptChanges, which also commits
            ' every other pending change in ListData, and the call then repeats on whatever row is
            ' current; for example, after the current row is deleted the BindingSource moves and
            ' the next row is returned.
            If ListPosition.RowState = DataRowState.Deleted OrElse ListPosition.RowState = DataRowState.Detached Then
                ListData.AcceptChanges()
                ListPosition = ListPosition()
            End If
        End If
    End Function
    Public Sub ListRead()
        ' EndEdit first commits pending edits to the row, then ReadValue refreshes every bound
        ' control from it.
        ListBind.EndEdit()
        Dim _Bind As Binding
        For Each _Bind In ListBind.CurrencyManager.Bindings
            _Bind.ReadValue()
        Next
    End Sub
    Public Sub ListWrite()
        ' WriteValue pushes each bound control's value into the current row, the reverse of
        ' ListRead.
        ListBind.EndEdit()
        Dim _Bind As Binding
        For Each _Bind In ListBind.CurrencyManager.Bindings
            _Bind.WriteValue()
        Next
    End Sub
    'Hàm trả về số row
    Public Function ListCount() As Integer
        If ListData Is Nothing Then
            ListCount = 0
        Else
            ListCount = ListData.Rows.Count
        End If
    End Function
    Public Sub ListPrint()
        'Hàm Print
        JS_ReportShow(New JS_ParaFR With {.ReportID = "CLG"})
    End Sub
End Class
