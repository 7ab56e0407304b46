' Loads, edits and stores grid layout settings in the database, through stored procedures and SQL
' text. AD_clsGridEditor keeps the column detail rows for one GridID in ListData and exposes them
' through ListBind. Its row-level methods (ListAdd, ListDel, ListSave, ListExists) all act on the
' row that ListPosition returns, so the BindingSource position decides which row they affect.
' ListLoad has to run first, because ListAdd reads ListData's columns by name. AD_clsGridHide
' loads the per-user column settings for a GridID and saves the whole table in one call.
Imports System.Data
Imports System.Windows.Forms

Public Class AD_clsGridEditor

#Region "属性字段"
    Public Property GridID As String
    ''' <summary>
    ''' Starts with no columns; ListLoad replaces it with the table returned for GridID.
    ''' </summary>
    Public Property ListData As DataTable = New DataTable
    Public Property ListBind As BindingSource = New BindingSource
#End Region

#Region "列表命令"
    ''' <summary>
    ''' Replaces ListData with the rows for GridID and rebinds ListBind to it, so any edits still in
    ''' the old table are no longer bound.
    ''' </summary>
    Public Sub ListLoad()
        Dim xSql As SV.SqlSvr = Js_Svr
        xSql.SqlCmdType = CommandType.StoredProcedure
        xSql.SqlText = "AD_spGridEditor_Get"

        xSql.SqlParaClear()
        xSql.SqlParaAdd("@GridID", GridID)

        Me.ListData = xSql.ReturnDataTable
        Me.ListBind.DataSource = Me.ListData
        xSql = Nothing
    End Sub

    ''' <summary>
    ''' Creates the new row in memory only; it reaches the database through ListSave.
    ''' </summary>
    Public Sub ListAdd()
        Dim RowNew As DataRow = Me.ListData.NewRow
        ' With no current position, for example an empty list, the row gets fixed defaults.
        ' Otherwise it copies the current row's grid and column settings.
        If Me.ListBind.Position < 0 Then
            With RowNew
                .Item("GridID") = GridID
                .Item("GridName") = Me.GridID
                .Item("IsReadOnly") = 1
                .Item("IsCount") = 0
                .Item("IsFilterRow") = 1
                .Item("IsGroupPanel") = 1
                .Item("IsShowFooter") = 1
                .Item("ColCount") = ""
                .Item("ColName") = ""
                .Item("iRowID") = 0
                .Item("ColField") = ""
                .Item("ColCaption") = ""
                .Item("ColWidth") = 100
                .Item("ColType") = 4
                .Item("ColEditor") = 0
                .Item("ColFormat") = ""
                .Item("ColIndex") = 1
                .Item("ColTips") = ""
                .Item("NumMin") = -1
                .Item("NumMax") = -1
                .Item("IsSum") = 0
                .Item("IsGroup") = 0
                .Item("IsMerge") = 0
                .Item("IsFixed") = 0
                .Item("IsFixedWidth") = 0
                .Item("IsAllowEdit") = 0
                .Item("IsVisible") = 1
            End With
        Else
            Dim drTmp As DataRow = ListPosition()
            With RowNew
                .Item("GridID") = Me.GridID
                .Item("GridName") = drTmp.Item("GridName")
                .Item("IsReadOnly") = drTmp.Item("IsReadOnly")
                .Item("IsCount") = drTmp.Item("IsCount")
                .Item("IsFilterRow") = drTmp.Item("IsFilterRow")
                .Item("IsGroupPanel") = drTmp.Item("IsGroupPanel")
                .Item("IsShowFooter") = drTmp.Item("IsShowFooter")
                .Item("ColCount") = drTmp.Item("ColCount")
                ' Reset to 0 so the copy does not share the source row's iRowID, which ListDel,
                ' ListSave and ListExists use as the key.
                .Item("iRowID") = 0
                .Item("ColName") = drTmp.Item("ColName")
                .Item("ColField") = drTmp.Item("ColField")
                .Item("ColCaption") = drTmp.Item("ColCaption")
                .Item("ColWidth") = drTmp.Item("ColWidth")
                .Item("ColType") = drTmp.Item("ColType")
                .Item("ColEditor") = drTmp.Item("ColEditor")
                .Item("ColFormat") = drTmp.Item("ColFormat")
                ' The copy sits one slot after its source; a source ColIndex of 3 gives 4. Other
                ' rows keep their indexes here.
                .Item("ColIndex") = drTmp.Item("ColIndex") + 1
                .Item("ColTips") = drTmp.Item("ColTips")
                .Item("NumMin") = drTmp.Item("NumMin")
                .Item("NumMax") = drTmp.Item("NumMax")
                .Item("IsSum") = drTmp.Item("IsSum")
                .Item("IsGroup") = drTmp.Item("IsGroup")
                .Item("IsMerge") = drTmp.Item("IsMerge")
                .Item("IsFixed") = drTmp.Item("IsFixed")
                .Item("IsFixedWidth") = drTmp.Item("IsFixedWidth")
                .Item("IsAllowEdit") = drTmp.Item("IsAllowEdit")
                .Item("IsVisible") = drTmp.Item("IsVisible")
            End With
        End If
        Me.ListData.Rows.Add(RowNew)
        ' Makes the appended row current in an unsorted view, so a following ListSave or
        ' ListExists acts on it.
        Me.ListBind.MoveLast()
    End Sub

    ''' <summary>
    ''' Deletes the current row from AD_tblGridDetail by its iRowID and returns ExecNonQuery's
    ''' result; ListData itself is not changed here.
    ''' </summary>
    Public Function ListDel() As Boolean
        Dim drTmp As DataRow = ListPosition()
        Dim xSql As SV.SqlSvr = Js_Svr

        xSql.SqlCmdType = CommandType.Text
        xSql.SqlText = "DELETE FROM AD_tblGridDetail WHERE (iRowID=@iRowID)"

        xSql.SqlParaClear()
        xSql.SqlParaAdd("@iRowID", drTmp.Item("iRowID"))

        Return xSql.ExecNonQuery()
    End Function

    ''' <summary>
    ''' Sends every value of the current row, including its iRowID, to one procedure, so both copied
    ''' rows (iRowID 0) and loaded rows go through the same call. GridID comes from the property,
    ''' not from the row.
    ''' </summary>
    Public Function ListSave() As Boolean
        Dim drTmp As DataRow = ListPosition()
        Dim xSql As SV.SqlSvr = Js_Svr

        xSql.SqlCmdType = CommandType.StoredProcedure
        xSql.SqlText = "AD_spGridEditor_Save"

        xSql.SqlParaClear()
        xSql.SqlParaAdd("@GridID", Me.GridID)
        xSql.SqlParaAdd("@GridName", drTmp.Item("GridName"))
        xSql.SqlParaAdd("@IsReadOnly", drTmp.Item("IsReadOnly"))
        xSql.SqlParaAdd("@IsCount", drTmp.Item("IsCount"))
        xSql.SqlParaAdd("@IsFilterRow", drTmp.Item("IsFilterRow"))
        xSql.SqlParaAdd("@IsGroupPanel", drTmp.Item("IsGroupPanel"))
        xSql.SqlParaAdd("@IsShowFooter", drTmp.Item("IsShowFooter"))
        xSql.SqlParaAdd("@ColCount", drTmp.Item("ColCount"))

        xSql.SqlParaAdd("@iRowID", drTmp.Item("iRowID"))
        xSql.SqlParaAdd("@ColName", drTmp.Item("ColName"))
        xSql.SqlParaAdd("@ColField", drTmp.Item("ColField"))
        xSql.SqlParaAdd("@ColCaption", drTmp.Item("ColCaption"))
        xSql.SqlParaAdd("@ColWidth", drTmp.Item("ColWidth"))
        xSql.SqlParaAdd("@ColType", drTmp.Item("ColType"))
        xSql.SqlParaAdd("@ColEditor", drTmp.Item("ColEditor"))
        xSql.SqlParaAdd("@ColFormat", drTmp.Item("ColFormat"))
        xSql.SqlParaAdd("@ColIndex", drTmp.Item("ColIndex"))
        xSql.SqlParaAdd("@ColTips", drTmp.Item("ColTips"))
        xSql.SqlParaAdd("@NumMin", drTmp.Item("NumMin"))
        xSql.SqlParaAdd("@NumMax", drTmp.Item("NumMax"))

        xSql.SqlParaAdd("@IsSum", drTmp.Item("IsSum"))
        xSql.SqlParaAdd("@IsGroup", drTmp.Item("IsGroup"))
        xSql.SqlParaAdd("@IsMerge", drTmp.Item("IsMerge"))
        xSql.SqlParaAdd("@IsFixed", drTmp.Item("IsFixed"))
        xSql.SqlParaAdd("@IsFixedWidth", drTmp.Item("IsFixedWidth"))

        xSql.SqlParaAdd("@IsAllowEdit", drTmp.Item("IsAllowEdit"))
        xSql.SqlParaAdd("@IsVisible", drTmp.Item("IsVisible"))

        Return xSql.ExecNonQuery()
    End Function

    ''' <summary>
    ''' Passes one column's settings straight from the arguments, without reading ListData. GridName
    ''' is set to GridID, the same default ListAdd uses.
    ''' </summary>
    Public Function ListAuto(_ColName As String, _ColWidth As Integer, _ColType As Byte, _ColEditor As Byte, _ColFormat As String, _IsSum As Boolean) As Boolean
        Dim xSql As SV.SqlSvr = Js_Svr

        xSql.SqlCmdType = CommandType.StoredProcedure
        xSql.SqlText = "AD_spGridEditor_Auto"

        xSql.SqlParaClear()
        xSql.SqlParaAdd("@GridID", Me.GridID)
        xSql.SqlParaAdd("@GridName", Me.GridID)

        xSql.SqlParaAdd("@ColName", _ColName)
        xSql.SqlParaAdd("@ColWidth", _ColWidth)
        xSql.SqlParaAdd("@ColType", _ColType)
        xSql.SqlParaAdd("@ColEditor", _ColEditor)
        xSql.SqlParaAdd("@ColFormat", _ColFormat)
        xSql.SqlParaAdd("@IsSum", _IsSum)

        Return xSql.ExecNonQuery()
    End Function

    ''' <summary>
    ''' Updates the index of a single row given by its ID; the indexes of other rows are not
    ''' shifted.
    ''' </summary>
    Public Function ListIndex(_iRowID As Integer, _ColIndex As Integer) As Boolean
        Dim xSql As SV.SqlSvr = Js_Svr

        xSql.SqlCmdType = CommandType.StoredProcedure
        xSql.SqlText = "AD_spGridEditor_Index"

        xSql.SqlParaClear()
        xSql.SqlParaAdd("@iRowID", _iRowID)
        xSql.SqlParaAdd("@ColIndex", _ColIndex)

        Return xSql.ExecNonQuery()
    End Function

    ''' <summary>
    ''' Returns True when another row of the same grid already uses the current row's ColName.
    ''' Excluding the row's own iRowID means a stored row does not match itself. For example, row 7
    ''' named "Qty" and row 9 named "Qty" give True, while row 7 alone gives False.
    ''' </summary>
    Public Function ListExists() As Boolean
        Dim drTmp As DataRow = ListPosition()
        Dim tblTmp As New DataTable

        Dim xSql As SV.SqlSvr = Js_Svr
        xSql.SqlCmdType = CommandType.Text
        xSql.SqlText = "SELECT GridID, ColName FROM AD_tblGridDetail WHERE ((GridID=@GridID) AND (ColName=@ColName) AND (iRowID<>@iRowID))"

        xSql.SqlParaClear()
        xSql.SqlParaAdd("@GridID", Me.GridID)
        xSql.SqlParaAdd("@ColName", drTmp.Item("ColName"))
        xSql.SqlParaAdd("@iRowID", drTmp.Item("iRowID"))

        tblTmp = xSql.ReturnDataTable

        xSql = Nothing
        If tblTmp.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' An empty table yields a new row that is not in the table, so callers get default or
    ''' DBNull values.
    ''' </summary>
    Public Function ListPosition() As DataRow
        If Me.ListData.Rows.Count <= 0 Then
            Return Me.ListData.NewRow
        Else
            ' The cast holds because ListBind's DataSource is a DataTable, so Current is a
            ' DataRowView.
            Dim drTmp As DataRow = CType(Me.ListBind.Current, DataRowView).Row
            ' AcceptChanges drops deleted rows from the table, and the recursive call then
            ' re-reads Current. The recursion stops once Current is a live row or the table is
            ' empty. AcceptChanges also marks every other pending row in ListData as Unchanged.
            If drTmp.RowState = DataRowState.Deleted OrElse drTmp.RowState = DataRowState.Detached Then
                Me.ListData.AcceptChanges()
                drTmp = ListPosition()
            End If
            Return drTmp
        End If
    End Function

    ''' <summary>
    ''' Commits the pending edit, then pulls the data-source values into the properties of the
    ''' controls bound through ListBind.
    ''' </summary>
    Public Sub ListRead()
        Me.ListBind.EndEdit()
        For Each xBind As Binding In Me.ListBind.CurrencyManager.Bindings
            xBind.ReadValue()
        Next
    End Sub

    ''' <summary>
    ''' The reverse of ListRead: pushes each bound control's value into the data source.
    ''' </summary>
    Public Sub ListWrite()
        Me.ListBind.EndEdit()
        For Each xBind As Binding In Me.ListBind.CurrencyManager.Bindings
            xBind.WriteValue()
        Next
    End Sub

    Public Function ListCount() As Integer
        ' Guards against ListData being set to Nothing from outside.
        If Me.ListData Is Nothing Then
            Return 0
        Else
            Return Me.ListData.Rows.Count
        End If
    End Function

#End Region

End Class

''' <summary>
''' Keeps one user's column settings for one GridID. DataGet fills ListData, DataSave stores it as a
''' whole, and DataDel removes it.
''' </summary>
Public Class AD_clsGridHide

#Region "属性字段"
    Public Property UserID As String
    Public Property GridID As String
    Public Property ListData As DataTable = New DataTable
    Public Property ListBind As BindingSource = New BindingSource

#End Region

#Region "查询命令"
    ''' <summary>
    ''' Needs UserID and GridID set first; it replaces ListData and rebinds ListBind.
    ''' </summary>
    Public Sub DataGet()
        Dim xSql As SV.SqlSvr = Js_Svr

        xSql.SqlCmdType = CommandType.StoredProcedure
        xSql.SqlText = "AD_spGridHide_Get"

        xSql.SqlParaClear()
        xSql.SqlParaAdd("@UserID", Me.UserID)
        xSql.SqlParaAdd("@GridID", Me.GridID)

        Me.ListData = xSql.ReturnDataTable
        Me.ListBind.DataSource = Me.ListData
        xSql = Nothing
    End Sub

#End Region

#Region "保存命令"
    Public Function DataSave() As Boolean
        Dim xSql As SV.SqlSvr = Js_Svr

        ' Marks each Unchanged row as Added, so loaded rows count as pending alongside edited and
        ' new ones when the table goes to TableSave. The check is needed because SetAdded is valid
        ' only on Unchanged rows. Deleted rows are skipped, and Modified rows keep their state.
        For ix As Integer = 0 To Me.ListData.Rows.Count - 1
            If Me.ListData.Rows(ix).RowState = DataRowState.Deleted Then Continue For

            If Me.ListData.Rows(ix).RowState = DataRowState.Unchanged Then
                Me.ListData.Rows(ix).SetAdded()
            End If
            ' Commits any edit still open on the row.
            Me.ListData.Rows(ix).EndEdit()
        Next

        xSql.SqlCmdType = CommandType.StoredProcedure
        xSql.SqlText = "AD_spGridHide_Save"

        xSql.SqlParaClear()
        xSql.SqlParaAdd("@GridID", Me.GridID)
        xSql.SqlParaAdd("@UserID", Me.UserID)

        ' The last argument names the ListData column each parameter takes per row, while GridID
        ' and UserID stay the same for every row.
        xSql.SqlParaAdd("@ColName", SqlDbType.VarChar, 50, "ColName")
        xSql.SqlParaAdd("@ColWidth", SqlDbType.Int, 16, "ColWidth")
        xSql.SqlParaAdd("@ColIndex", SqlDbType.TinyInt, 16, "ColIndex")
        xSql.SqlParaAdd("@IsGroup", SqlDbType.Bit, 2, "IsGroup")
        xSql.SqlParaAdd("@IsFixed", SqlDbType.Bit, 2, "IsFixed")
        xSql.SqlParaAdd("@IsMerge", SqlDbType.Bit, 2, "IsMerge")
        xSql.SqlParaAdd("@IsVisible", SqlDbType.Bit, 2, "IsVisible")
        xSql.SqlParaAdd("@IsSystem", SqlDbType.Bit, 2, "IsSystem")

        Return xSql.TableSave(Me.ListData)
    End Function

#End Region

#Region "删除命令"
    ''' <summary>
    ''' Removes the settings stored for this GridID and UserID pair, without touching ListData.
    ''' </summary>
    Public Function DataDel() As Boolean
        Dim xSql As SV.SqlSvr = Js_Svr

        xSql.SqlCmdType = CommandType.StoredProcedure
        xSql.SqlText = "AD_spGridHide_Del"

        xSql.SqlParaClear()
        xSql.SqlParaAdd("@GridID", Me.GridID)
        xSql.SqlParaAdd("@UserID", Me.UserID)

        Return xSql.ExecNonQuery()
    End Function

#End Region

End Class
