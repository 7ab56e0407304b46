''' <summary>
''' Holds the header of one stored entry, keyed by TransID and MRowID, and fills it from the
''' AD_spEntryInfo_Get procedure through the shared Js_Svr object. Both the constructor and DataGet
''' run IniInfo, so a new or unmatched instance has an empty EntryID, the login user as creator, the
''' current time and zero flags.
''' </summary>
Public Class JS_EntryInfo
    Public Property iSave As Byte
    Public Property TransID As String
    Public Property MRowID As String
    Public Property BranchID As String
    Public Property EntryID As String
    Public Property EntryDate As Date
    Public Property CreatorID As String
    Public Property CreatedDate As Date
    Public Property iClosed As Byte = 0
    Public Property iLocked As Byte = 0
    Public Property ProcPer As Integer = 0

    Sub New()
        Call IniInfo()
    End Sub

    Private Sub IniInfo()
        EntryID = ""
        CreatorID = JS_LoginID
        iClosed = 0
        iLocked = 0
        ProcPer = 0
        CreatedDate = Now()
    End Sub

    ''' <summary>
    ''' TransID and MRowID must be set before calling, and only the first returned row is read.
    ''' </summary>
    Public Sub DataGet()
        Call IniInfo()

        Dim _sdt As New DataTable
        Dim _rUpd As DataRow

        With Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spEntryInfo_Get"

            .SqlParaClear()
            .SqlParaAdd("@TransID", TransID)
            .SqlParaAdd("@MRowID", MRowID)
            _sdt = .ReturnDataTable()
        End With

        ' If the result is Nothing or has no rows, the IniInfo defaults stay in place, and
        ' BranchID and EntryDate keep whatever they held before.
        If _sdt Is Nothing Then Exit Sub
        If _sdt.Rows.Count <= 0 Then Exit Sub

        _rUpd = _sdt.Rows(0)
        BranchID = _rUpd.Item("BranchID")
        EntryID = _rUpd.Item("EntryID")
        EntryDate = _rUpd.Item("EntryDate")
        CreatorID = _rUpd.Item("CreatorID")
        CreatedDate = _rUpd.Item("CreatedDate")
        iClosed = _rUpd.Item("iClosed")
        iLocked = _rUpd.Item("iLocked")
        ProcPer = _rUpd.Item("ProcPer")
    End Sub

End Class
