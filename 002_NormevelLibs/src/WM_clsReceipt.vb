' Keeps a list of receipt header rows and a list of their item rows, each as a DataTable shown
' through a BindingSource, and moves them to and from the database through stored procedures on
' the shared JS_Common.Js_Svr command object. Most operations act on the header row that
' ListPosition returns, so the binding's current position decides which record is saved, deleted,
' printed or has its items loaded. Every database call resets command type, text and parameters
' after SqlParaClear, because the same command object is reused. ListRead and ListWrite move
' values between the bound controls and the current row, and the add, copy, save and fill methods
' call them after changing a row so the controls stay in step.
Imports System.Windows.Forms
Imports Normevel.Svr

Public Class WM_clsReceipt
    Public Property SessionID As String
    Public Property TransID As String = "" 'WM4411
    Public Property iSave As Byte 'Exists Entry

#Region " ListData "
    ''' <summary>
    ''' Replaced by a new table on each ListLoad, which is why ListBind's DataSource is reassigned
    ''' each time instead of being set once.
    ''' </summary>
    Public Property ListData As New DataTable
    Public Property ListBind As New BindingSource

#End Region

#Region " ItemData "
    Public Property ItemData As New DataTable
    Public Property ItemBind As New BindingSource

#End Region

    ''' <summary>
    ''' Runs in two modes: with IsTemp False the whole ListData is replaced and rebound; with IsTemp
    ''' True only the current row is refreshed in place from the first returned row, matched on
    ''' MRowID, and an empty result leaves it unchanged.
    ''' </summary>
    Private Sub ListQuery(ByVal _Where As String, ByVal IsTemp As Boolean)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spReceipt_Find"

            .SqlParaClear()
            .SqlParaAdd("@UserID", JS_LoginID)
            .SqlParaAdd("@TransID", TransID)
            .SqlParaAdd("@Where", _Where)

            If (IsTemp = True) Then
                Dim sTemp As New DataTable
                sTemp = .ReturnDataTable
                If (sTemp IsNot Nothing AndAlso sTemp.Rows.Count > 0) Then
                    JS_UpdateRow(sTemp.Rows(0), ListPosition, "MRowID")
                End If
            Else
                ListData = .ReturnDataTable
                ListBind.DataSource = ListData
            End If
        End With
    End Sub
    Public Sub ListLoad(ByVal _Where As String)
        ListQuery(_Where, False)
    End Sub

    Public Sub ListEdit()
        Dim dr As DataRow = ListPosition()
        ' Quotes are doubled so the key stays inside the literal, e.g. MRowID O'1 gives " WHERE
        ' (G.MRowID='O''1')", which is sent to the find procedure as @Where.
        Dim strWhere As String = " WHERE (G.MRowID='" & dr.Item("MRowID").ToString().Replace("'", "''") & "')"
        ListQuery(strWhere, True)
    End Sub

    ''' <summary>
    ''' MRowID and EntryID start empty; MRowID is filled only when ListSave copies back the key
    ''' returned by the save procedure.
    ''' </summary>
    Public Function ListAdd() As DataRow
        Dim sdr As DataRow = ListData.NewRow

        With sdr
            .Item("MRowID") = ""
            .Item("EntryID") = ""

            .Item("EntryDate") = JS_CurrentDate    'date
            .Item("DueDate") = JS_DateAdd(JS_CurrentDate, ADS.ReturnDay, ADS.WeekOff)    'date

            .Item("ObjectID") = ""

            .Item("BranchID") = JS_BranchID    'varchar(25)
            .Item("StoreID") = ""    'varchar(25)
            .Item("OwnerID") = JS_LoginID    'Người đăng ký
            .Item("KindID") = "1BH"    'varchar(25)
            .Item("Contact") = ""    'varchar(30)
            .Item("Mobile") = ""    'varchar(25)
            .Item("Addr") = ""    'nvarchar(150)
            .Item("Memo1") = ""    'nvarchar(350)
            .Item("Memo2") = ""    'nvarchar(350)
            .Item("iClosed") = 0     'bit
            .Item("CreatorID") = JS_LoginID    'varchar(25)
        End With

        ' Runs after the hard-coded defaults, so any values it sets for this TransID take
        ' precedence; ListCopy does not call it, so copied rows keep the source row's values.
        JS_Defaults.ListSet(sdr, TransID, "List")
        ListData.Rows.Add(sdr)

        ' Moving to the new last row makes it current, so later ListPosition calls and saves act
        ' on it, and ListRead then refreshes the controls from it.
        ListBind.MoveLast()
        ListRead()
        Return sdr
    End Function

    ''' <summary>
    ''' Copies the customer, branch, store, owner, kind and memo fields from the current row, but
    ''' resets the keys, both dates, iClosed and CreatorID as a new entry would have them. The
    ''' source row is read before the new row is added, because adding and moving changes the
    ''' current position.
    ''' </summary>
    Public Function ListCopy() As DataRow
        Dim pdr As DataRow = ListPosition()
        Dim sdr As DataRow = ListData.NewRow

        With sdr
            .Item("MRowID") = ""
            .Item("EntryID") = ""

            .Item("EntryDate") = JS_CurrentDate    'date
            .Item("DueDate") = JS_DateAdd(JS_CurrentDate, ADS.ReturnDay, ADS.WeekOff)    'date

            .Item("ObjectID") = pdr.Item("ObjectID")

            .Item("BranchID") = pdr.Item("BranchID")    'varchar(25)
            .Item("StoreID") = pdr.Item("StoreID")    'varchar(25)
            .Item("OwnerID") = pdr.Item("OwnerID")    'Người đăng ký
            .Item("KindID") = pdr.Item("KindID")    'varchar(25)
            .Item("Contact") = pdr.Item("Contact")    'varchar(30)
            .Item("Mobile") = pdr.Item("Mobile")    'varchar(25)
            .Item("Addr") = pdr.Item("Addr")    'nvarchar(150)
            .Item("Memo1") = pdr.Item("Memo1")    'nvarchar(350)
            .Item("Memo2") = pdr.Item("Memo2")    'nvarchar(350)

            .Item("iClosed") = 0     'bit
            .Item("CreatorID") = JS_LoginID    'varchar(25)
        End With
        ListData.Rows.Add(sdr)

        ListBind.MoveLast()
        ListRead()
        Return sdr
    End Function

    ''' <summary>
    ''' Deletes only on the server and returns the procedure's result; the row stays in ListData
    ''' until the caller reloads or removes it.
    ''' </summary>
    Public Function ListDel() As Boolean
        Dim dr As DataRow = ListPosition()

        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spReceipt_Del"

            .SqlParaClear()
            .SqlParaAdd("@MRowID", dr.Item("MRowID"))
            .SqlParaAdd("@MenuID", TransID)
            .SqlParaAdd("@UserID", JS_LoginID)

            Return .ExecNonQuery
        End With
    End Function
    ''' <summary>
    ''' The first row returned by the save procedure supplies the MRowID written back into the local
    ''' row and the IsReturn value used as the result; an empty result returns False and leaves the
    ''' row untouched.
    ''' </summary>
    Public Function ListSave() As Boolean
        Dim dr As DataRow = ListPosition()
        Dim rTable As New DataTable

        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spReceipt_Save"

            .SqlParaClear()
            .SqlParaAdd("@MRowID", dr.Item("MRowID"))
            .SqlParaAdd("@EntryID", dr.Item("EntryID"))
            .SqlParaAdd("@EntryDate", dr.Item("EntryDate"))
            .SqlParaAdd("@DueDate", dr.Item("DueDate"))

            .SqlParaAdd("@ObjectID", dr.Item("ObjectID"))
            .SqlParaAdd("@BranchID", dr.Item("BranchID"))
            .SqlParaAdd("@StoreID", dr.Item("StoreID"))
            .SqlParaAdd("@OwnerID", dr.Item("OwnerID"))
            .SqlParaAdd("@KindID", dr.Item("KindID"))

            .SqlParaAdd("@Contact", dr.Item("Contact"))
            .SqlParaAdd("@Mobile", dr.Item("Mobile"))
            .SqlParaAdd("@Addr", dr.Item("Addr"))

            .SqlParaAdd("@Memo1", dr.Item("Memo1"))
            .SqlParaAdd("@Memo2", dr.Item("Memo2"))
            .SqlParaAdd("@CreatorID", JS_LoginID)

            .SqlParaAdd("@MenuID", TransID)
            .SqlParaAdd("@iSave", iSave)
            .SqlParaAdd("@SessionID", SessionID)
            rTable = .ReturnDataTable
        End With

        If (rTable.Rows.Count > 0) Then
            dr.Item("MRowID") = rTable.Rows(0).Item("MRowID")
            ListRead()
            Return rTable.Rows(0).Item("IsReturn")
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' ListWrite runs first so that edits still in the controls reach the row; without it, the
    ''' ListRead calls below would overwrite unsaved typing with the row's older values.
    ''' </summary>
    Public Sub ContactFill(ByVal _Mobile As String)
        Dim rTable As New DataTable

        'Ghi đối tượng trên dataset
        ListWrite()

        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spReceipt_Fill"

            .SqlParaClear()
            .SqlParaAdd("@Mobile", _Mobile)
            rTable = .ReturnDataTable
        End With
        If (rTable.Rows.Count > 0) Then
            Dim dr As DataRow = ListPosition()
            ' ObjectID is filled only when it is an empty string, while Contact and Addr are
            ' always overwritten; a DBNull ObjectID does not equal "" and so is left as it is.
            If (dr.Item("ObjectID").Equals("")) Then
                dr.Item("ObjectID") = rTable.Rows(0).Item("ObjectID")
            End If
            ListRead()
            dr.Item("Contact") = rTable.Rows(0).Item("Contact")
            dr.Item("Addr") = rTable.Rows(0).Item("Addr")
            ListRead()
        End If
    End Sub

    Public Function ListExists() As Boolean
        If (iSave <> 2) Then Return False
        Dim sdr As DataRow = ListPosition()
        Dim rTable As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            ' Uses a parameterized text query rather than a procedure; any match on the current
            ' row's EntryID counts as existing.
            .SqlText = "SELECT EntryID FROM AD_tblEntry WHERE (EntryID=@EntryID)"
            .SqlParaClear()
            .SqlParaAdd("@EntryID", sdr.Item("EntryID"))
            rTable = .ReturnDataTable()
        End With

        If rTable.Rows.Count > 0 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' With an empty binding this returns a fresh row that is never added to ListData, so callers
    ''' reading or writing it do not change the list. If the current row is deleted or detached,
    ''' AcceptChanges removes it and the method recurses to take the new current row; this also
    ''' marks every other pending change in ListData as unchanged.
    ''' </summary>
    Public Function ListPosition() As DataRow
        If (ListBind.Count <= 0) Then Return ListData.NewRow
        Dim sdr As DataRow = CType(ListBind.Current, DataRowView).Row
        If (sdr.RowState = DataRowState.Deleted OrElse sdr.RowState = DataRowState.Detached) Then
            ListData.AcceptChanges()
            sdr = ListPosition()
        End If
        Return sdr
    End Function
    Public Sub ListRead()
        ' EndEdit commits any pending edit of the current item before each binding pulls the row's
        ' value into its control.
        ListBind.EndEdit()
        For Each Bind As Binding In ListBind.CurrencyManager.Bindings
            Bind.ReadValue()
        Next
    End Sub
    Public Sub ListWrite()
        ' Here the direction is reversed: each binding pushes its control's value into the row.
        ListBind.EndEdit()
        For Each Bind As Binding In ListBind.CurrencyManager.Bindings
            Bind.WriteValue()
        Next
    End Sub
    Public Function ListCount() As Integer
        If ListBind Is Nothing Then Return 0
        Return ListBind.Count
    End Function

    Public Sub ListPrint()
        Dim dr As DataRow = ListPosition()

        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_prtReceipt"

            .SqlParaClear()
            .SqlParaAdd("@MRowID", dr.Item("MRowID"))
            .SqlParaAdd("@OutputName", JS_OutputName)

            ' The report opens only if the print procedure succeeds; its name is TransID plus a
            ' suffix, e.g. TransID WM4411 with KindID 1BH gives WM4411.BH, and any other KindID
            ' gives WM4411.SC.
            If (.ExecNonQuery = True) Then
                Dim rName As String = TransID & IIf(dr.Item("KindID").Equals("1BH"), ".BH", ".SC")
                Dim pForm As New JS_ParaFR With {.ReportID = rName}
                JS_ReportShow(pForm)
            End If
        End With
    End Sub

#Region " ItemProcess "
    ''' <summary>
    ''' Loads the items of the current header row by its MRowID and replaces ItemData, so ItemBind
    ''' is rebound to the new table.
    ''' </summary>
    Public Sub ItemLoad()
        Dim dr As DataRow = ListPosition()

        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spReceiptItem_Load"

            .SqlParaClear()
            .SqlParaAdd("@MRowID", dr.Item("MRowID"))
            .SqlParaAdd("@IsTmp", 0)
            ItemData = .ReturnDataTable
            ItemBind.DataSource = ItemData
        End With
    End Sub
    ''' <summary>
    ''' Unchanged rows are marked Added so that TableSave sends every row that is not deleted, not
    ''' only edited ones; deleted rows are skipped because their fields cannot be read and they keep
    ''' their Deleted state. iRow counts positions including deleted rows, so rows A, deleted B, C
    ''' are numbered 1 and 3.
    ''' </summary>
    Public Function ItemSave() As Boolean
        Dim pdr As DataRow = ListPosition()

        For iRow As Integer = 0 To ItemData.Rows.Count - 1
            If (ItemData.Rows(iRow).RowState = DataRowState.Deleted) Then
                Continue For
            ElseIf (ItemData.Rows(iRow).RowState = DataRowState.Unchanged) Then
                ItemData.Rows(iRow).SetAdded()
            End If
            ItemData.Rows(iRow).Item("iRow") = iRow + 1
            ItemData.Rows(iRow).EndEdit()
        Next iRow

        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spReceiptItem_Save1"

            .SqlParaClear()
            .SqlParaAdd("@SessionID", SessionID)
            ' Each typed parameter names, as its last argument, the ItemData column it is paired
            ' with; the sizes must cover the column widths shown in ItemNew.
            .SqlParaAdd("@WRowID", SqlDbType.VarChar, 15, "WRowID")
            .SqlParaAdd("@MRowID", SqlDbType.VarChar, 15, "MRowID")
            .SqlParaAdd("@ItemID", SqlDbType.VarChar, 25, "ItemID")
            .SqlParaAdd("@SeriNo", SqlDbType.VarChar, 30, "SeriNo")
            .SqlParaAdd("@SoldDate", SqlDbType.Date, 18, "SoldDate")
            .SqlParaAdd("@TagsDate", SqlDbType.Date, 18, "TagsDate")
            .SqlParaAdd("@ItemQty", SqlDbType.Decimal, 18, "ItemQty")
            .SqlParaAdd("@ServiceAmt", SqlDbType.Decimal, 18, "ServiceAmt")
            .SqlParaAdd("@RebateAmt", SqlDbType.Decimal, 18, "RebateAmt")
            .SqlParaAdd("@Remark", SqlDbType.NVarChar, 150, "Remark")

            .SqlParaAdd("@iRow", SqlDbType.Int, 18, "iRow")
            .SqlParaAdd("CreatorID", JS_LoginID)
            Return .TableSave(ItemData)
        End With
    End Function
    ''' <summary>
    ''' The new row is added to ItemData at once, in Added state, with a quantity of 1 and zero
    ''' amounts.
    ''' </summary>
    Public Function ItemNew() As DataRow
        Dim dr As DataRow = ItemData.NewRow
        With dr
            .Item("WRowID") = ""                'varchar(25)
            .Item("MRowID") = ""                'varchar(25)
            .Item("ItemID") = ""                'varchar(25)
            .Item("SeriID") = ""                'varchar(25)

            .Item("SeriNo") = ""                'varchar(25)
            .Item("SoldDate") = JS_CurrentDate  'date
            .Item("TagsDate") = JS_CurrentDate  'date

            .Item("ItemQty") = 1              'numeric(18, 2)
            .Item("ServiceAmt") = 0              'numeric(18, 2)
            .Item("RebateAmt") = 0              'numeric(18, 2)

            .Item("Remark") = ""                'nvarchar(150)
            .Item("iRow") = 0                   'int
            .Item("ItemName") = ""              'nvarchar(150)
            .Item("UMName") = ""                'varchar(50)
            .Item("IsSeri") = 0                  'bit
            .Item("History") = 0                  'bit
            .Item("iLocked") = 0                  'bit
        End With
        ItemData.Rows.Add(dr)
        Return dr
    End Function
    ''' <summary>
    ''' Only the given item row id is sent; the current header row is read but not passed to the
    ''' procedure.
    ''' </summary>
    Public Function ItemCLR(ByVal wRowID As String) As Boolean
        Dim dr As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spReceiptItem_CLR"

            .SqlParaClear()
            .SqlParaAdd("@wRowID", wRowID)
            Return .ExecNonQuery
        End With
    End Function
    ''' <summary>
    ''' Replaces ItemData with the rows the import procedure returns for JS_OutputName instead of
    ''' appending them; JS_FixNull is applied to the whole table after the rebind.
    ''' </summary>
    Public Sub ItemExcel()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spReceiptItem_Imp"

            .SqlParaClear()
            .SqlParaAdd("@OutputName", JS_OutputName)
            ItemData = .ReturnDataTable
            ItemBind.DataSource = ItemData
        End With
        JS_FixNull(ItemData)
    End Sub
    ''' <summary>
    ''' Delegates to IM_clsViewInst, giving it only the current header row's MRowID.
    ''' </summary>
    Public Function ItemBal_Del() As Boolean
        Dim dr As DataRow = ListPosition()
        Dim BViewInst As New IM_clsViewInst With {.MRowID = dr.Item("MRowID")}
        Return BViewInst.ItemBal_Del
    End Function
#End Region
End Class
