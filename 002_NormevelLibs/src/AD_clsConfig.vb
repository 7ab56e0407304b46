' Keeps a list of connection profiles in an XML file next to the executable, held in ListData and
' exposed to controls through ListBind. ListLoad reads the file; LastGet then copies the profile
' with the newest CreatedDate into the public properties. The save and delete methods find the row
' whose CustomerID equals the CustomerID property and write the table with root "ConnectList" and
' element "Connection". IsUpdate compares the executable's write time with the server's LiveDate.
' When the executable is older, it records the server's LivePath for the current CustomerID.
Imports System.IO
Imports SV

''' <summary>
''' Keeps connection profiles in Normevel.Info.xml. Each save method reloads the file, changes the
''' row whose CustomerID matches, then writes the whole table back, so edits made elsewhere since
''' the last load are kept.
''' </summary>
Public Class AD_clsConfig
    Private Property JS_Xml As XmlData = New XmlData   ' class nay dung tuong ung Normevel.Info.xml
    Private Property XmlFile As String
    Public Property CustomerID As String = ""
    Public Property DataName As String
    Public Property AppTitle As String = ""
    Public Property AppCode As String = ""
    Public Property LoginID As String = ""
    Public Property SkinName As String = ""
    Public Property BranchID As String = ""
    Public Property ListData As DataTable = New DataTable
    Public Property ListBind As BindingSource = New BindingSource
    Public Sub New()
        ' The path is fixed to the executable's folder, so every installed copy keeps its own
        ' profile list.
        XmlFile = My.Application.Info.DirectoryPath & "\Normevel.Info.xml"
    End Sub
#Region "Layout thong tim ket noi"
    ''' <summary>
    ''' Uses ListLoad's table, so the properties reflect the file as it is now. If profiles were
    ''' created at 09:00 and 10:00, the 10:00 row wins. DataName is not copied from the row.
    ''' </summary>
    Public Sub LastGet()
        ListLoad()
        If ListData Is Nothing Then Exit Sub
        ' Adds AppCode and AppTitle when the file lacks them, so the reads below return "" instead
        ' of failing on a missing column. This shapes only the in-memory table.
        ConfigCol(ListData)
        If ListData.Rows.Count > 0 Then
            Dim List = From Row In ListData
                       Order By Row.Field(Of Date)("CreatedDate") Descending
                       Select Row
            Dim LastRow As DataRow = List.First
            CustomerID = LastRow("CustomerID")
            LoginID = LastRow("LoginID")
            AppCode = JS_Funs.JS_IsNull(LastRow("AppCode"), "")
            AppTitle = JS_Funs.JS_IsNull(LastRow("AppTitle"), "")
            SkinName = JS_Funs.JS_IsNull(LastRow("SkinName"), "")
            BranchID = JS_Funs.JS_IsNull(LastRow("BranchID"), "")
        End If
    End Sub
    Public Sub ListLoad()
        ' Replaces ListData with a fresh table. Rebinding ListBind makes bound controls show the
        ' new table instead of the old one. A Nothing result is caught by each caller's null
        ' check.
        ListData = JS_Xml.Table1XmlSchema(XmlFile)
        ListBind.DataSource = ListData
    End Sub
    Public Function ListDel() As Boolean
        ListLoad()
        If ListData Is Nothing Then Return False
        Dim iRet As Boolean = False
        Try
            ' Removes only the first matching row. Leaving the loop right after Remove stops the
            ' For Each from going on over a changed collection. With no match, the file is
            ' rewritten unchanged and True is returned.
            For Each Row As DataRow In ListData.Rows
                If Row.Item("CustomerID").Equals(CustomerID) = False Then Continue For
                ListData.Rows.Remove(Row)
                Exit For
            Next
            ' Commits the table's pending changes before serialising.
            ListData.AcceptChanges()
            JS_Xml.Table2XmlSchema(ListData, "ConnectList", "Connection", XmlFile)
            iRet = True
        Catch ex As Exception
        End Try
        Return iRet
    End Function
    Public Function ListSave() As Boolean
        ListLoad()
        If ListData Is Nothing Then Return False
        Dim iRet As Boolean = False
        Dim iFind As Boolean = False
        Try
            ' For an existing profile, stamping CreatedDate with Now makes LastGet choose this
            ' profile next time. BranchID is left as it is on this path.
            For Each Row As DataRow In ListData.Rows
                If Row.Item("CustomerID").Equals(CustomerID) = False Then Continue For
                With Row
                    .Item("DataName") = DataName
                    .Item("LoginID") = LoginID
                    .Item("SkinName") = SkinName
                    ' LivePath comes from the server object at save time, not from this class.
                    .Item("LivePath") = JS_Common.Js_Svr.Svr.LivePath
                    .Item("CreatedDate") = Now
                End With
                iFind = True
                Exit For
            Next
            ' With no matching row, a new profile is added. Only this path sets BranchID and an
            ' empty CNStr.
            If iFind = False Then
                Dim oRow = ListData.NewRow
                With oRow
                    .Item("CustomerID") = CustomerID
                    .Item("CNStr") = ""
                    .Item("DataName") = DataName
                    .Item("LoginID") = LoginID
                    .Item("SkinName") = SkinName
                    .Item("LivePath") = JS_Common.Js_Svr.Svr.LivePath
                    .Item("BranchID") = BranchID
                    .Item("CreatedDate") = Now
                End With
                ListData.Rows.Add(oRow)
            End If
            ListData.AcceptChanges()
            JS_Xml.Table2XmlSchema(ListData, "ConnectList", "Connection", XmlFile)
            iRet = True
        Catch ex As Exception
        End Try
        Return iRet
    End Function
    ''' <summary>
    ''' Updates only BranchID of the matching row. With no match, the file is rewritten as loaded
    ''' and True is returned.
    ''' </summary>
    Public Function SessionSave() As Boolean
        ListLoad()
        If ListData Is Nothing Then Return False
        Dim iRet As Boolean = False
        Try
            For Each Row As DataRow In ListData.Rows
                If Row.Item("CustomerID").Equals(CustomerID) = False Then Continue For
                With Row
                    .Item("BranchID") = BranchID
                End With
                Exit For
            Next
            ListData.AcceptChanges()
            JS_Xml.Table2XmlSchema(ListData, "ConnectList", "Connection", XmlFile)
            iRet = True
        Catch ex As Exception
        End Try
        Return iRet
    End Function
    ''' <summary>
    ''' Updates only SkinName of the matching row, with the same reload-and-write cycle and the same
    ''' no-match behaviour.
    ''' </summary>
    Public Function SkinSave() As Boolean
        ListLoad()
        If ListData Is Nothing Then Return False
        Dim iRet As Boolean = False
        Try
            For Each Row As DataRow In ListData.Rows
                If Row.Item("CustomerID").Equals(CustomerID) = False Then Continue For
                With Row
                    .Item("SkinName") = SkinName
                End With
                Exit For
            Next
            ListData.AcceptChanges()
            JS_Xml.Table2XmlSchema(ListData, "ConnectList", "Connection", XmlFile)
            iRet = True
        Catch ex As Exception
        End Try
        Return iRet
    End Function
    ''' <summary>
    ''' Called only from IsUpdate to store the server's LivePath for the current CustomerID.
    ''' </summary>
    Private Function PathSave(_Path As String) As Boolean
        ListLoad()
        If ListData Is Nothing Then Return False
        Dim iRet As Boolean = False
        Try
            For Each Row As DataRow In ListData.Rows
                If Row.Item("CustomerID").Equals(CustomerID) = False Then Continue For
                With Row
                    .Item("LivePath") = _Path
                End With
                Exit For
            Next
            ListData.AcceptChanges()
            JS_Xml.Table2XmlSchema(ListData, "ConnectList", "Connection", XmlFile)
            iRet = True
        Catch ex As Exception
        End Try
        Return iRet
    End Function
#End Region
    Public Function IsUpdate() As Boolean
        Dim iRet As Boolean = False
        Dim x = New FileInfo(Application.ExecutablePath)
        ' For example, an executable last written two days before LiveDate gives True, and
        ' LivePath is saved. A newer or equal write time gives False and writes nothing.
        ' PathSave's result is ignored.
        If x.LastWriteTime < JS_Common.Js_Svr.Svr.LiveDate Then
            iRet = True
        Else
            iRet = False
        End If
        If iRet Then PathSave(JS_Common.Js_Svr.Svr.LivePath)
        Return iRet
    End Function
    ''' <summary>
    ''' Requires CustomerID, DataName, BranchID, LoginID, SkinName, LivePath and CreatedDate to
    ''' already exist. SetOrdinal on a missing column throws because the lookup returns Nothing.
    ''' Missing credential and app columns are added as String before reordering.
    ''' </summary>
    Private Sub ConfigCol(dt As DataTable)
        If dt.Columns.Contains("Server") = False Then
            dt.Columns.Add("Server", GetType(String))
        End If
        If dt.Columns.Contains("Database") = False Then
            dt.Columns.Add("Database", GetType(String))
        End If
        If dt.Columns.Contains("UserID") = False Then
            dt.Columns.Add("UserID", GetType(String))
        End If
        If dt.Columns.Contains("Password") = False Then
            dt.Columns.Add("Password", GetType(String))
        End If
        If dt.Columns.Contains("AppCode") = False Then
            dt.Columns.Add("AppCode", GetType(String))
        End If
        If dt.Columns.Contains("AppTitle") = False Then
            dt.Columns.Add("AppTitle", GetType(String))
        End If
        ' CNStr is dropped from the loaded table; ListSave still writes CNStr only on a newly
        ' added row.
        If dt.Columns.Contains("CNStr") = True Then
            dt.Columns.Remove("CNStr")
        End If
        dt.Columns("CustomerID").SetOrdinal(0)
        dt.Columns("DataName").SetOrdinal(1)
        dt.Columns("Server").SetOrdinal(2)
        dt.Columns("Database").SetOrdinal(3)
        dt.Columns("UserID").SetOrdinal(4)
        dt.Columns("Password").SetOrdinal(5)
        dt.Columns("BranchID").SetOrdinal(6)
        dt.Columns("LoginID").SetOrdinal(7)
        dt.Columns("SkinName").SetOrdinal(8)
        dt.Columns("AppCode").SetOrdinal(9)
        dt.Columns("AppTitle").SetOrdinal(10)
        dt.Columns("LivePath").SetOrdinal(11)
        dt.Columns("CreatedDate").SetOrdinal(12)
        dt.AcceptChanges()
        ' Sorting the default view shows the newest profile first in anything bound to it.
        dt.DefaultView.Sort = "CreatedDate DESC"
    End Sub
End Class
