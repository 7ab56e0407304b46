''' <summary>
''' Holds the title and signer lines for a report identified by MRowID and loads, saves or deletes
''' them in FR_tblFastReportSign. The constructor and IniSign set every text field to an empty
''' string and CreatedDate to the current time. DataGet overwrites these from the stored row when
''' one exists and otherwise resets them to the defaults. IsCustom tells callers which case applied,
''' and it is True only after DataGet has found a row.
''' </summary>
Public Class FR_clsFastReportSign
    Public Property MRowID As String
    Public Property ReportTitle As String
    Public Property Title1 As String
    Public Property Title2 As String
    Public Property Title3 As String
    Public Property Title4 As String
    Public Property Title5 As String
    Public Property Signer1 As String
    Public Property Signer2 As String
    Public Property Signer3 As String
    Public Property Signer4 As String
    Public Property Signer5 As String
    Public Property CreatorID As String
    Public Property CreatedDate As Date
    Public Property IsCustom As Boolean

    Public Sub New()
        IniSign()
    End Sub

    Private Sub IniSign()
        Me.ReportTitle = ""
        Me.Title1 = ""
        Me.Title2 = ""
        Me.Title3 = ""
        Me.Title4 = ""
        Me.Title5 = ""
        Me.Signer1 = ""
        Me.Signer2 = ""
        Me.Signer3 = ""
        Me.Signer4 = ""
        Me.Signer5 = ""
        Me.CreatorID = ""
        Me.CreatedDate = Now
        Me.IsCustom = False
    End Sub

    Public Sub DataGet()
        Dim _Row As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT * FROM FR_tblFastReportSign WHERE (MRowID=@MRowID)"
            .SqlParaClear()
            .SqlParaAdd("@MRowID", Me.MRowID)
            _Row = .ReturnDataTable
        End With
        ' Only the first row for MRowID is used; when there is none, IniSign clears values left
        ' from an earlier lookup so they are not carried over to this report.
        If _Row.Rows.Count > 0 Then
            Me.Title1 = _Row.Rows(0).Item("Title1")
            Me.ReportTitle = _Row.Rows(0).Item("ReportTitle")
            Me.Title2 = _Row.Rows(0).Item("Title2")
            Me.Title3 = _Row.Rows(0).Item("Title3")
            Me.Title4 = _Row.Rows(0).Item("Title4")
            Me.Title5 = _Row.Rows(0).Item("Title5")
            Me.Signer1 = _Row.Rows(0).Item("Signer1")
            Me.Signer2 = _Row.Rows(0).Item("Signer2")
            Me.Signer3 = _Row.Rows(0).Item("Signer3")
            Me.Signer4 = _Row.Rows(0).Item("Signer4")
            Me.Signer5 = _Row.Rows(0).Item("Signer5")
            Me.CreatorID = _Row.Rows(0).Item("CreatorID")
            Me.CreatedDate = _Row.Rows(0).Item("CreatedDate")
            Me.IsCustom = True
        Else
            Me.IniSign()
        End If
    End Sub

    ''' <summary>
    ''' Removes the stored lines for MRowID; the object's own fields keep their values until DataGet
    ''' runs again.
    ''' </summary>
    Public Function DataDel() As Boolean
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "FR_spFastReportSign_Del"
            .SqlParaClear()
            .SqlParaAdd("@MRowID", Me.MRowID)
            Return .ExecNonQuery()
        End With
    End Function

    ''' <summary>
    ''' CreatorID is taken from the logged-in user rather than from the CreatorID property, and
    ''' CreatedDate and IsCustom are not sent; the procedure receives only MRowID, the report title
    ''' and the title and signer lines.
    ''' </summary>
    Public Function DataSave() As Boolean
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "FR_spFastReportSign_Save"
            .SqlParaClear()
            .SqlParaAdd("@MRowID", Me.MRowID)
            .SqlParaAdd("@ReportTitle", Me.ReportTitle)
            .SqlParaAdd("@Title1", Me.Title1)
            .SqlParaAdd("@Title2", Me.Title2)
            .SqlParaAdd("@Title3", Me.Title3)
            .SqlParaAdd("@Title4", Me.Title4)
            .SqlParaAdd("@Title5", Me.Title5)
            .SqlParaAdd("@Signer1", Me.Signer1)
            .SqlParaAdd("@Signer2", Me.Signer2)
            .SqlParaAdd("@Signer3", Me.Signer3)
            .SqlParaAdd("@Signer4", Me.Signer4)
            .SqlParaAdd("@Signer5", Me.Signer5)
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            Return .ExecNonQuery()
        End With
    End Function
End Class
