''' <summary>
''' Lets the user browse, add, edit and delete a report's SQL entries held by InfoFR. DataLoad
''' reloads the data and sets iStatus to 1 when rows exist, else 0. Add sets iStatus to 2 and Edit
''' to 3. Load must call DataLoad before DataBind, then restore the caller's Position. Save and
''' Delete reload only when InfoFR reports success.
''' </summary>
Public Class FR_frmReportSql
    Public Property InfoFR As FR_spReportList
    Public Property Position As Integer = -1
    Private Sub DataLoad()
        Me.InfoFR.SqlLoad(True)
        Me.JS_ActionBar1.DataSource = InfoFR.SqlBind
        If Me.InfoFR.SqlData.Rows.Count > 0 Then
            iStatus = 1
        Else
            iStatus = 0
        End If
    End Sub
    Private Sub DataBind()
        Me.txtDataID.DataBindings.Add(New Binding("Text", Me.InfoFR.SqlBind, "DataID", True))
        Me.txtSQLQuery.DataBindings.Add(New Binding("Text", Me.InfoFR.SqlBind, "SQLQuery", True))
        Me.chkIsPivot.DataBindings.Add(New Binding("Checked", Me.InfoFR.SqlBind, "IsPivot", True))
        Me.nudiRowID.DataBindings.Add(New Binding("Value", Me.InfoFR.SqlBind, "iRowID", True))
    End Sub
    Private Function BefSave() As Boolean
        Dim iError As Boolean
        JS_ErrorPro.Clear()
        Me.chkIsPivot.Focus()
        iError = JS_ErrorValidate(txtDataID, "")
        ' Or, unlike OrElse, runs both checks even after the first one fails.
        iError = iError Or JS_ErrorValidate(Me.txtSQLQuery, "")
        If iError Then Return Not iError
        Return True
    End Function

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        MenuAllow.IsAdd = True
        MenuAllow.IsEdit = True
        MenuAllow.IsDel = True
        DataLoad()
        DataBind()
        ' Set after binding so the bound controls show the row the caller picked.
        Me.InfoFR.SqlBind.Position = Me.Position
    End Sub

    Private Sub JS_ActionBar1_ClickAdd(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickAdd
        iStatus = 2
        Me.InfoFR.SqlAdd()
        Me.txtSQLQuery.Focus()
    End Sub

    Private Sub JS_ActionBar1_ClickDel(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickDel
        With Me.InfoFR
            ' A failed delete leaves data and iStatus unchanged.
            If .SqlDel() Then DataLoad()
        End With
    End Sub

    Private Sub JS_ActionBar1_ClickEdit(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickEdit
        iStatus = 3
        Me.txtDataID.Focus()
    End Sub

    Private Sub JS_ActionBar1_ClickSave(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSave
        If Not BefSave() Then Exit Sub
        With Me.InfoFR
            If .SqlSave Then DataLoad()
        End With
    End Sub

    Private Sub JS_ActionBar1_ClickUndo(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickUndo
        ' Undo reloads the data, which drops pending changes and resets iStatus to 0 or 1.
        DataLoad()
    End Sub

    Private Sub JS_ActionBar1_StatusChanged(Sender As Object, e As EventArgs) Handles JS_ActionBar1.StatusChanged
        ' The query box is editable only while adding (2) or editing (3).
        Me.txtSQLQuery.Enabled = IIf(iStatus > 1, True, False)
    End Sub
End Class
