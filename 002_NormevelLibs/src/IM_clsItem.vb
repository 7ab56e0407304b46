' Keeps one table of document headers and a second table of item lines for the current header, and
' moves both to and from the database through stored procedures. ListData and ListBind hold the
' headers, and ItemData and ItemBind hold the lines. Almost every method acts on the row returned
' by ListPosition, so the bound current position decides which header is saved, deleted, printed
' or read into the lines. Each database call sets the command type, text and parameters on the
' shared JS_Common.Js_Svr object and then executes at once, because the next call overwrites those
' settings. Code that changes header values calls ListRead so bound controls show them.
Imports DevExpress.XtraEditors
Imports Normevel.Svr
Imports FastReport.Bars
Public Class IM_clsItem
    Public Property SessionID As String
    Public Property TransID As String = ""
    ''' <summary>
    ''' Passed to IM_spItem_Save; ListExists checks for a duplicate EntryID only when this is 2.
    ''' </summary>
    Public Property iSave As Byte
    Public Property ListData As DataTable
    Public Property ListBind As BindingSource
    Public Property ItemData As DataTable
    Public Property ItemBind As BindingSource = New BindingSource()
    Public Sub New()
        ListData = New DataTable
        ItemData = New DataTable
        ListBind = New BindingSource
        ItemBind = New BindingSource

    End Sub
    ''' <summary>
    ''' When IsTemp is True, only the current row is refreshed: the first returned row goes to
    ''' JS_UpdateRow with the current row and the key column name "MRowID". Otherwise the whole
    ''' result replaces ListData and is rebound.
    ''' </summary>
    Private Sub ListQuery(_Where As String, IsTemp As Boolean)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "IM_spItem_Find"
            .SqlParaClear()
            .SqlParaAdd("@UserID", JS_Common.JS_LoginID)
            .SqlParaAdd("@TransID", TransID)
            .SqlParaAdd("@Where", _Where)
            If IsTemp Then
                Dim mData As DataTable = New DataTable
                mData = .ReturnDataTable()
                ' An empty result leaves the current row as it was.
                If mData IsNot Nothing AndAlso mData.Rows.Count > 0 Then
                    JS_Subs.JS_UpdateRow(mData.Rows(0), ListPosition(), "MRowID")
                End If
            Else
                ListData = .ReturnDataTable()
                ListBind.DataSource = ListData
            End If
        End With
    End Sub
    Public Sub ListLoad(_Where As String)
        ListQuery(_Where, False)
    End Sub
    Public Sub ListEdit()
        Dim mRow As DataRow = ListPosition()
        ' Single quotes are doubled so the value stays inside the literal; for example, A'1
        ' becomes 'A''1'.
        Dim mWhere As String = " WHERE (G.MRowID='" & mRow("MRowID").ToString().Replace("'", "''") & "')"
        ListQuery(mWhere, True)
    End Sub
    ''' <summary>
    ''' MRowID starts empty, which marks a header not yet stored; ListSave fills it from the server.
    ''' MoveLast makes the new row current so later calls act on it.
    ''' </summary>
    Public Function ListAdd() As DataRow
        Dim mRow As DataRow = ListData.NewRow()
        With mRow
            .Item("MRowID") = ""
            .Item("EntryID") = ""
            .Item("EntryDate") = JS_Common.JS_CurrentDate
            .Item("ObjectID") = ""
            .Item("StoreID1") = ""
            .Item("StoreID2") = ""
            .Item("OwnerID1") = JS_Common.JS_LoginID
            .Item("OwnerID2") = JS_Common.JS_LoginID
            .Item("DebtCode") = "D0"
            .Item("DebtorID") = ""
            .Item("MOMRowID") = ""
            .Item("BranchID") = JS_Common.JS_BranchID
            .Item("TransID") = TransID
            .Item("Memo1") = ""
            .Item("Memo2") = ""
            .Item("iClosed") = 0
            .Item("CreatorID") = JS_Common.JS_LoginID
        End With
        ' ListSet runs after the fixed values above, so any field it sets overrides them.
        JS_Common.JS_Defaults.ListSet(mRow, TransID, "List")
        ListData.Rows.Add(mRow)
        ListBind.MoveLast()
        ListRead()
        Return mRow
    End Function
    ''' <summary>
    ''' Copies the header only. EntryID, EntryDate, iClosed and CreatorID are reset, MOMRowID is not
    ''' copied (left empty), ListSet is not applied, and no item lines are copied.
    ''' </summary>
    Public Function ListCopy() As DataRow
        ' The source row is read before the new row is added, because MoveLast then changes the
        ' current position.
        Dim mRow As DataRow = ListPosition()
        Dim mNew As DataRow = ListData.NewRow()
        With mNew
            .Item("MRowID") = ""
            .Item("EntryID") = ""
            .Item("EntryDate") = JS_Common.JS_CurrentDate
            .Item("ObjectID") = mRow("ObjectID")
            .Item("StoreID1") = mRow("StoreID1")
            .Item("StoreID2") = mRow("StoreID2")
            .Item("OwnerID1") = mRow("OwnerID1")
            .Item("OwnerID2") = mRow("OwnerID2")
            .Item("DebtCode") = mRow("DebtCode")
            .Item("DebtorID") = mRow("DebtorID")
            .Item("MOMRowID") = ""
            .Item("BranchID") = mRow("BranchID")
            .Item("TransID") = mRow("TransID")
            .Item("Memo1") = mRow("Memo1")
            .Item("Memo2") = mRow("Memo2")
            .Item("iClosed") = 0
            .Item("CreatorID") = JS_Common.JS_LoginID

        End With
        ListData.Rows.Add(mNew)
        ListBind.MoveLast()
        ListRead()
        Return mNew
    End Function
    ''' <summary>
    ''' Looks up an entry of type "MO" by EntryID and links it to the current header. The MO's
    ''' destination store and owner become this header's source store and owner, and its EntryID
    ''' goes into Memo2. If nothing is found, the header is left unchanged.
    ''' </summary>
    Public Sub ListGMO(_EntryID As String)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spEntry_Get"
            .SqlParaClear()
            .SqlParaAdd("@EntryID", _EntryID)
            .SqlParaAdd("@TransID", "MO")
            Dim mData As DataTable = New DataTable
            mData = .ReturnDataTable()
            If mData.Rows.Count > 0 Then
                Dim mRowSrc As DataRow = mData.Rows(0)
                Dim mRowDes As DataRow = ListPosition()
                With mRowDes
                    .Item("MOMRowID") = mRowSrc("MRowID")
                    .Item("StoreID1") = mRowSrc("StoreID2")
                    .Item("OwnerID1") = mRowSrc("OwnerID2")
                    .Item("Memo1") = mRowSrc("Memo1")
                    .Item("Memo2") = mRowSrc("EntryID")
                End With
                ListRead()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Deletes only on the server, by MRowID; the row stays in ListData until it is reloaded.
    ''' </summary>
    Public Function ListDel() As Boolean
        Dim mRow As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "IM_spItem_Del"
            .SqlParaClear()
            .SqlParaAdd("@MRowID", mRow("MRowID"))
            .SqlParaAdd("@MenuID", TransID)
            .SqlParaAdd("@UserID", JS_Common.JS_LoginID)
            Return .ExecNonQuery()
        End With
    End Function
    ''' <summary>
    ''' CreatorID is always the current login, not the row's value. When a row comes back, the
    ''' server's MRowID is written into the current row, so a new header changes from "" to its
    ''' stored ID before ItemSave or ItemLoad uses it. The IsReturn column gives the result. An
    ''' empty result returns False and leaves MRowID unchanged.
    ''' </summary>
    Public Function ListSave() As Boolean
        Dim mRow As DataRow = ListPosition()
        Dim mData As DataTable = New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "IM_spItem_Save"
            .SqlParaClear()
            .SqlParaAdd("@MRowID", mRow("MRowID"))
            .SqlParaAdd("@EntryID", mRow("EntryID"))
            .SqlParaAdd("@EntryDate", mRow("EntryDate"))
            .SqlParaAdd("@ObjectID", mRow("ObjectID"))
            .SqlParaAdd("@StoreID1", mRow("StoreID1"))
            .SqlParaAdd("@StoreID2", mRow("StoreID2"))
            .SqlParaAdd("@OwnerID1", mRow("OwnerID1"))
            .SqlParaAdd("@OwnerID2", mRow("OwnerID2"))
            .SqlParaAdd("@DebtCode", mRow("DebtCode"))
            .SqlParaAdd("@DebtorID", mRow("DebtorID"))
            .SqlParaAdd("@MOMRowID", mRow("MOMRowID"))
            .SqlParaAdd("@BranchID", mRow("BranchID"))
            .SqlParaAdd("@TransID", mRow("TransID"))
            .SqlParaAdd("@Memo1", mRow("Memo1"))
            .SqlParaAdd("@Memo2", mRow("Memo2"))
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@MenuID", TransID)
            .SqlParaAdd("@iSave", iSave)
            .SqlParaAdd("@SessionID", SessionID)

            mData = .ReturnDataTable
            If mData.Rows.Count > 0 Then
                mRow("MRowID") = mData.Rows(0)("MRowID")
                ListRead()
                Return mData.Rows(0)("IsReturn")
            End If
            Return False
        End With
    End Function
    ''' <summary>
    ''' Returns False without querying unless iSave is 2. Otherwise it returns True when AD_tblEntry
    ''' already holds the header's EntryID.
    ''' </summary>
    Public Function ListExists() As Boolean
        If iSave <> 2 Then Return False
        Dim mRow As DataRow = ListPosition()
        Dim mData As DataTable = New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT EntryID FROM AD_tblEntry WHERE (EntryID=@EntryID)"
            .SqlParaClear()
            .SqlParaAdd("@EntryID", mRow("EntryID"))
            mData = .ReturnDataTable
        End With
        If mData.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' With an empty list, returns a new row that is never added to ListData, so writes to it are
    ''' lost and its columns hold only their defaults. If the current row is deleted or detached,
    ''' AcceptChanges purges deleted rows and commits every other pending change in ListData, and
    ''' then the lookup repeats on the new current row.
    ''' </summary>
    Public Function ListPosition() As DataRow
        If ListBind.Count <= 0 Then Return ListData.NewRow
        Dim mRow As DataRow = CType(ListBind.Current, DataRowView).Row
        If mRow.RowState = DataRowState.Deleted OrElse mRow.RowState = DataRowState.Detached Then
            ListData.AcceptChanges()
            mRow = ListPosition()
        End If
        Return mRow
    End Function
    ''' <summary>
    ''' Commits any pending edit, then reloads every bound control from the data, so values set in
    ''' code become visible.
    ''' </summary>
    Public Sub ListRead()
        ListBind.EndEdit()
        For Each mb As Binding In ListBind.CurrencyManager.Bindings
            mb.ReadValue()
        Next mb
    End Sub
    ''' <summary>
    ''' The reverse of ListRead: pushes control values into the current row, so values typed in
    ''' controls reach it before they are read.
    ''' </summary>
    Public Sub ListWrite()
        ListBind.EndEdit()
        For Each mb As Binding In ListBind.CurrencyManager.Bindings
            mb.WriteValue()
        Next mb
    End Sub
    Public Function ListCount() As Integer
        If ListBind Is Nothing Then
            Return 0
        Else
            Return ListBind.Count
        End If
    End Function
    ''' <summary>
    ''' The procedure prepares print data for this header under JS_OutputName. The report, chosen by
    ''' TransID, is shown only if that call reports success.
    ''' </summary>
    Public Sub ListPrint()
        Dim mRow As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "IM_prtItem"
            .SqlParaClear()
            .SqlParaAdd("@MRowID", mRow("MRowID"))
            .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
            If .ExecNonQuery Then
                Dim mParaFR As JS_ParaFR = New JS_ParaFR() With {.ReportID = TransID}
                JS_Menu.JS_ReportShow(mParaFR)
            End If
        End With

    End Sub
    ''' <summary>
    ''' Replaces ItemData with the stored lines of the current header. For a header not yet saved,
    ''' MRowID is "".
    ''' </summary>
    Public Sub ItemLoad()
        Dim mRow As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "IM_spItemDetail_Load"
            .SqlParaClear()
            .SqlParaAdd("@MRowID", mRow("MRowID"))
            .SqlParaAdd("@IsTmp", 0)
            ItemData = .ReturnDataTable()
            ItemBind.DataSource = ItemData
        End With

    End Sub
    ''' <summary>
    ''' Deleted rows are skipped because their values can no longer be written. SetAdded is applied
    ''' only to Unchanged rows, the one state it accepts, so every remaining row reaches TableSave
    ''' with a pending change. iRow uses the table index, so deleted rows still use a number: for
    ''' rows kept, deleted, kept, iRow becomes 1 and 3.
    ''' </summary>
    Public Function ItemSave() As Boolean
        Dim mRow As DataRow = ListPosition()
        For ix = 0 To ItemData.Rows.Count - 1
            If ItemData.Rows(ix).RowState = DataRowState.Deleted Then Continue For
            If ItemData.Rows(ix).RowState = DataRowState.Unchanged Then
                ItemData.Rows(ix).SetAdded()
            End If
            ItemData.Rows(ix).Item("iRow") = ix + 1
            ItemData.Rows(ix).EndEdit()
        Next
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "IM_spItemDetail_Save"
            .SqlParaClear()
            .SqlParaAdd("@SessionID", SessionID)
            ' Each of these parameters takes its value per row from the named source column, while
            ' SessionID and CreatorID are the same for every row.
            .SqlParaAdd("@RowID", SqlDbType.VarChar, 15, "RowID")
            .SqlParaAdd("@MRowID", SqlDbType.VarChar, 15, "MRowID")
            .SqlParaAdd("@ItemID", SqlDbType.VarChar, 25, "ItemID")
            .SqlParaAdd("@SeriID", SqlDbType.VarChar, 15, "SeriID")
            .SqlParaAdd("@SeriNo", SqlDbType.VarChar, 30, "SeriNo")
            .SqlParaAdd("@ItemQty", SqlDbType.Decimal, 18, "ItemQty")
            .SqlParaAdd("@Remark", SqlDbType.NVarChar, 150, "Remark")
            .SqlParaAdd("@iTrans", SqlDbType.TinyInt, 8, "iTrans")
            .SqlParaAdd("@OffsetID", SqlDbType.Int, 8, "OffsetID")
            .SqlParaAdd("@WRowID", SqlDbType.NVarChar, 15, "WRowID")
            .SqlParaAdd("@iRow", SqlDbType.Int, 18, "iRow")
            .SqlParaAdd("CreatorID", JS_Common.JS_LoginID)
            Return .TableSave(ItemData)
        End With

    End Function
    ''' <summary>
    ''' Adds a blank line with quantity 1. ItemName, UMName, IsSeri and WRID are display columns
    ''' only; ItemSave does not send them.
    ''' </summary>
    Public Function ItemNew() As DataRow
        Dim mRow As DataRow = ItemData.NewRow()
        With mRow
            .Item("RowID") = ""
            .Item("MRowID") = ""
            .Item("ItemID") = ""
            .Item("SeriID") = ""
            .Item("SeriNo") = ""
            .Item("ItemQty") = 1
            .Item("Remark") = ""
            .Item("iTrans") = 0
            .Item("OffsetID") = 0
            .Item("WRowID") = ""
            .Item("iRow") = 0
            .Item("ItemName") = ""
            .Item("UMName") = ""
            .Item("IsSeri") = 0
            .Item("WRID") = ""
        End With
        ItemData.Rows.Add(mRow)
        Return mRow
    End Function
    ''' <summary>
    ''' Reads the lines tied to SessionID. With IsAppend, the result is merged into the existing
    ''' lines, with preserveChanges keeping current edits and extra result columns dropped.
    ''' Otherwise the result replaces the lines. JS_FixNull runs on the table as bound.
    ''' </summary>
    Public Sub ItemWM(IsAppend As Boolean)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "IM_spItemDetail_WM"
            .SqlParaClear()
            .SqlParaAdd("@SessionID", SessionID)
            If IsAppend Then
                Dim mItem As DataTable = .ReturnDataTable()
                ItemData.Merge(mItem, True, MissingSchemaAction.Ignore)
            Else
                ItemData = .ReturnDataTable()
            End If
            ItemBind.DataSource = ItemData
            JS_Subs.JS_FixNull(ItemData)
        End With
    End Sub
    ''' <summary>
    ''' Uses the MOMRowID that ListGMO sets on the header, so the MO's lines replace the current
    ''' ones.
    ''' </summary>
    Public Sub ItemGMO()
        Dim mData As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "IM_spItemDetail_MO"
            .SqlParaClear()
            .SqlParaAdd("@MOMRowID", mData("MOMRowID"))
            ItemData = .ReturnDataTable()
            ItemBind.DataSource = ItemData
            JS_Subs.JS_FixNull(ItemData)
        End With
    End Sub
    ''' <summary>
    ''' Replaces the lines with those the procedure returns for the given EntryID.
    ''' </summary>
    Public Sub ItemIHR(_EntryID As String)
        Dim mData As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "IM_spItemDetail_Ihr"
            .SqlParaClear()
            .SqlParaAdd("@EntryID", _EntryID)
            ItemData = .ReturnDataTable()
            ItemBind.DataSource = ItemData
            JS_Subs.JS_FixNull(ItemData)
        End With
    End Sub
    ''' <summary>
    ''' Replaces the lines with the import result for JS_OutputName and the current login.
    ''' </summary>
    Public Sub ItemExcel()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "IM_spItemDetail_Imp"
            .SqlParaClear()
            .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            ItemData = .ReturnDataTable()
            ItemBind.DataSource = ItemData
            JS_Subs.JS_FixNull(ItemData)
        End With
    End Sub
    ''' <summary>
    ''' Builds the check from the header's source store and owner, its MRowID and MOMRowID, and the
    ''' session, and returns IM_clsViewInst's result.
    ''' </summary>
    Public Function ItemBal_Get() As Boolean
        If TransID.Equals("II") Then Return True
        Dim mRow As DataRow = ListPosition()
        Dim mBal As IM_clsViewInst = New IM_clsViewInst() With {.TransID = TransID, .StoreID = mRow("StoreID1"), .OwnerID = mRow("OwnerID1"), .MRowID = mRow("MRowID"),
                            .MOMRowID = mRow("MOMRowID"), .SessionID = SessionID}
        Return mBal.ItemBal_Get
    End Function
    ''' <summary>
    ''' Needs only MRowID and MOMRowID from the header.
    ''' </summary>
    Public Function ItemBal_Del() As Boolean
        If TransID.Equals("IE") Then Return True
        Dim mRow As DataRow = ListPosition()
        Dim mBal As IM_clsViewInst = New IM_clsViewInst() With {.MRowID = mRow("MRowID"), .MOMRowID = mRow("MOMRowID")}
        Return mBal.ItemBal_Del
    End Function
    ''' <summary>
    ''' A header with DebtCode "D2" needs no check. Any other code goes through
    ''' IM_clsViewDebt.ItemBal, which returns False and shows the rows when any line fails.
    ''' </summary>
    Public Function ItemDebt() As Boolean
        Dim mRow As DataRow = ListPosition()
        If mRow("DebtCode").Equals("D2") Then Return True
        Dim mBal As IM_clsViewDebt = New IM_clsViewDebt() With {.TransID = TransID, .DebtorID = mRow("DebtorID"), .MRowID = mRow("MRowID"), .SessionID = SessionID}
        Return mBal.ItemBal
    End Function
End Class
