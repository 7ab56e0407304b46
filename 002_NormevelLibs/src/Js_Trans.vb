''' <summary>
''' Loads, looks up and saves transaction setup rows through stored procedures on the shared
''' JS_Common.Js_Svr. DataLoad fills ListData and binds it to ListBind, and DataSave writes that
''' same table back, so DataSave depends on an earlier DataLoad. DataGet fills TransID and CodeID
''' for a single transaction and does not touch the list.
''' </summary>
Public Class JS_Trans
    Public Property TransID As String
    Public Property CodeID As String
    Public Property ListData As New DataTable
    Public Property ListBind As New BindingSource
    Public Sub New()
        TransID = ""
        CodeID = ""
    End Sub
    Public ReadOnly Property Clone As JS_Trans
        Get
            ' MemberwiseClone is shallow, so the clone shares the same ListData and ListBind
            ' objects as the original.
            Return CType(Me.MemberwiseClone(), JS_Trans)
        End Get
    End Property
    Public Sub DataLoad()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spTransSetup_Load"
            .SqlParaClear()
            ListData = .ReturnDataTable()
            ' Each load replaces ListData with a new table, so the binding is repointed to it.
            ListBind.DataSource = ListData
        End With
    End Sub

    Public Sub DataGet(_TransID As String)
        TransID = _TransID
        Dim dt As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spTransSetup_Get"
            .SqlParaClear()
            .SqlParaAdd("@TransID", TransID)
            dt = .ReturnDataTable()
        End With
        ' With no matching row, TransID keeps the passed value and CodeID keeps its previous
        ' value.
        If dt.Rows.Count > 0 Then
            TransID = dt.Rows(0)!TransID
            CodeID = dt.Rows(0)!CodeID
        End If
    End Sub
    Public Function DataSave() As Boolean
        For i As Integer = 0 To ListData.Rows.Count - 1
            If ListData.Rows(i).RowState = DataRowState.Deleted Then Continue For
            ' Unchanged rows are marked Added, so every non-deleted row is sent to the save
            ' procedure, not only the edited ones.
            If ListData.Rows(i).RowState = DataRowState.Unchanged Then ListData.Rows(i).SetAdded()
            ListData.Rows(i).EndEdit()
        Next
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spTransSetup_Save"
            .SqlParaClear()
            ' Each parameter is filled per row from the named ListData column, so the table must
            ' contain TransID, AutoID and CodeID columns.
            .SqlParaAdd("@TransID", SqlDbType.VarChar, 5, "TransID")
            .SqlParaAdd("@AutoID", SqlDbType.VarChar, 5, "AutoID")
            .SqlParaAdd("@CodeID", SqlDbType.VarChar, 3, "CodeID")
            Return .TableSave(ListData)
        End With
    End Function

End Class
