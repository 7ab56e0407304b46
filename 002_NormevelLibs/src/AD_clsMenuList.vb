''' <summary>
''' Keeps an in-memory menu table per module and syncs it with the database through stored
''' procedures and SQL text sent via the shared Js_Svr object. ModuleLoad and MenuGet or MenuEdit
''' fill the tables. MenuRoot and MenuChild filter MenuData by the ModuleID and ParentID properties,
''' so those must be set first. Edits reach MenuData through MenuBind and MenuWrite, then MenuSave
''' sends the row at MenuBind's position. MenuDel acts on the MenuID property, which MenuExists also
''' sets.
''' </summary>
Public Class AD_clsMenuList


    Public Property ModuleList As New DataTable
    Public Property ModuleBind As New BindingSource
    Public Property MenuData As New DataTable
    Public Property MenuBind As New BindingSource

    Public Property ModuleID As String
    Public Property ParentID As String
    Public Property MenuID As String

    ''' <summary>
    ''' Replaces ModuleList with a fresh table and rebinds ModuleBind to it, so controls bound to
    ''' ModuleBind see the new list.
    ''' </summary>
    Sub ModuleLoad()
        Dim _js As SV.SqlSvr = Js_Svr
        With _js
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spModuleList_Get"
            .SqlParaClear()
            ModuleList = .ReturnDataTable
            ModuleBind.DataSource = ModuleList
        End With
    End Sub

    ''' <summary>
    ''' Loads every menu row with no module filter, but does not rebind MenuBind, which keeps its
    ''' old source; MenuEdit is the load that rebinds.
    ''' </summary>
    Sub MenuGet()
        Dim _js As SV.SqlSvr = Js_Svr
        With _js
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spMenuList_Get"
            .SqlParaClear()
            MenuData = .ReturnDataTable
        End With
    End Sub

    ''' <summary>
    ''' A root row is one whose MenuID equals its own ParentID, for example MenuID "A01" with
    ''' ParentID "A01". Rows must have non-null MenuID and ModuleID and a non-null iRow, since
    ''' Equals and Field(Of Integer) are called on them.
    ''' </summary>
    Function MenuRoot() As DataTable

        Dim oData = From row In MenuData.AsEnumerable
                    Let MenuID = row.Field(Of String)("MenuID")
                    Let ModuleID = row.Field(Of String)("ModuleID")
                    Let ParentID = row.Field(Of String)("ParentID")
                    Let iRow = row.Field(Of Integer)("iRow")
                    Where MenuID.Equals(ParentID) AndAlso ModuleID.Equals(Me.ModuleID)
                    Order By iRow, MenuID
                    Select row

        Dim oNewData As DataTable
        ' CopyToDataTable throws on an empty sequence, so an empty match instead returns
        ' MenuData.Clone, an empty table with the same columns.
        If oData.Count > 0 Then
            oNewData = oData.CopyToDataTable
        Else
            oNewData = New DataTable
            oNewData = MenuData.Clone
        End If

        Return oNewData

    End Function

    ''' <summary>
    ''' Returns the non-root rows under Me.ParentID in Me.ModuleID; for example, "A0101" with
    ''' ParentID "A01" is listed when ParentID is "A01". Rows come sorted by iRow, then MenuID.
    ''' </summary>
    Function MenuChild() As DataTable

        Dim oData = From row In MenuData.AsEnumerable
                    Let MenuID = row.Field(Of String)("MenuID")
                    Let ModuleID = row.Field(Of String)("ModuleID")
                    Let ParentID = row.Field(Of String)("ParentID")
                    Let iRow = row.Field(Of Integer)("iRow")
                    Where Not MenuID.Equals(ParentID) AndAlso ModuleID.Equals(Me.ModuleID) AndAlso ParentID.Equals(Me.ParentID)
                    Order By iRow, MenuID
                    Select row

        Dim oNewData As DataTable
        If oData.Count > 0 Then
            oNewData = oData.CopyToDataTable
        Else
            oNewData = New DataTable
            oNewData = MenuData.Clone
        End If

        Return oNewData

    End Function

    ''' <summary>
    ''' Appends a blank row to MenuData under the current ModuleID and ParentID, so a later
    ''' MenuChild call for that parent includes it. Nothing is stored in the database until
    ''' MenuSave.
    ''' </summary>
    Function MenuAdd() As DataRow
        Dim oNewRow As DataRow = MenuData.NewRow
        With oNewRow
            .Item("MenuID") = ""
            .Item("MenuName") = ""
            .Item("Tooltips") = ""
            .Item("ModuleID") = ModuleID
            .Item("ParentID") = ParentID
            .Item("IsParent") = 0
            .Item("CanAdd") = 0
            .Item("CanEdit") = 0
            .Item("CanDel") = 0
            .Item("CanPrt") = 0
            .Item("CanSPC") = 0
            .Item("CZID") = ""
            .Item("Remark") = ""
            .Item("iRow") = 1
        End With
        MenuData.Rows.Add(oNewRow)
        Return oNewRow
    End Function


    ''' <summary>
    ''' EndEdit commits any pending edit; ReadValue then refreshes each bound control from the data
    ''' source, discarding what was typed.
    ''' </summary>
    Sub MenuRead()
        MenuBind.EndEdit()
        For Each _bind As Binding In MenuBind.CurrencyManager.Bindings
            _bind.ReadValue()
        Next
    End Sub

    ''' <summary>
    ''' Pushes each bound control's value into the current MenuData row; call it before MenuSave so
    ''' the saved row holds the screen values.
    ''' </summary>
    Sub MenuWrite()
        MenuBind.EndEdit()
        For Each _bind As Binding In MenuBind.CurrencyManager.Bindings
            _bind.WriteValue()
        Next
    End Sub

    Sub MenuEdit()

        Dim _js As SV.SqlSvr = Js_Svr
        With _js
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spMenuList_Edit"
            .SqlParaClear()
            .SqlParaAdd("@ModuleID", ModuleID)
            ' Reloads only the given module's menus, so MenuData afterwards holds one module,
            ' unlike MenuGet.
            MenuData = .ReturnDataTable
            ' Mono keeps the position over a shorter list and the bound boxes read past its end: the position
            ' first goes within the new list, where .NET would put it.
            MenuBind.Position = Math.Min(MenuBind.Position, MenuData.Rows.Count - 1)
            MenuBind.DataSource = MenuData
        End With

    End Sub

    Function MenuDel() As Boolean
        Dim _js As SV.SqlSvr = Js_Svr
        With _js
            .SqlCmdType = CommandType.Text
            .SqlText = " DELETE FROM AD_tblMenuList" _
                    & " WHERE (MenuID=@MenuID)"
            .SqlParaClear()
            .SqlParaAdd("@MenuID", MenuID)
            Return .ExecNonQuery
        End With
    End Function

    Function MenuSave() As Boolean
        Dim _CurView As Integer = MenuBind.Position
        ' Treats the binding position as a row index in MenuData, which holds only while MenuBind
        ' lists MenuData's rows unsorted and unfiltered.
        Dim CurrentRow As DataRow = MenuData.Rows(_CurView)
        Dim _js As SV.SqlSvr = Js_Svr
        With _js
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spMenuList_Save"
            .SqlParaClear()
            .SqlParaAdd("@MenuID", CurrentRow.Item("MenuID"))
            .SqlParaAdd("@MenuName", CurrentRow.Item("MenuName"))
            .SqlParaAdd("@Tooltips", CurrentRow.Item("Tooltips"))
            .SqlParaAdd("@ModuleID", CurrentRow.Item("ModuleID"))
            .SqlParaAdd("@ParentID", CurrentRow.Item("ParentID"))
            .SqlParaAdd("@IsParent", CurrentRow.Item("IsParent"))
            .SqlParaAdd("@CanAdd", CurrentRow.Item("CanAdd"))
            .SqlParaAdd("@CanEdit", CurrentRow.Item("CanEdit"))
            .SqlParaAdd("@CanDel", CurrentRow.Item("CanDel"))
            .SqlParaAdd("@CanPrt", CurrentRow.Item("CanPrt"))
            .SqlParaAdd("@CanSPC", CurrentRow.Item("CanSPC"))
            .SqlParaAdd("@CZID", CurrentRow.Item("CZID"))
            .SqlParaAdd("@Remark", CurrentRow.Item("Remark"))
            ' UrlLink is always sent as an empty string; MenuData has no such column in MenuAdd.
            .SqlParaAdd("@UrlLink", "")
            .SqlParaAdd("@iRow", CurrentRow.Item("iRow"))
            Return .ExecNonQuery
        End With
    End Function


    ''' <summary>
    ''' Sends a menu's new parent and sort position as one call; MenuData is not updated and needs a
    ''' reload to show the change.
    ''' </summary>
    Function MenuOrder(_MenuID As String, _ParentID As String, _iRow As Integer) As Boolean
        Dim _js As SV.SqlSvr = Js_Svr
        With _js
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spMenuList_Order"
            .SqlParaClear()
            .SqlParaAdd("@MenuID", _MenuID)
            .SqlParaAdd("@ParentID", _ParentID)
            .SqlParaAdd("@iRow", _iRow)
            Return .ExecNonQuery()
        End With
    End Function

    Function MenuExists(_MenuID As String) As Boolean
        ' Stores the argument in MenuID as a side effect, so a MenuDel called afterwards targets
        ' this same id.
        MenuID = _MenuID
        With Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT * FROM AD_tblMenuList WHERE (MenuID=@MenuID)"
            .SqlParaClear()
            .SqlParaAdd("@MenuID", MenuID)
        End With
        Dim _data As New DataTable
        _data = Js_Svr.ReturnDataTable()
        If _data.Rows.Count > 0 Then Return True Else Return False
    End Function


    Function MenuCount() As Integer
        ' Returns 0 rather than throwing when MenuData has been set to Nothing.
        If MenuData Is Nothing Then Return 0
        Return MenuData.Rows.Count
    End Function

End Class
