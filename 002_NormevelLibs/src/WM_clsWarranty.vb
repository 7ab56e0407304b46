Imports System.Windows.Forms
Imports Normevel.Svr

''' <summary>
''' Runs warranty stored procedures through the shared server object. ListLoad filters by the
''' transaction, store and owner properties plus a caller-supplied where clause, and exposes the
''' rows through ListBind; ListCalc runs the set procedure.
''' </summary>
Public Class WM_clsWarranty
    Public Property TransID As String = ""
    Public Property StoreID As String = ""
    Public Property OwnerID As String = "" 'Bao hành NSD
    Public Property ListData As New DataTable
    Public Property ListBind As New BindingSource
    Public Sub ListLoad(ByVal _Where As String)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spWarranty_Find"

            ' Clears parameters that earlier calls left on the shared server object.
            .SqlParaClear()
            .SqlParaAdd("@UserID", JS_LoginID)
            .SqlParaAdd("@TransID", TransID)
            .SqlParaAdd("@StoreID", StoreID)
            .SqlParaAdd("@OwnerID", OwnerID)
            .SqlParaAdd("@IsStore", True)
            .SqlParaAdd("@Where", _Where)
            ListData = .ReturnDataTable
            ' ListData now holds a new table, so ListBind is repointed to it; otherwise bound
            ' controls would keep the old rows.
            ListBind.DataSource = ListData
        End With
    End Sub
    Public Sub ListCalc()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spWarranty_Set"

            .SqlParaClear()
            .SqlParaAdd("@SessionID", "")
            .SqlParaAdd("@iSession", 0)

            .ExecNonTrans()
        End With
    End Sub
End Class
