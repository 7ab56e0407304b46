' Keeps work records keyed by MRowID: WM_spWork_Find fills ListData, ListBind exposes it to
' controls, and the other members act on the row that ListPosition takes from the current
' position. Each database call uses the shared JS_Common.Js_Svr in a fixed order (command type,
' text, clear, parameters, execute), so calls must not overlap. The current row also drives the
' detail side: ItemLoad fills ItemData for its WRowID and CreatorID, ItemNew adds lines that carry
' its MRowID and WRowID, and ItemSave sends the whole detail table in one batch. ListExists,
' ListStatus and ItemBal look up related data for checks before saving.
Imports System.Data
Imports System.Windows.Forms

Public Class WM_clsWork
    Property SessionID As String
    Property TransID As String = ""
    Property StoreID As String = ""
    Property IsStore As Boolean

    Property ListData As DataTable
    Property ListBind As BindingSource

    Property ItemData As DataTable
    Property ItemBind As BindingSource = New BindingSource
    Sub New()
        ListData = New DataTable()
        ItemData = New DataTable()
        ListBind = New BindingSource()
        ItemBind = New BindingSource()
    End Sub

    ''' <summary>
    ''' With IsTemp False the result replaces ListData and is bound again; with IsTemp True only the
    ''' first returned row goes to JS_UpdateRow with the current row and the column name MRowID, and
    ''' an empty result changes nothing.
    ''' </summary>
    Private Sub ListQuery(_Where As String, IsTemp As Boolean)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spWork_Find"
            .SqlParaClear()
            .SqlParaAdd("@UserID", JS_Common.JS_LoginID)
            .SqlParaAdd("@TransID", TransID)
            .SqlParaAdd("@StoreID", StoreID)
            .SqlParaAdd("@IsStore", IsStore)
            .SqlParaAdd("@Where", _Where)
            If IsTemp Then
                Dim dt As DataTable = New DataTable()
                dt = .ReturnDataTable()
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    JS_Subs.JS_UpdateRow(dt.Rows(0), ListPosition, "MRowID")
                End If
            Else
                ListData = .ReturnDataTable()
                ListBind.DataSource = ListData
            End If
        End With
    End Sub

    Public Sub ListLoad(ByVal _Where As String)
        ListQuery(_Where, False)
    End Sub

    Public Sub ListEdit()
        Dim dr As DataRow = ListPosition()
        ' The refresh filters on MRowID, and doubling single quotes keeps the value inside the
        ' literal, so A'1 becomes A''1.
        Dim _Where As String = " WHERE (T.MRowID='" & dr("MRowID").ToString().Replace("'", "''") & "')"
        ListQuery(_Where, True)
    End Sub


    Public Function ListAdd() As DataRow
        Dim dr As DataRow = ListPosition()
        With dr
            ' Defaults are filled only while CreatorID is an empty string; StoreID is cleared, the
            ' login becomes owner and creator, and JS_Defaults.ListSet then gets the row, TransID
            ' and the text List.
            If .Item("CreatorID").Equals("") Then
                .Item("EntryID") = ""
                .Item("StoreID") = ""
                .Item("OwnerID") = JS_Common.JS_LoginID
                .Item("CreatorID") = JS_Common.JS_LoginID
                .Item("EntryDate") = JS_Common.JS_CurrentDate
                JS_Common.JS_Defaults.ListSet(dr, TransID, "List")
            End If
        End With
        ListRead()
        Return dr
    End Function
    ''' <summary>
    ''' Deletes the current record by MRowID in the database and returns ExecNonQuery's result;
    ''' ListData itself is not changed here.
    ''' </summary>
    Public Function ListDel() As Boolean
        Dim dr As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spWork_Del"
            .SqlParaClear()
            .SqlParaAdd("@MRowID", dr("MRowID"))
            .SqlParaAdd("@MenuID", TransID)
            .SqlParaAdd("@UserID", JS_Common.JS_LoginID)
            Return .ExecNonQuery()
        End With

    End Function

    ''' <summary>
    ''' CreatorID is sent as the login, not the row's own value, and SessionID goes with the save.
    ''' </summary>
    Public Function ListSave() As Boolean
        Dim dr As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spWork_Save"
            .SqlParaClear()
            .SqlParaAdd("@MRowID", dr("MRowID"))
            .SqlParaAdd("@EntryID", dr("EntryID"))
            .SqlParaAdd("@EntryDate", dr("EntryDate"))
            .SqlParaAdd("@WRowID", dr("WRowID"))
            .SqlParaAdd("@StoreID", dr("StoreID"))
            .SqlParaAdd("@OwnerID", dr("OwnerID"))
            .SqlParaAdd("@ErrorID", dr("ErrorID"))
            .SqlParaAdd("@ReasonID", dr("ReasonID"))
            .SqlParaAdd("@RepairID", dr("RepairID"))
            .SqlParaAdd("@RepairedNote", dr("RepairedNote"))
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@MenuID", TransID)
            .SqlParaAdd("@SessionID", SessionID)
            Return .ExecNonQuery()
        End With
    End Function
    ''' <summary>
    ''' Returns True when another record already uses this EntryID. For example, if the current row
    ''' has EntryID 5 and MRowID 10, a stored row with EntryID 5 and MRowID 11 makes it True, while
    ''' the row with MRowID 10 itself is excluded.
    ''' </summary>
    Public Function ListExists() As Boolean
        Dim dr As DataRow = ListPosition()
        Dim dt As DataTable = New DataTable()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT EntryID FROM AD_tblEntry WHERE ((EntryID=@EntryID) AND (MRowID<>@MRowID))"
            .SqlParaClear()
            .SqlParaAdd("@EntryID", dr("EntryID"))
            .SqlParaAdd("@MRowID", dr("MRowID"))
            dt = .ReturnDataTable()
        End With
        If dt.Rows.Count > 0 Then
            ListExists = True
        Else
            ListExists = False
        End If
    End Function
    ''' <summary>
    ''' Returns the first WM_tblWarranty row for the current WRowID, or Nothing when none matches.
    ''' </summary>
    Public Function ListStatus() As DataRow
        Dim dr As DataRow = ListPosition()
        Dim dt As DataTable = New DataTable()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT * 
                FROM WM_tblWarranty
                WHERE (WRowID = @WRowID)"
            .SqlParaClear()
            .SqlParaAdd("@WRowID", dr("WRowID"))
            dt = .ReturnDataTable()
        End With
        If dt.Rows.Count > 0 Then
            ListStatus = dt.Rows(0)
        Else
            ListStatus = Nothing
        End If
    End Function

    Public Function ListPosition() As DataRow
        If ListBind.Count <= 0 Then
            ' With an empty list a new detached row is passed through JS_FixNull and returned; it
            ' is never added to ListData.
            Dim dr As DataRow = ListData.NewRow()
            JS_Subs.JS_FixNull(dr)
            Return dr
        End If
        Dim _dr As DataRow = DirectCast(ListBind.Current, DataRowView).Row
        ' AcceptChanges removes deleted rows, and the recursion rereads the current row.
        If _dr.RowState = DataRowState.Deleted Then
            ListData.AcceptChanges()
            _dr = ListPosition()
        End If
        Return _dr
    End Function

    Public Sub ListRead()
        ListBind.EndEdit()
        For Each item As Binding In ListBind.CurrencyManager.Bindings()
            item.ReadValue()
        Next
    End Sub
    Public Sub ListWrite()
        ListBind.EndEdit()
        For Each item As Binding In ListBind.CurrencyManager.Bindings()
            item.WriteValue()
        Next
    End Sub

    ''' <summary>
    ''' Returns 0 when ListBind is Nothing.
    ''' </summary>
    Public Function ListCount() As Integer
        If ListBind Is Nothing Then Return 0
        Return ListBind.Count
    End Function

    Public Sub ListPrint()
        Dim dr As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_prtWork"
            .SqlParaClear()
            ' The print procedure gets WRowID, not MRowID.
            .SqlParaAdd("@WRowID", dr("WRowID"))
            .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
            If .ExecNonQuery() Then JS_Menu.JS_ReportShow(New JS_ParaFR() With {.ReportID = TransID})
        End With
    End Sub

    Public Sub ItemLoad()
        Dim dr As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spWorkDetail_Load"
            .SqlParaClear()
            .SqlParaAdd("@WRowID", dr("WRowID"))
            .SqlParaAdd("@CreatorID", dr("CreatorID"))
            ItemData = .ReturnDataTable()
            ItemBind.DataSource = ItemData
        End With
    End Sub
    ''' <summary>
    ''' Deletes one detail line by its RowID in the database; the DataRow passed in stays in
    ''' ItemData.
    ''' </summary>
    Public Function ItemDel(ByVal row As DataRow) As Boolean
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spWorkDetail_Del"
            .SqlParaClear()
            .SqlParaAdd("@RowID", row("RowID"))
            .SqlParaAdd("@MenuID", TransID)
            .SqlParaAdd("@UserID", JS_Common.JS_LoginID)
            Return .ExecNonQuery()
        End With
    End Function
    Public Function ItemSave() As Boolean
        Dim dr As DataRow = ListPosition()
        ' Deleted rows are skipped, and each Unchanged row is marked Added, so every remaining row
        ' is Added or Modified when the table is handed to TableSave.
        For i As Integer = 0 To ItemData.Rows.Count - 1
            If ItemData.Rows(i).RowState = DataRowState.Deleted Then Continue For
            If ItemData.Rows(i).RowState = DataRowState.Unchanged Then ItemData.Rows(i).SetAdded()
            ItemData.Rows(i).EndEdit()
        Next
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spWorkDetail_Save"
            .SqlParaClear()
            .SqlParaAdd("@SessionID", SessionID)
            ' In this form the last argument names an ItemData column, while @SessionID and
            ' @CreatorID take fixed values for the whole batch.
            .SqlParaAdd("@RowID", SqlDbType.VarChar, 15, "RowID")
            .SqlParaAdd("@MRowID", SqlDbType.VarChar, 15, "MRowID")
            .SqlParaAdd("@WRowID", SqlDbType.VarChar, 15, "WRowID")
            .SqlParaAdd("@ItemID", SqlDbType.VarChar, 25, "ItemID")
            .SqlParaAdd("@ItemQty", SqlDbType.Decimal, 18, "ItemQty")
            .SqlParaAdd("@UnitCost", SqlDbType.Decimal, 18, "UnitCost")
            .SqlParaAdd("@ServAmt", SqlDbType.Decimal, 18, "ServAmt")
            .SqlParaAdd("@ServFeeID", SqlDbType.VarChar, 10, "ServFeeID")
            .SqlParaAdd("@LocusRepr", SqlDbType.NVarChar, 150, "LocusRepr")
            .SqlParaAdd("@Remark", SqlDbType.NVarChar, 150, "Remark")
            .SqlParaAdd("@UsedDate", SqlDbType.Date, 18, "UsedDate")
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            ' Returns TableSave's result for the whole ItemData table.
            Return .TableSave(ItemData)
        End With
    End Function

    Public Function ItemNew() As DataRow
        Dim dr As DataRow = ListPosition()
        ' The new line copies MRowID and WRowID from the current record and starts with an empty
        ' RowID, quantity 1 and zero costs; it is added to ItemData at once, and ListRead then
        ' refreshes the controls bound to the list.
        Dim row As DataRow = ItemData.NewRow
        With row
            .Item("RowID") = ""
            .Item("MRowID") = dr("MRowID")
            .Item("WRowID") = dr("WRowID")
            .Item("ItemID") = ""
            .Item("ItemQty") = 1
            .Item("UnitCost") = 0
            .Item("ServAmt") = 0
            .Item("ServFeeID") = ""
            .Item("LocusRepr") = ""
            .Item("Remark") = ""
            .Item("ItemName") = ""
            .Item("UMName") = ""
            .Item("iLocked") = 0
            .Item("UsedDate") = JS_Common.JS_CurrentDate
            .Item("CreatorID") = JS_Common.JS_LoginID
        End With
        ItemData.Rows.Add(row)
        ListRead()
        Return row
    End Function

    Public Function ItemBal() As Boolean
        ' StoreID, OwnerID and MRowID must hold values, since CStr throws on DBNull; the result is
        ' whatever ItemBal_Get returns.
        Dim v As DataRow = ListPosition()
        Dim _inst As IM_clsViewInst = New IM_clsViewInst
        With _inst
            .TransID = TransID
            .StoreID = CStr(v("StoreID"))
            .OwnerID = CStr(v("OwnerID"))
            .MRowID = CStr(v("MRowID"))
            .SessionID = SessionID
            Return .ItemBal_Get()
        End With
    End Function

End Class
