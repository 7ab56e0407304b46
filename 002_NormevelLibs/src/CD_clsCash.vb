' Keeps a list of cash headers and a table of their detail lines, each held in a DataTable and
' shown through a BindingSource, and reads and writes them through stored procedures on the shared
' JS_Common.Js_Svr object. Each database call clears and rebuilds that object's parameters before
' running. Most header and detail methods act on the row returned by ListPosition, so ListBind
' must already sit on the intended header. ListRead and ListWrite move values between bound
' controls and that row. The same SessionID is sent when saving headers, saving detail lines and
' loading debt lines.
Imports FastReport
Imports Normevel.Svr
Imports FastReport.Utils

Public Class CD_clsCash
    Public Property SessionID As String

    Public Property TransID As String = ""

    Public Property iSave As Byte

    Public Property ListData As DataTable
    Public Property ListBind As BindingSource


    Public Property DetailData As DataTable

    Public Property DetailBind As New BindingSource


    Public Sub New()
        ListData = New DataTable
        DetailData = New DataTable
        ListBind = New BindingSource

        DetailBind = New BindingSource


    End Sub
    ''' <summary>
    ''' With IsTemp False the result replaces ListData and is rebound to ListBind. With IsTemp True
    ''' only the first returned row is copied into the current row, matched on MRowID, and an empty
    ''' or Nothing result leaves that row as it is.
    ''' </summary>
    Private Sub ListQuery(_Where As String, IsTemp As Boolean)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CD_spCash_Find"
            .SqlParaClear()
            .SqlParaAdd("@UserID", JS_Common.JS_LoginID)
            .SqlParaAdd("@TransID", TransID)
            .SqlParaAdd("@Where", _Where)
            If IsTemp Then
                Dim ltmp As New DataTable
                ltmp = .ReturnDataTable
                If Not ltmp Is Nothing AndAlso ltmp.Rows.Count > 0 Then
                    JS_Subs.JS_UpdateRow(ltmp.Rows(0), Me.ListPosition, "MRowID")
                End If

            Else
                ListData = .ReturnDataTable
                ListBind.DataSource = ListData
            End If
        End With
    End Sub

    Public Sub ListLoad(_Where As String)
        ListQuery(_Where, False)
    End Sub

    Public Sub ListEdit()
        Dim mRow As DataRow = ListPosition()
        ' Single quotes are doubled so the value stays inside the quoted literal of the WHERE
        ' text; an MRowID of O'1 becomes 'O''1'.
        Dim _Where As String = " WHERE (G.MRowID='" & Replace(mRow("MRowID").ToString(), "'", "''") & "')"
        ListQuery(_Where, True)
    End Sub

    ''' <summary>
    ''' The fixed starting values are set first and JS_Defaults.ListSet runs after them, so its
    ''' defaults can replace them. MoveLast makes the new row current, and ListRead refreshes the
    ''' bound controls.
    ''' </summary>
    Public Function ListAdd() As DataRow
        Dim mRow As DataRow = ListData.NewRow
        With mRow
            .Item("MRowID") = ""
            .Item("EntryID") = ""
            .Item("EntryDate") = JS_Common.JS_CurrentDate
            .Item("ObjectID") = ""
            .Item("BranchID") = JS_Common.JS_BranchID
            .Item("TransID") = TransID
            .Item("Contact") = ""
            .Item("Memo1") = ""
            .Item("Memo2") = ""
            .Item("iClosed") = 0

            .Item("CreatorID") = JS_Common.JS_LoginID
        End With

        JS_Common.JS_Defaults.ListSet(mRow, TransID, "List")

        ListData.Rows.Add(mRow)
        ListBind.MoveLast()
        ListRead()
        Return mRow
    End Function

    ''' <summary>
    ''' Copies the party, branch, transaction type, contact and memos of the current row, but gives
    ''' empty ids, today's date and an open state. ListSet defaults are not applied to copies.
    ''' </summary>
    Public Function ListCopy() As DataRow
        Dim erow As DataRow, mRow As DataRow = ListPosition()
        erow = ListData.NewRow
        With erow
            .Item("MRowID") = ""
            .Item("EntryID") = ""
            .Item("EntryDate") = JS_Common.JS_CurrentDate
            .Item("ObjectID") = mRow("ObjectID")
            .Item("BranchID") = mRow("BranchID")
            .Item("TransID") = mRow("TransID")
            .Item("Contact") = mRow("Contact")
            .Item("Memo1") = mRow("Memo1")
            .Item("Memo2") = mRow("Memo2")
            .Item("iClosed") = 0
            .Item("CreatorID") = JS_Common.JS_LoginID
        End With

        ListData.Rows.Add(erow)
        ListBind.MoveLast()
        ListRead()
        Return erow
    End Function

    ''' <summary>
    ''' Fills the current header from the entry with transaction type "WT". Memo2 receives that
    ''' entry's EntryID, which links the two. If nothing is found the header does not change.
    ''' ListData must have a Mobile column.
    ''' </summary>
    Public Sub ListGWT(_EntryID As String)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spEntry_Get"
            .SqlParaClear()
            .SqlParaAdd("@EntryID", _EntryID)
            .SqlParaAdd("@TransID", "WT")
            Dim erow As DataTable = New DataTable
            erow = .ReturnDataTable
            If erow.Rows.Count > 0 Then
                Dim lRow As DataRow = erow.Rows(0)
                With ListPosition()
                    .Item("ObjectID") = lRow("ObjectID")
                    .Item("Contact") = lRow("Contact")
                    .Item("Mobile") = lRow("Mobile")
                    .Item("Memo1") = lRow("Memo1")
                    .Item("Memo2") = lRow("EntryID")
                End With
                ListRead()
            End If
        End With
    End Sub


    ''' <summary>
    ''' Returns the ExecNonQuery result. The row stays in ListData, so the caller must reload or
    ''' remove it.
    ''' </summary>
    Public Function ListDel() As Boolean
        Dim mRow As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CD_spCash_Del"
            .SqlParaClear()
            .SqlParaAdd("@MRowID", mRow("MRowID"))
            .SqlParaAdd("@MenuID", TransID)
            .SqlParaAdd("@UserID", JS_Common.JS_LoginID)
            ListDel = .ExecNonQuery()
        End With
    End Function

    ''' <summary>
    ''' A new header has an empty MRowID. The id that comes back is written into the row so later
    ''' saves and detail loads use the server key.
    ''' </summary>
    Public Function ListSave() As Boolean
        Dim mRow As DataRow = ListPosition(), rTable As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CD_spCash_Save"
            .SqlParaClear()
            .SqlParaAdd("@MRowID", mRow("MRowID"))
            .SqlParaAdd("@EntryID", mRow("EntryID"))
            .SqlParaAdd("@EntryDate", mRow("EntryDate"))
            .SqlParaAdd("@ObjectID", mRow("ObjectID"))
            .SqlParaAdd("@BranchID", mRow("BranchID"))
            .SqlParaAdd("@TransID", mRow("TransID"))
            .SqlParaAdd("@Contact", mRow("Contact"))
            .SqlParaAdd("@Memo1", mRow("Memo1"))
            .SqlParaAdd("@Memo2", mRow("Memo2"))
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@MenuID", TransID)
            .SqlParaAdd("@iSave", iSave)
            .SqlParaAdd("@SessionID", SessionID)

            rTable = .ReturnDataTable
        End With
        ' The result is the IsReturn flag of the first returned row, and no row counts as failure.
        If rTable.Rows.Count > 0 Then
            mRow("MRowID") = rTable.Rows(0)("MRowID")
            ListRead()
            Return CBool(rTable.Rows(0)("IsReturn"))
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' True only when iSave is 2 and the current EntryID already exists in AD_tblEntry. It returns
    ''' False in every other mode.
    ''' </summary>
    Public Function ListExists() As Boolean
        If iSave <> 2 Then Return False
        Dim mRow As DataRow = ListPosition(), rTable As DataTable = New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT EntryID FROM AD_tblEntry WHERE (EntryID=@EntryID)"
            .SqlParaClear()
            .SqlParaAdd("@EntryID", mRow("EntryID"))
            rTable = .ReturnDataTable
        End With
        If rTable.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' With an empty list this returns a new row that is never added to ListData, so values written
    ''' to it are not kept. For a deleted row, AcceptChanges commits the deletion so the binding
    ''' moves to another row, and the call then runs again on that row.
    ''' </summary>
    Public Function ListPosition() As DataRow

        If ListBind.Count <= 0 Then Return ListData.NewRow

        Dim eRow = CType(ListBind.Current, DataRowView).Row
        If eRow.RowState = DataRowState.Deleted Or eRow.RowState = DataRowState.Detached Then
            ListData.AcceptChanges()
            eRow = ListPosition()
        End If
        Return eRow
    End Function

    ''' <summary>
    ''' EndEdit commits any pending edit first, then each control binding reloads its value from the
    ''' current row.
    ''' </summary>
    Public Sub ListRead()
        ListBind.EndEdit()
        For Each bind As Binding In ListBind.CurrencyManager.Bindings
            bind.ReadValue()
        Next
    End Sub

    ''' <summary>
    ''' Same order as ListRead, but each control pushes its value into the row.
    ''' </summary>
    Public Sub ListWrite()
        ListBind.EndEdit()
        For Each bind As Binding In ListBind.CurrencyManager.Bindings
            bind.WriteValue()
        Next
    End Sub
    ''' <summary>
    ''' Guards against a Nothing binding, although the constructor always creates one.
    ''' </summary>
    Public Function ListCount() As Integer
        If ListBind Is Nothing Then Return 0
        Return ListBind.Count
    End Function

    ''' <summary>
    ''' The procedure prepares report data for the current header and output name. The report opens
    ''' only when that call returns True, with the amount spelled out in words as option text.
    ''' </summary>
    Public Sub ListPrint(_Amount As Decimal)
        Dim mRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CD_prtCash"
            .SqlParaClear()
            .SqlParaAdd("@MRowID", mRow("MRowID"))
            .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
            If .ExecNonQuery Then
                JS_Menu.JS_ReportShow(New JS_ParaFR With {.ReportID = TransID, .OptionText = JS_Funs.JS_MoneyByWord(_Amount)})
            End If
        End With
    End Sub


    ''' <summary>
    ''' Replaces DetailData with the lines of the current header and rebinds, so unsaved detail
    ''' edits are lost.
    ''' </summary>
    Public Sub DetailLoad()
        Dim mRow As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CD_spCashDetail_Load"
            .SqlParaClear()
            .SqlParaAdd("@MRowID", mRow("MRowID"))
            .SqlParaAdd("@IsTmp", 0)
            DetailData = .ReturnDataTable

            DetailBind.DataSource = DetailData
        End With
    End Sub
    ''' <summary>
    ''' iRow follows table position counted from 1. Deleted rows are skipped but still use an index,
    ''' so kept rows at positions 0 and 2 get iRow 1 and 3. Unchanged rows are marked Added so
    ''' TableSave sends every row that is not deleted, not just edited ones.
    ''' </summary>
    Public Function DetailSave() As Boolean
        Dim mRow As DataRow = ListPosition
        Dim Idx As Integer
        For Idx = 0 To DetailData.Rows.Count - 1
            If DetailData.Rows(Idx).RowState = DataRowState.Deleted Then Continue For
            If DetailData.Rows(Idx).RowState = DataRowState.Unchanged Then
                DetailData.Rows(Idx).SetAdded()
            End If
            DetailData.Rows(Idx).Item("iRow") = Idx + 1
            DetailData.Rows(Idx).EndEdit()
        Next

        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CD_spCashDetail_Save"
            .SqlParaClear()
            .SqlParaAdd("@SessionID", SessionID)

            ' Each parameter takes its value from the named DataTable column of the row being
            ' saved.
            .SqlParaAdd("@RowID", SqlDbType.VarChar, 15, "RowID")
            .SqlParaAdd("@WRowID", SqlDbType.VarChar, 15, "WRowID")
            .SqlParaAdd("@Amount", SqlDbType.Decimal, 18, "Amount")
            .SqlParaAdd("@PRID", SqlDbType.VarChar, 10, "PRID")
            .SqlParaAdd("@Remark", SqlDbType.NVarChar, 150, "Remark")
            .SqlParaAdd("@iRow", SqlDbType.Int, 18, "iRow")
            Return .TableSave(DetailData)
        End With
    End Function
    ''' <summary>
    ''' Adds a blank line with zero amount. WRID is set here, but DetailSave does not send it.
    ''' </summary>
    Public Function DetailNew() As DataRow
        Dim dRow As DataRow = DetailData.NewRow
        With dRow
            .Item("RowID") = ""
            .Item("WRowID") = ""
            .Item("Amount") = 0
            .Item("PRID") = ""
            .Item("Remark") = ""
            .Item("iRow") = 0

            .Item("WRID") = ""
        End With
        DetailData.Rows.Add(dRow)
        Return dRow
    End Function
    ''' <summary>
    ''' When IsAppend is set, the returned rows are merged into the existing lines, keeping pending
    ''' changes and ignoring columns DetailData lacks. Otherwise they replace the table. JS_FixNull
    ''' then runs over the whole table, old rows included.
    ''' </summary>
    Public Sub DetailDebt(IsAppend As Boolean)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CD_spCashDetail_Debt"
            .SqlParaClear()
            .SqlParaAdd("@SessionID", SessionID)

            If IsAppend Then
                Dim TmpTable As New DataTable
                TmpTable = .ReturnDataTable
                DetailData.Merge(TmpTable, True, MissingSchemaAction.Ignore)
            Else
                DetailData = .ReturnDataTable
            End If



            DetailBind.DataSource = DetailData
        End With

        JS_Subs.JS_FixNull(DetailData)


    End Sub
    ''' <summary>
    ''' Replaces all detail lines with those drawn from the given entry, filtered by this TransID
    ''' and the current header's BranchID.
    ''' </summary>
    Public Sub DetailGWT(_EntryID As String)
        Dim mRow As DataRow = ListPosition()

        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CD_spCashDetail_GWT"
            .SqlParaClear()
            .SqlParaAdd("@EntryID", _EntryID)
            .SqlParaAdd("@TransID", TransID)
            .SqlParaAdd("@BranchID", mRow("BranchID"))

            DetailData = .ReturnDataTable
            DetailBind.DataSource = DetailData
        End With
        JS_Subs.JS_FixNull(DetailData)
    End Sub
End Class
