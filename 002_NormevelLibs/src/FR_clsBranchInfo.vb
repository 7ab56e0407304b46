' Loads one branch record from AD_tblBranchList, selected by JS_BranchID, into string properties
' and a logo stream. InfoGet must run before the properties hold branch data. Until then, and
' whenever the query finds no row, the text properties keep their current values, which start as
' empty strings.
Imports System.IO
Imports SV
Public Class FR_clsBranchInfo
    Public Property BranchID As String = ""
    Public Property BranchName As String = ""
    Public Property BranchAddr As String = ""
    Public Property BranchTel As String = ""
    Public Property BranchFax As String = ""
    Public Property BranchEmail As String = ""
    Public Property BranchTaxCode As String = ""
    Public Property BranchDirector As String = ""
    Public Property BranchTitle As String = ""
    Public Property PrintLine1 As String = ""
    Public Property PrintLine2 As String = ""
    Public Property PrintLine3 As String = ""
    Public Property LogoStream As Stream = Nothing

    Public Sub InfoGet()
        Dim _sqlSvr As SqlSvr = Js_Svr
        With _sqlSvr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT * FROM AD_tblBranchList WHERE (BranchID=@BranchID)"
            .SqlParaClear()
            .SqlParaAdd("@BranchID", JS_BranchID)
            Dim _table As DataTable = .ReturnDataTable
            ' Only the first matching row is read; if no row is found, nothing is assigned.
            If _table.Rows.Count > 0 Then
                BranchName = _table.Rows(0).Item("BranchName")
                BranchAddr = _table.Rows(0).Item("BranchAddr")
                BranchTel = _table.Rows(0).Item("Tel")
                BranchFax = _table.Rows(0).Item("Fax")
                BranchEmail = _table.Rows(0).Item("Email")
                BranchTaxCode = _table.Rows(0).Item("TaxCode")
                BranchDirector = _table.Rows(0).Item("Director")
                BranchTitle = _table.Rows(0).Item("Title")
                PrintLine1 = _table.Rows(0).Item("PrintLine1")
                PrintLine2 = _table.Rows(0).Item("PrintLine2")
                PrintLine3 = _table.Rows(0).Item("PrintLine3")
                ' Logo is the only column tested for DBNull. When there are no logo bytes,
                ' LogoStream is reset to Nothing so a logo from an earlier call does not remain.
                If _table.Rows(0).Item("Logo") IsNot DBNull.Value Then
                    LogoStream = JS_Byte2Stream(_table.Rows(0).Item("Logo"))
                Else
                    LogoStream = Nothing
                End If
            End If
        End With
        _sqlSvr = Nothing
    End Sub
End Class
