Imports System.Data.SqlTypes
Imports System.Windows.Forms

''' <summary>
''' Wraps the user-group table. ListData holds the rows and ListBind exposes them to bound controls.
''' Save, delete and the duplicate check all act on the row at ListBind.Position.
''' </summary>
Public Class AD_clsUserGrp
    Public Property MenuID As String
    Public Property iSave As Byte '0=None;1=Edit;2=Add
    Public Property ListData As New DataTable
    Public Property ListBind As New BindingSource
    ''' <summary>
    ''' Each call replaces ListData with a new table, so added rows that were never saved are
    ''' dropped. _Where is passed to the procedure unchanged.
    ''' </summary>
    Public Sub ListLoad(ByVal _Where As String)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spUserGrp_Find"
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
    ''' The new row is appended and the binding moves to the last position, so ListPosition then
    ''' returns this row.
    ''' </summary>
    Public Function ListAdd() As DataRow
        Dim _NewRow As DataRow
        'Tạo mới
        _NewRow = ListData.NewRow
        'Gán dữ liệu mặc định cho tất cả các field có allowdbnull = false
        JS_FixNull(_NewRow)
        'add new
        ListData.Rows.Add(_NewRow)
        'refresh bindingsource
        ListBind.MoveLast()
        'return cho row
        Return _NewRow
    End Function
    'Function xóa một row
    Public Function ListDel() As Boolean
        ' Only the database row is deleted here. The row stays in ListData until the next
        ' ListLoad.
        Dim _Row As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spUserGrp_Del"
            .SqlParaClear()
            .SqlParaAdd("@UserGrpID", _Row("UserGrpID"))
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@CreatorID", JS_LoginID)
            ListDel = .ExecNonQuery
        End With
    End Function
    ''' <summary>
    ''' Saves only the current row. The procedure uses iSave to tell an edit from an add, and the
    ''' result is whatever ExecNonQuery returns.
    ''' </summary>
    Public Function ListSave() As Boolean
        Dim _Row As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spUserGrp_Save"
            .SqlParaClear()
            .SqlParaAdd("@UserGrpID", _Row("UserGrpID"))
            .SqlParaAdd("@UserGrpName", _Row("UserGrpName"))
            .SqlParaAdd("@IsLocked", _Row("IsLocked"))
            .SqlParaAdd("@CreatorID", JS_LoginID)
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@iSave", iSave)
            ListSave = .ExecNonQuery
        End With
    End Function
    'Check distinct từ dưới db
    Public Function ListExists() As Boolean
        ListExists = False
        If iSave <> 2 Then Exit Function 'Chỉ check khi là nút Add
        Dim _Row As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            ' Any returned row means the key is already taken. This check and the later save are
            ' separate calls.
            .SqlText = "SELECT UserGrpID FROM AD_tblUserGrp WHERE (UserGrpID=@UserGrpID)"
            .SqlParaClear()
            .SqlParaAdd("@UserGrpID", _Row("UserGrpID"))
            Dim dtb As DataTable = .ReturnDataTable()
            If dtb.Rows.Count > 0 Then
                'Đã tồn tại
                ListExists = True
            Else
                'Chưa tồn tại
                ListExists = False
            End If
        End With
    End Function
    Public Sub ListRead()
        ' EndEdit commits the pending edit on the current row before the controls are refreshed
        ' from it.
        ListBind.EndEdit()
        Dim _Bind As Binding
        For Each _Bind In ListBind.CurrencyManager.Bindings
            _Bind.ReadValue()
        Next
    End Sub
    ''' <summary>
    ''' Copies the control values into the row. Call this before ListSave so it reads what the user
    ''' typed.
    ''' </summary>
    Public Sub ListWrite()
        ListBind.EndEdit()
        Dim _Bind As Binding
        For Each _Bind In ListBind.CurrencyManager.Bindings
            _Bind.WriteValue()
        Next
    End Sub
    ''' <summary>
    ''' With no current position (-1, for example an empty list), a blank detached row with defaults
    ''' is returned, so callers always get a row.
    ''' </summary>
    Public Function ListPosition() As DataRow
        'Hàm này trả về row ntn để nút Save khi bấm là lưu đúng row chứ không bấm row 1 mà nó lưu row 2 là hỏng
        If ListBind.Position < 0 Then
            ListPosition = ListData.NewRow
            JS_FixNull(ListPosition)
        Else
            ListPosition = CType(ListBind.Current, DataRowView).Row
            ' AcceptChanges removes deleted rows, and then the lookup repeats for whatever row now
            ' sits at the position.
            If ListPosition.RowState = DataRowState.Deleted OrElse ListPosition.RowState = DataRowState.Detached Then
                ListData.AcceptChanges()
                ListPosition = ListPosition()
            End If
        End If
    End Function
    'Hàm trả về số row
    Public Function ListCount() As Integer
        ' ListLoad can replace ListData; a missing table counts as zero rows.
        If ListData Is Nothing Then
            ListCount = 0
        Else
            ListCount = ListData.Rows.Count
        End If
    End Function
    Public Sub ListPrint()
        JS_Menu.JS_ReportShow(New JS_ParaFR With {.ReportID = "AUG"})
    End Sub
End Class
