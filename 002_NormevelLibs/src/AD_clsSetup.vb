''' <summary>
''' Reads and writes setup values for the branch in JS_Common.JS_BranchID through stored procedures
''' on the shared server object. DataGet copies the first returned row into the properties. DataSave
''' sends them back and returns ExecNonQuery's result.
''' </summary>
Public Class AD_clsSetup
    Public Property PeriodID1 As String = ""
    Public Property PeriodID2 As String = ""
    Public Property MStoreID As String = ""
    Public Property ReturnDay As Byte = 3
    Public Property WeekOff As Byte = 2
    Public Sub DataGet()
        Dim dt As DataTable = New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spSetup_Load"
            .SqlParaClear()
            .SqlParaAdd("@BranchID", JS_Common.JS_BranchID)
            dt = .ReturnDataTable
        End With
        ' With no row returned, the initial values stay, for example ReturnDay 3 and WeekOff 2.
        ' Extra rows are ignored.
        If dt.Rows.Count > 0 Then
            PeriodID1 = dt.Rows(0).Item("PeriodID1")
            PeriodID2 = dt.Rows(0).Item("PeriodID2")
            MStoreID = dt.Rows(0).Item("MStoreID")
            ReturnDay = dt.Rows(0).Item("ReturnDay")
            WeekOff = dt.Rows(0).Item("WeekOff")
        End If
    End Sub
    Public Function DataSave() As Boolean
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spSetup_Save"
            .SqlParaClear()
            .SqlParaAdd("@BranchID", JS_Common.JS_BranchID)
            .SqlParaAdd("@PeriodID1", PeriodID1)
            .SqlParaAdd("@PeriodID2", PeriodID2)
            .SqlParaAdd("@MStoreID", MStoreID)
            .SqlParaAdd("@ReturnDay", ReturnDay)

            Return .ExecNonQuery()
        End With
    End Function
End Class
