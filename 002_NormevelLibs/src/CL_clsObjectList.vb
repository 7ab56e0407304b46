' Keeps a bound table of business contacts (customers, vendors, employees, departments) and saves,
' deletes, imports and checks them through CL_spObjectList procedures on the shared
' JS_Common.Js_Svr. Loading or importing swaps in a new ListData and rebinds ListBind to it. Add
' and copy place the binding on the last row and refresh the controls. Save, delete and the
' existence check all read the row returned by ListPosition, so the binding's current position
' decides which record is affected. MenuID and iSave are set by the caller and sent with writes.
Imports System.Windows.Forms
Imports Normevel.Svr

Public Class CL_clsObjectList
    Public Property ListData As New DataTable
    Public Property ListBind As New BindingSource
    Public Property MenuID As String
    ''' <summary>
    ''' Passed to the save procedure; ListExists checks the database only when this is 2.
    ''' </summary>
    Public Property iSave As Byte
    Sub ListLoad(_Where As String)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spObjectList_Find"
            .SqlParaClear()
            .SqlParaAdd("@Where", _Where)
            ' ListData is swapped for the returned table, and rebinding makes the controls follow
            ' the new instance.
            ListData = .ReturnDataTable
            ListBind.DataSource = ListData
        End With
    End Sub

    Function ListAdd() As DataRow
        Dim curRow As DataRow = ListData.NewRow
        With curRow
            .Item("ObjectID") = ""
            .Item("ObjectName") = ""
            .Item("ObjCateID") = ""
            .Item("ProvinceID") = ""
            .Item("Addr") = ""
            .Item("TaxCode") = ""
            .Item("Tel") = ""
            .Item("Fax") = ""
            .Item("Contact") = ""
            .Item("Title") = ""
            .Item("Mobile") = ""
            .Item("Email") = ""
            ' A new contact starts flagged as a customer only, with the vendor, employee,
            ' department and locked flags at 0.
            .Item("IsCustomer") = 1
            .Item("IsVendor") = 0
            .Item("IsEmployee") = 0
            .Item("IsDepart") = 0
            .Item("IsLocked") = 0
        End With
        ' Appending and then calling MoveLast makes the new row current before ListRead shows it.
        ListData.Rows.Add(curRow)
        ListBind.MoveLast()
        ListRead()
        Return curRow
    End Function

    Function ListCopy() As DataRow
        Dim curRow As DataRow
        curRow = JS_Subs.JS_CopyRow(ListData, ListBind.Position)
        With curRow
            ' Only the locked flag is reset here; ObjectID is left as JS_CopyRow returns it, so
            ' with iSave 2, ListExists reports True while it still matches a stored ObjectID.
            .Item("IsLocked") = 0
        End With
        ListBind.MoveLast()
        ListRead()
        Return curRow
    End Function

    Function ListDel() As Boolean
        Dim curRow As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spObjectList_Del"
            .SqlParaClear()
            .SqlParaAdd("@ObjectID", curRow("ObjectID"))
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            ' The row is not removed from ListData; reloading drops it from the grid.
            Return .ExecNonQuery
        End With
    End Function

    Function ListSave() As Boolean
        ' Every column is sent as it sits in the row, so bound-control edits not yet written back
        ' through ListWrite are not included.
        Dim curRow As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spObjectList_Save"
            .SqlParaClear()
            .SqlParaAdd("@ObjectID", curRow("ObjectID"))
            .SqlParaAdd("@ObjectName", curRow("ObjectName"))
            .SqlParaAdd("@ObjCateID", curRow("ObjCateID"))
            .SqlParaAdd("@ProvinceID", curRow("ProvinceID"))
            .SqlParaAdd("@Addr", curRow("Addr"))
            .SqlParaAdd("@TaxCode", curRow("TaxCode"))
            .SqlParaAdd("@Tel", curRow("Tel"))
            .SqlParaAdd("@Fax", curRow("Fax"))
            .SqlParaAdd("@Contact", curRow("Contact"))
            .SqlParaAdd("@Title", curRow("Title"))
            .SqlParaAdd("@Mobile", curRow("Mobile"))
            .SqlParaAdd("@Email", curRow("Email"))
            .SqlParaAdd("@IsCustomer", curRow("IsCustomer"))
            .SqlParaAdd("@IsVendor", curRow("IsVendor"))
            .SqlParaAdd("@IsEmployee", curRow("IsEmployee"))
            .SqlParaAdd("@IsDepart", curRow("IsDepart"))
            .SqlParaAdd("@IsLocked", curRow("IsLocked"))
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@iSave", iSave)
            ' Success is whatever ExecNonQuery reports; unlike a save that returns a key, nothing
            ' is written back into the row.
            Return .ExecNonQuery
        End With
    End Function

    Sub ListImp()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spObjectList_Imp"
            .SqlParaClear()
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
            ListData = .ReturnDataTable
            ListBind.DataSource = ListData
        End With
    End Sub

    Function ListExists() As Boolean
        ' With any other mode, no query runs and the result is False.
        If iSave <> 2 Then Return False
        Dim curRow As DataRow = ListPosition()
        Dim nTable As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            ' Existence is judged on ObjectID alone.
            .SqlText = "SELECT ObjectID FROM CL_tblObjectList WHERE (ObjectID=@ObjectID)"
            .SqlParaClear()
            .SqlParaAdd("@ObjectID", curRow("ObjectID"))
            nTable = .ReturnDataTable
        End With
        If nTable.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    Function ListPosition() As DataRow
        If ListData.Rows.Count > 0 Then
            Dim _Row As DataRow = CType(ListBind.Current, DataRowView).Row
            ' A row that is deleted or detached cannot be read, so pending changes are accepted,
            ' which removes deleted rows, and the current row is looked up again.
            If _Row.RowState = DataRowState.Deleted OrElse _Row.RowState = DataRowState.Detached Then
                ListData.AcceptChanges()
                Return ListPosition()
            Else
                Return _Row
            End If
        Else
            ' An empty table yields a new, unattached row whose columns hold their defaults.
            Return ListData.NewRow()
        End If
    End Function

    Sub ListRead()
        ' EndEdit commits any edit in progress before the controls are refreshed from the data.
        ListBind.EndEdit()
        For Each nBinding As Binding In ListBind.CurrencyManager.Bindings
            nBinding.ReadValue()
        Next
    End Sub

    Sub ListWrite()
        ' EndEdit first, then each binding copies its control's value into the row.
        ListBind.EndEdit()
        For Each nBinding As Binding In ListBind.CurrencyManager.Bindings
            nBinding.WriteValue()
        Next
    End Sub

    Function ListCount() As Integer
        ' Guards against ListData being set to Nothing.
        Return If(ListData Is Nothing, 0, ListData.Rows.Count)
    End Function

    Sub ListPrint()
        Dim nReport As New JS_ParaFR
        With nReport
            .ReportID = "CLO"

        End With
        ' The report is chosen by ReportID alone; no filter is passed.
        JS_Menu.JS_ReportShow(nReport)
    End Sub

End Class
