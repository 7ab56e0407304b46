' A dialog for replacing one entry key (EntryID1) with a new one (EntryID2) for a menu row, where
' the caller sets the public properties before showing it. On save, the typed key and delete flag
' are copied into properties, checked for emptiness and duplicates, then sent to a stored
' procedure. The dialog returns OK only when that call reports success.
Option Compare Text
Public Class AD_frmChangeKey
    Public Property MenuID As String
    Public Property MenuName As String
    Public Property MRowID As String
    Public Property EntryID1 As String
    Public Property EntryID2 As String
    ''' <summary>
    ''' Applied as the maximum length of the new-key box on load.
    ''' </summary>
    Public Property MaxLen As Integer = 30
    Public Property IsDel As Boolean
    Public Property IsCL As Boolean

#Region "Method"
    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        iStatus = 3
        ' The delete checkbox is shown only when IsCL is True.
        chkIsDel.Visible = IsCL
        grbCL.Text = MenuName
        txtEntryID1.Text = EntryID1
        ' The new-key box starts out holding the current key.
        txtEntryID2.Text = EntryID1
        txtEntryID2.Properties.MaxLength = MaxLen
        JS_ActionBar1.SaveEnable = True
        JS_ActionBar1.CloseEnable = True
    End Sub

    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtEntryID2.Focus()
    End Sub

    Private Sub JS_ActionBar1_ClickSave(sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSave
        JS_ActionBar1.SaveEnable = True
        ' EntryID2 must be set before CheckDup and RunSP, which both read this property.
        EntryID2 = CStr(txtEntryID2.Text)
        IsDel = chkIsDel.Checked
        JS_Common.JS_ErrorPro.Clear()
        If JS_Funs.JS_ErrorValidate(txtEntryID2, "") = True Then
            Exit Sub
        End If
        ' With delete checked, the duplicate check is skipped, because AndAlso does not evaluate
        ' CheckDup.
        If chkIsDel.Checked = False AndAlso CheckDup() = True Then
            JS_Common.JS_ErrorPro.SetError(txtEntryID2, "Mã này đã tồn tại. Anh/Chị vui lòng kiểm tra lại")
            JS_Common.JS_ErrorPro.SetIconAlignment(txtEntryID2, ErrorIconAlignment.MiddleLeft)
            txtEntryID2.Focus()
            Exit Sub
        End If
        If RunSP() = True Then
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Function CheckDup() As Boolean
        Dim bRes As Boolean = False
        Dim dt As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spChangeKey_Chk"
            .SqlParaClear()
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@MRowID", MRowID)
            .SqlParaAdd("@EntryID2", EntryID2)
            dt = .ReturnDataTable()
        End With
        If dt.Rows.Count > 0 Then
            ' Only the first row's iCount is read, so a value of 1 or more counts as a duplicate,
            ' and no rows counts as none.
            If dt.Rows(0).Item("iCount") > 0 Then
                bRes = True
            End If
        End If
        Return bRes
    End Function

    Private Function RunSP() As Boolean
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spChangeKey_Run"
            .SqlParaClear()
            .SqlParaAdd("@UserID", JS_Common.JS_LoginID)
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@MRowID", MRowID)
            .SqlParaAdd("@EntryID1", EntryID1)
            .SqlParaAdd("@EntryID2", EntryID2)
            .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
            ' Only a True result here makes the save handler close the dialog with OK.
            Return .ExecNonQuery()
        End With
    End Function
#End Region
End Class
