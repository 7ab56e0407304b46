''' <summary>
''' Runs up to three database stored procedures, chosen by the shrink, backup and
''' balance-calculation check boxes, when the print bar is clicked. Each helper resets the shared
''' JS_Common.Js_Svr command to a stored-procedure call and returns its ExecNonTrans result. The
''' click handler combines these results into a single success flag and sets a status message.
''' </summary>
Public Class AD_frmDataMaint
    Private Function Shrink()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spExecMaint"
            .SqlParaClear()
            Return .ExecNonTrans
        End With
    End Function
    Private Function Backup()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spExecBackup"
            .SqlParaClear()
            .SqlParaAdd("@FileBak", "")
            Return .ExecNonTrans
        End With
    End Function
    Private Function CalcBal()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spExecBalCalc"
            .SqlParaClear()
            Return .ExecNonTrans
        End With
    End Function
    Private Sub JS_PrintBar1_ClickPrint(sender As Object, e As EventArgs) Handles JS_PrintBar1.ClickPrint
        Dim ok As Boolean = True
        If chkShrink.Checked Then ok = CBool(Shrink())
        ' Backup() sits left of AndAlso, so it still runs after an earlier failure. Only the flag
        ' stays false: if Shrink gives False and Backup gives True, ok remains False.
        If chkBackup.Checked Then ok = CBool(Backup()) AndAlso ok
        If chkCalcBal.Checked Then ok = CBool(CalcBal()) AndAlso ok
        ' The dialog closes with OK only if every checked task succeeded. With nothing checked, ok
        ' stays True.
        If Not ok Then
            JS_Funs.JS_SetStatus("Bảo trì Data không thành công.")
            Exit Sub
        End If
        JS_Funs.JS_SetStatus("Đã thực hiện bảo trì Data.")
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
End Class
