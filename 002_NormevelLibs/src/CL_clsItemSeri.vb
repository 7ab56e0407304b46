' Manages item serial records in a table bound through a BindingSource, and moves rows to and from
' the database through stored procedures on the shared JS_Common.Js_Svr object. ListLoad or
' ListImp fill ListData and rebind ListBind. ListAdd and ListCopy create rows and move the binding
' to the end. ListSave, ListDel and ListExists act on the row that ListPosition picks. Each server
' call resets the command type, text and parameters first, because the same Js_Svr object is used
' by every list class here. ListRead and ListWrite keep the bound controls and the current row in
' step.
Imports System.Windows.Forms
Imports Normevel.Svr

Public Class CL_clsItemSeri
    Public Property ListData As New DataTable
    Public Property ListBind As New BindingSource
    Public Property MenuID As String
    Public Property iSave As Byte
    Sub ListLoad(_Where As String)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spItemSeri_Find"
            .SqlParaClear()
            .SqlParaAdd("@Where", _Where)
            ' ListData is replaced rather than refilled, so any reference to the previous table
            ' goes stale; the next line points the binding at the new one.
            ListData = .ReturnDataTable
            ListBind.DataSource = ListData
        End With
    End Sub

    Function ListAdd() As DataRow
        Dim curRow As DataRow = ListData.NewRow
        With curRow
            .Item("SeriID") = ""
            .Item("ItemID") = ""
            .Item("SeriNo") = ""
            .Item("SoldDate") = JS_Common.JS_CurrentDate
            .Item("ExpDate") = JS_Common.JS_CurrentDate
            .Item("SoldEntry") = ""
        End With
        ' Adding the row and then calling MoveLast puts the binding on the new row, and ListRead
        ' then shows its blank defaults in the bound controls.
        ListData.Rows.Add(curRow)
        ListBind.MoveLast()
        ListRead()
        Return curRow
    End Function

    Function ListCopy() As DataRow
        Dim curRow As DataRow
        curRow = JS_Subs.JS_CopyRow(ListData, ListBind.Position)
        With curRow
            ' The key is blanked on the copy; ListSave sends it and then stores whatever SeriID
            ' the procedure returns.
            .Item("SeriID") = ""
        End With
        ListBind.MoveLast()
        ListRead()
        Return curRow
    End Function

    Function ListDel() As Boolean
        Dim curRow As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spItemSeri_Del"
            .SqlParaClear()
            .SqlParaAdd("@SeriID", curRow("SeriID"))
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            ' Only the server record is removed; the row stays in ListData until the list is
            ' loaded again.
            Return .ExecNonQuery
        End With
    End Function

    Function ListSave() As Boolean
        Dim dtSave As New DataTable
        Dim curRow As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spItemSeri_Save"
            .SqlParaClear()
            .SqlParaAdd("@SeriID", curRow("SeriID"))
            .SqlParaAdd("@ItemID", curRow("ItemID"))
            .SqlParaAdd("@SeriNo", curRow("SeriNo"))
            .SqlParaAdd("@ExpDate", curRow("ExpDate"))
            .SqlParaAdd("@SoldDate", curRow("SoldDate"))
            .SqlParaAdd("@SoldEntry", curRow("SoldEntry"))
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@iSave", iSave)
            dtSave = .ReturnDataTable
        End With

        ' An empty result leaves the row's SeriID unchanged and counts as a failed save.
        If dtSave.Rows.Count > 0 Then
            ' Writing the returned key back into the row means a later save of the same row sends
            ' that SeriID.
            curRow("SeriID") = dtSave.Rows(0)("SeriID")

            ListRead()
            Return CBool(dtSave.Rows(0)("IsReturn"))
        Else
            Return False
        End If

    End Function

    Sub ListImp()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spItemSeri_Imp"
            .SqlParaClear()
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
            ListData = .ReturnDataTable
            ListBind.DataSource = ListData
        End With
    End Sub

    Function ListExists() As Boolean
        ' Any other mode skips the lookup; for example, iSave 1 returns False at once.
        If iSave <> 2 Then Return False
        Dim curRow As DataRow = ListPosition()
        Dim nTable As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            ' A duplicate is the same ItemID with the same SeriNo; the same SeriNo under another
            ' item does not match.
            .SqlText = "SELECT ItemID FROM CL_tblItemSeri WHERE ((ItemID=@ItemID) AND (SeriNo=@SeriNo))"
            .SqlParaClear()
            .SqlParaAdd("@ItemID", curRow("ItemID"))
            .SqlParaAdd("@SeriNo", curRow("SeriNo"))
            nTable = .ReturnDataTable
        End With
        If nTable.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    Function ListPosition() As DataRow
        If ListData.Rows.Count > 0 Then
            Dim _Row As DataRow = CType(ListBind.Current, DataRowView).Row
            ' A deleted or detached current row cannot be used, so AcceptChanges commits the
            ' table, which drops deleted rows, and the lookup runs again.
            If _Row.RowState = DataRowState.Deleted OrElse _Row.RowState = DataRowState.Detached Then
                ListData.AcceptChanges()
                Return ListPosition()
            Else
                Return _Row
            End If
        Else
            ' With no rows, this returns a fresh row that is not added to the table, so callers
            ' read its default column values.
            Return ListData.NewRow()
        End If
    End Function

    Sub ListRead()
        ListBind.EndEdit()
        For Each nBinding As Binding In ListBind.CurrencyManager.Bindings
            ' ReadValue pulls each field from the data source into its control.
            nBinding.ReadValue()
        Next
    End Sub

    Sub ListWrite()
        ListBind.EndEdit()
        For Each nBinding As Binding In ListBind.CurrencyManager.Bindings
            ' WriteValue pushes control values into the row; calling this before ListSave makes
            ' pending edits reach the procedure parameters.
            nBinding.WriteValue()
        Next
    End Sub

    Function ListCount() As Integer
        ' Returns 0 when ListData has been set to Nothing.
        Return If(ListData Is Nothing, 0, ListData.Rows.Count)
    End Function

    Sub ListPrint()
        Dim nReport As New JS_ParaFR
        With nReport
            .ReportID = "CLR"

        End With
        JS_Menu.JS_ReportShow(nReport)
    End Sub

End Class
