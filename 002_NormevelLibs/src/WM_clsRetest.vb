' Loads retest records for the current store and transaction through the stored procedure
' WM_spRetest_Find into ListData, which ListBind exposes to bound controls. Every other member
' works on the row that ListPosition takes from ListBind's current position: it refreshes that
' row, fills test defaults, saves it, prints it, or loads its detail lines into ItemData through
' ItemBind. All database work shares JS_Common.Js_Svr, and each call sets the command type and
' text, clears the parameters, adds new ones and then executes, in that order, because a parameter
' left from an earlier call would otherwise be sent too.
Imports System.Data
Imports System.Windows.Forms

Public Class WM_clsRetest
    Property SessionID As String
    Property TransID As String = ""
    Property StoreID As String = ""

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
    ''' Sends the login, TransID, StoreID and a WHERE text built by the caller. With IsTemp False
    ''' the result replaces ListData and is bound to ListBind again, which resets the list; with
    ''' IsTemp True only the first returned row goes to JS_UpdateRow with the current row and the
    ''' column name MRowID, and an empty result changes nothing.
    ''' </summary>
    Private Sub ListQuery(_Where As String, IsTemp As Boolean)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spRetest_Find"
            .SqlParaClear()
            .SqlParaAdd("@UserID", JS_Common.JS_LoginID)
            .SqlParaAdd("@TransID", TransID)
            .SqlParaAdd("@StoreID", StoreID)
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
        ' Doubling each single quote keeps the value inside the quoted literal, so O'1 becomes
        ' O''1.
        Dim _Where As String = " WHERE (T.WRowID='" & dr("WRowID").ToString().Replace("'", "''") & "')"
        ListQuery(_Where, True)
    End Sub

    Public Function ListAdd() As DataRow
        Dim dr As DataRow = ListPosition()
        With dr
            ' Defaults are set only while TesterID holds an empty string, so a row that already
            ' has a tester keeps its values; ListRead then shows them in the bound controls.
            If .Item("TesterID").Equals("") Then
                .Item("TestID") = ""
                .Item("TesterID") = JS_Common.JS_LoginID
                .Item("TestedDate") = JS_Common.JS_CurrentDate
            End If
        End With
        ListRead()
        Return dr
    End Function
    Public Function ListSave() As Boolean
        Dim dr As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spRetest_Save"
            .SqlParaClear()
            .SqlParaAdd("@WRowID", dr("WRowID"))
            .SqlParaAdd("@TestID", dr("TestID"))
            .SqlParaAdd("@TesterID", dr("TesterID"))
            .SqlParaAdd("@TestedDate", dr("TestedDate"))
            .SqlParaAdd("@TestedNote", dr("TestedNote"))
            .SqlParaAdd("@MenuID", TransID)
            Return .ExecNonQuery()
        End With
    End Function

    Public Function ListPosition() As DataRow
        ' With an empty list a new detached row of ListData is returned, so callers still get the
        ' table's columns, but values written to it never reach the table.
        If ListBind.Count <= 0 Then Return ListData.NewRow()
        Dim dr As DataRow = CType(ListBind.Current, DataRowView).Row
        ' AcceptChanges drops deleted rows, and the call repeats so the current row is read again.
        If dr.RowState = DataRowState.Deleted OrElse dr.RowState = DataRowState.Detached Then
            ListData.AcceptChanges()
            dr = ListPosition()
        End If
        Return dr
    End Function

    Public Sub ListRead()
        ' EndEdit commits the pending edit of the current item, and then each binding reloads its
        ' control from the row.
        ListBind.EndEdit()
        For Each item As Binding In ListBind.CurrencyManager.Bindings()
            item.ReadValue()
        Next
    End Sub
    Public Sub ListWrite()
        ' After the same commit, each binding writes its control's value into the row, the reverse
        ' of ListRead.
        ListBind.EndEdit()
        For Each item As Binding In ListBind.CurrencyManager.Bindings()
            item.WriteValue()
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
            .SqlText = "WM_prtRetest"
            .SqlParaClear()
            .SqlParaAdd("@WRowID", dr("WRowID"))
            .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
            ' The report, keyed by TransID, is shown only when the print procedure reports
            ' success.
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
            ' CreatorID goes as an empty string here, while WM_clsWork sends the row's own value.
            .SqlParaAdd("@CreatorID", "")
            ItemData = .ReturnDataTable()
            ItemBind.DataSource = ItemData
        End With
    End Sub


End Class
