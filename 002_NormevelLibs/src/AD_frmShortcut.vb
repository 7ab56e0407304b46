' Turns an ID typed into the text box into navigation: Escape cancels the dialog, and Enter sets
' OK and runs Shortcut while a wait form is shown. IDs of two to five characters open a menu by
' that ID, and longer IDs are looked up through a stored procedure whose first row picks the entry
' to show.
#Region " Import "

#End Region
Public Class AD_frmShortcut
#Region " Control "

    Private Sub txtEntryID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEntryID.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        ElseIf e.KeyCode = Keys.Enter Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            JS_Subs.JS_WaitFormShow()
            ' The Finally closes the wait form even if Shortcut throws.
            Try
                Call Shortcut()
            Finally
                JS_Subs.JS_WaitFormClose()
            End Try
        End If
    End Sub

#End Region

#Region " Function "

    Private Sub Shortcut()
        ' Length picks the path: "A" does nothing, "AB12" opens a menu and "123456" goes to the
        ' stored procedure.
        If Me.txtEntryID.Text.Length <= 1 Then Exit Sub
        If Me.txtEntryID.Text.Length <= 5 Then
            Dim oMenu As New JS_MenuAllow
            With oMenu
                .MenuID = Me.txtEntryID.Text
                .MenuName = ""
            End With
            JS_Menu.JS_MenuMdi(oMenu)
        Else
            Dim dt As New DataTable
            With JS_Common.Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "AD_spShortcut"
                .SqlParaClear()
                .SqlParaAdd("@ShortcutID", Me.txtEntryID.Text)
                dt = .ReturnDataTable
            End With
            ' When no row matches, nothing opens, though the dialog result is already OK.
            If dt.Rows.Count = 0 Then Exit Sub
            JS_Subs.JS_ShowEntry(dt.Rows(0)("TransID"), dt.Rows(0)("EntryID"), "")
        End If
    End Sub

#End Region

End Class
