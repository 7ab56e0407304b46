' Manages return documents: a list of headers and the item lines of the current header, read and
' written through stored procedures on JS_Common.Js_Svr. ListData and ListBind hold the headers,
' and ItemData and ItemBind hold the lines. Nearly every method acts on the row returned by
' ListPosition, the current row of ListBind. TransID, SessionID and iSave are passed along to the
' procedures. ListRead and ListWrite move values between the bound controls and the current row
' after code changes it.
Imports System.Data
Imports System.Windows.Forms
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet

Public Class WM_clsReturn
    Property SessionID As String
    Property TransID As String = ""
    ''' <summary>
    ''' Sent to the save procedure; ListExists only queries the database when it equals 2.
    ''' </summary>
    Property iSave As Byte
    Property ListData As DataTable
    Property ListBind As BindingSource
    Property ItemData As DataTable
    Property ItemBind As BindingSource
    '//------------------------------------------------------------
    Public Sub New()
        ItemBind = New BindingSource()
        ListData = New DataTable()
        ItemData = New DataTable()
        ListBind = New BindingSource()
        ItemBind = New BindingSource()
    End Sub
    '//-----------------------------------------------------------------
    Private Sub ListQuery(_Where As String, IsTemp As Boolean)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spReturn_Find"
            .SqlParaClear()
            .SqlParaAdd("@UserID", JS_Common.JS_LoginID)
            .SqlParaAdd("@TransID", TransID)
            .SqlParaAdd("@Where", _Where)
            '-------------------------------
            If IsTemp Then
                Dim TempData As DataTable = New DataTable()
                TempData = .ReturnDataTable()
                If TempData IsNot Nothing AndAlso TempData.Rows.Count > 0 Then JS_UpdateRow(TempData.Rows(0), ListPosition(), "MRowID")
            Else
                ListData = .ReturnDataTable()
                ListBind.DataSource = ListData
            End If
        End With
    End Sub
    Sub ListLoad(_Where As String)
        ListQuery(_Where, False)
    End Sub
    Sub ListEdit()
        Dim vRow As DataRow = ListPosition()
        ' Doubling quotes keeps the filter literal intact; an MRowID of A'1 gives WHERE
        ' (G.MRowID='A''1').
        Dim vWhere = " WHERE (G.MRowID='" & Replace(vRow("MRowID").ToString(), "'", "''") & "')"
        ListQuery(vWhere, True)
    End Sub
    ''' <summary>
    ''' Looks up the entry under TransID "WR" and copies its ten fields into the current header,
    ''' then ListRead shows them. If nothing is found, the row is left unchanged.
    ''' </summary>
    Sub ListGWR(_EntryID As String)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spEntry_Get"
            .SqlParaClear()
            .SqlParaAdd("@EntryID", _EntryID)
            .SqlParaAdd("@TransID", "WR")

            Dim GWRData As DataTable = New DataTable()
            GWRData = .ReturnDataTable()
            If GWRData.Rows.Count > 0 Then
                Dim vRow As DataRow = GWRData.Rows(0)
                With ListPosition()
                    .Item("WRMRowID") = vRow("MRowID")
                    .Item("WRID") = vRow("EntryID")
                    .Item("WRDate") = vRow("EntryDate")
                    .Item("KindID") = vRow("KindID")
                    .Item("ObjectID") = vRow("ObjectID")
                    .Item("ObjectName") = vRow("ObjectName")
                    .Item("Addr") = vRow("Addr")
                    .Item("Contact") = vRow("Contact")
                    .Item("Mobile") = vRow("Mobile")
                    .Item("Memo1") = vRow("Memo1")
                End With
                ListRead()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Builds a header with empty IDs and today's dates, applies JS_Defaults.ListSet for this
    ''' TransID, and appends it. MRowID starts empty until ListSave writes back the value from the
    ''' save procedure.
    ''' </summary>
    Public Function ListAdd() As DataRow
        Dim crRowV = ListData.NewRow()
        With crRowV
            .Item("MRowID") = ""
            .Item("EntryID") = ""
            .Item("EntryDate") = JS_CurrentDate

            .Item("WRMRowID") = ""
            .Item("WRID") = ""
            .Item("WRDate") = JS_CurrentDate

            .Item("ObjectID") = ""
            .Item("StoreID") = ""
            .Item("OwnerID") = JS_LoginID
            .Item("BranchID") = JS_BranchID
            .Item("KindID") = ""
            .Item("Contact") = ""
            .Item("Mobile") = ""
            .Item("Memo1") = ""
            .Item("Memo2") = ""
            .Item("iClosed") = 0
            .Item("CreatorID") = JS_LoginID
        End With
        '//-----------------------------------
        JS_Defaults.ListSet(crRowV, TransID, "List")
        '//-----------------------------------
        ListData.Rows.Add(crRowV)
        ' Moving to the last row makes the appended row current, so ListPosition and later calls
        ' act on it.
        ListBind.MoveLast()
        ListRead()
        '//-----------------------------------
        Return crRowV
    End Function
    ''' <summary>
    ''' Deletes only on the server; the row stays in ListData until the caller reloads or removes
    ''' it.
    ''' </summary>
    Public Function ListDel() As Boolean
        Dim vRow As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spReturn_Del"
            .SqlParaClear()
            .SqlParaAdd("@MRowID", vRow("MRowID"))
            .SqlParaAdd("@MenuID", TransID)
            .SqlParaAdd("@UserID", JS_Common.JS_LoginID)
            '------------------------------
            Return .ExecNonQuery()
        End With
    End Function
    ''' <summary>
    ''' Sends the current header with iSave and SessionID. On a result row, it stores the returned
    ''' MRowID in the current row, refreshes the controls and returns the IsReturn flag. With no
    ''' result row it returns False.
    ''' </summary>
    Public Function ListSave() As Boolean
        Dim vRow As DataRow = ListPosition()
        Dim tblResult = New DataTable()

        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spReturn_Save"
            .SqlParaClear()
            .SqlParaAdd("@MRowID", vRow("MRowID"))
            .SqlParaAdd("@WRMRowID", vRow("WRMRowID"))
            .SqlParaAdd("@EntryID", vRow("EntryID"))
            .SqlParaAdd("@EntryDate", vRow("EntryDate"))
            .SqlParaAdd("@ObjectID", vRow("ObjectID"))
            .SqlParaAdd("@StoreID", vRow("StoreID"))
            .SqlParaAdd("@OwnerID", vRow("OwnerID"))
            .SqlParaAdd("@BranchID", vRow("BranchID"))
            .SqlParaAdd("@Memo1", vRow("Memo1"))
            .SqlParaAdd("@Memo2", vRow("Memo2"))
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@MenuID", TransID)
            .SqlParaAdd("@iSave", iSave)
            .SqlParaAdd("@SessionID", SessionID)

            tblResult = .ReturnDataTable()
        End With

        If tblResult.Rows.Count > 0 Then
            vRow("MRowID") = tblResult.Rows(0).Item("MRowID")
            ListRead()
            Return CBool(tblResult.Rows(0).Item("IsReturn"))
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' For example, with iSave 2 and an EntryID already in AD_tblEntry it returns True; with any
    ''' other iSave it returns False without querying.
    ''' </summary>
    Public Function ListExists() As Boolean
        If iSave <> 2 Then
            Return False
        Else
            Dim vRow As DataRow = ListPosition()
            Dim OrderLookupData As DataTable = New DataTable()
            With JS_Common.Js_Svr
                .SqlCmdType = CommandType.Text
                .SqlText = "SELECT EntryID FROM AD_tblEntry WHERE (EntryID=@EntryID)"
                .SqlParaClear()
                .SqlParaAdd("@EntryID", vRow("EntryID"))
                '--------------------------------------
                OrderLookupData = .ReturnDataTable()
            End With
            If OrderLookupData.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        End If
    End Function
    ''' <summary>
    ''' With no rows bound, returns a new detached row that is never added to ListData, so values
    ''' written to it are not kept. If the current row is deleted or detached, AcceptChanges is
    ''' called and the lookup repeats.
    ''' </summary>
    Public Function ListPosition() As DataRow
        If ListBind.Count <= 0 Then
            Return ListData.NewRow()
        Else
            Dim vRow As DataRow = CType(ListBind.Current, DataRowView).Row
            If vRow.RowState = DataRowState.Deleted OrElse vRow.RowState = DataRowState.Detached Then
                ListData.AcceptChanges()
                Return ListPosition()
            Else
                Return vRow
            End If
        End If
    End Function
    ''' <summary>
    ''' EndEdit commits a pending edit first, then each control binding rereads its value from the
    ''' data source.
    ''' </summary>
    Public Sub ListRead()
        ListBind.EndEdit()
        For Each BindObj As Binding In ListBind.CurrencyManager.Bindings
            BindObj.ReadValue()
        Next
    End Sub
    ''' <summary>
    ''' The reverse of ListRead: each control's value is pushed into the bound row.
    ''' </summary>
    Public Sub ListWrite()
        ListBind.EndEdit()
        For Each BindObj As Binding In ListBind.CurrencyManager.Bindings
            BindObj.WriteValue()
        Next
    End Sub
    Public Function ListCount() As Integer
        If ListBind Is Nothing Then Return 0 Else Return ListBind.Count
    End Function
    ''' <summary>
    ''' The print procedure must succeed before the report is shown. KindID "1BH" selects the ".BH"
    ''' report and anything else selects ".SC", so TransID "RT" gives "RT.BH" or "RT.SC".
    ''' </summary>
    Sub ListPrint()
        Dim vRow As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_prtReturn"
            .SqlParaClear()
            .SqlParaAdd("@MRowID", vRow("MRowID"))
            .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
            If .ExecNonQuery() Then
                Dim vKind = IIf(vRow("KindID").Equals("1BH"), ".BH", ".SC")
                Dim vReportID = TransID & vKind
                Dim oPara = New JS_ParaFR With {.ReportID = vReportID}
                JS_ReportShow(oPara)
            End If
        End With
    End Sub


    '//------------------------------------------------------------
    Sub ItemLoad()
        Dim vRow As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spReturnItem_Load"
            .SqlParaClear()
            .SqlParaAdd("@MRowID", vRow("MRowID"))
            .SqlParaAdd("@IsTmp", 0)
            ItemData = .ReturnDataTable()
            ItemBind.DataSource = ItemData
        End With
    End Sub
    ''' <summary>
    ''' Replaces the item lines with those of the linked WR entry, found by WRMRowID, then passes
    ''' the table to JS_FixNull.
    ''' </summary>
    Sub ItemGWR()
        Dim vRow As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spReturnItem_GWR"
            .SqlParaClear()
            .SqlParaAdd("@WRMRowID", vRow("WRMRowID"))
            ItemData = .ReturnDataTable()
            ItemBind.DataSource = ItemData
        End With
        JS_FixNull(ItemData)
    End Sub
    Function ItemSave() As Boolean
        Dim vRow As DataRow = ListPosition()
        '------------------------------------------
        For I As Integer = 0 To ItemData.Rows.Count - 1
            If ItemData.Rows(I).RowState = DataRowState.Deleted Then Continue For
            If ItemData.Rows(I).RowState = DataRowState.Unchanged Then ItemData.Rows(I).SetAdded()
            ItemData.Rows(I)("iRow") = I + 1
            ItemData.Rows(I).EndEdit()
        Next
        '------------------------------------------
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spReturnItem_Save"
            .SqlParaClear()
            .SqlParaAdd("@SessionID", SessionID)
            ' The last argument names the ItemData column for each parameter, while @SessionID
            ' carries a single value for the whole save.
            .SqlParaAdd("@RowID", SqlDbType.VarChar, 15, "RowID")
            .SqlParaAdd("@MRowID", SqlDbType.VarChar, 15, "MRowID")
            .SqlParaAdd("@WRowID", SqlDbType.VarChar, 15, "WRowID")
            .SqlParaAdd("@WStatus", SqlDbType.VarChar, 3, "WStatus")
            .SqlParaAdd("@ItemID", SqlDbType.VarChar, 25, "ItemID")
            .SqlParaAdd("@SeriID", SqlDbType.VarChar, 15, "SeriID")
            .SqlParaAdd("@ItemQty", SqlDbType.Decimal, 18, "ItemQty")
            .SqlParaAdd("@ServiceAmt", SqlDbType.Decimal, 18, "ServiceAmt")
            .SqlParaAdd("@ReturnAmt", SqlDbType.Decimal, 18, "ReturnAmt")
            .SqlParaAdd("@RebateAmt", SqlDbType.Decimal, 18, "RebateAmt")
            .SqlParaAdd("@Remark", SqlDbType.NVarChar, 150, "Remark")
            .SqlParaAdd("@iRow", SqlDbType.Int, 18, "iRow")
            Return .TableSave(ItemData)
        End With
    End Function
    ''' <summary>
    ''' Passes TransID, SessionID and the current header's store, owner and MRowID to
    ''' IM_clsViewInst.ItemBal_Get, and returns its result.
    ''' </summary>
    Function ItemBal_Get() As Boolean
        Dim vRow As DataRow = ListPosition()
        Dim vPara As New IM_clsViewInst
        With vPara
            .TransID = TransID
            .StoreID = vRow("StoreID")
            .OwnerID = vRow("OwnerID")
            .MRowID = vRow("MRowID")
            .SessionID = SessionID
        End With

        Return vPara.ItemBal_Get
    End Function
End Class
