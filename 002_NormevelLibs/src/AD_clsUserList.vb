' Manages user accounts through the shared JS_Common.Js_Svr command object. ListLoad fills
' ListData from a filtered search and binds it through ListBind, and ListPosition picks the row
' currently selected there. ListSave and ListExists send that row's fields, while ListDel,
' PassReset and the other writers send the class's UserID, UserPass, MenuID and iSave values to
' stored procedures or SQL text. ListGet and VerifiedPass read one user by UserID, and ListGet
' also copies that user's roles, name and email into JS_Common. Each database method resets the
' shared command text and parameters before adding its own.
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports Normevel.Svr

Public Class AD_clsUserList
    Public Property UserID As String
    ''' <summary>
    ''' Menu layout choice; ListGet forces it back to 1 whenever the stored value is neither 1 nor
    ''' 2.
    ''' </summary>
    Public Property iMenu As Byte = 1
    Public Property UserPass As String
    Public Property MenuID As String
    Public Property iSave As Byte
    Public Property ListData As New DataTable
    Public Property ListBind As New BindingSource

    ''' <summary>
    ''' _Where goes unchanged to AD_spUserList_Find; the result replaces ListData and is rebound, so
    ''' rows added locally before the reload are dropped.
    ''' </summary>
    Public Sub ListLoad(_Where As String)

        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spUserList_Find"
            .SqlParaClear()
            .SqlParaAdd("@Where", _Where)
            ListData = .ReturnDataTable
            ListBind.DataSource = ListData
        End With
    End Sub

    Public Function ListGet() As DataRow
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT * FROM AD_tblUserList WHERE (UserID=@UserID)"
            .SqlParaClear()
            .SqlParaAdd("@UserID", UserID)
            Dim _Row As DataTable = .ReturnDataTable
            ' Only the first matching row is read; besides returning it, this sets iMenu and the
            ' session's role, name and email, and Nothing is returned when UserID has no row.
            If _Row.Rows.Count > 0 Then
                iMenu = _Row.Rows(0).Item("iMenu")
                JS_Common.Js_UserRoles = _Row.Rows(0).Item("UserRoles")
                JS_Common.JS_LoginName = _Row.Rows(0).Item("UserName")
                JS_Common.JS_LoginEmail = _Row.Rows(0).Item("EmailAddr")
                If Not {1, 2}.Contains(iMenu) Then iMenu = 1

                Return _Row.Rows(0)
            Else
                Return Nothing
            End If
        End With
    End Function

    ''' <summary>
    ''' The new row passes through JS_Subs.JS_FixNull before being appended, and moving ListBind to
    ''' the end makes ListPosition and ListSave work on it.
    ''' </summary>
    Public Function ListAdd() As DataRow
        Dim _Row As DataRow = ListData.NewRow
        JS_Subs.JS_FixNull(_Row)

        ListData.Rows.Add(_Row)
        ListBind.MoveLast()
        Return _Row
    End Function
    ''' <summary>
    ''' Deletes by the UserID property rather than the bound row, so callers set UserID first.
    ''' </summary>
    Public Function ListDel() As Boolean
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spUserList_Del"
            .SqlParaClear()
            .SqlParaAdd("@UserID", Me.UserID)
            .SqlParaAdd("@MenuID", Me.MenuID)
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            Return .ExecNonQuery()
        End With
    End Function

    ''' <summary>
    ''' Field values come from the row ListPosition selects, but the password, MenuID and iSave come
    ''' from properties, so UserPass must be set separately; with nothing selected a blank row is
    ''' sent.
    ''' </summary>
    Public Function ListSave() As Boolean
        Dim _Row As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spUserList_Save"
            .SqlParaClear()
            .SqlParaAdd("@UserID", _Row.Item("UserID"))
            .SqlParaAdd("@UserName", _Row.Item("UserName"))
            .SqlParaAdd("@BranchID", _Row.Item("BranchID"))
            .SqlParaAdd("@UserGrpID", _Row.Item("UserGrpID"))
            .SqlParaAdd("@UserPass", Me.UserPass)
            .SqlParaAdd("@EmailAddr", _Row.Item("EmailAddr"))
            .SqlParaAdd("@IsAdmin", _Row.Item("IsAdmin"))
            .SqlParaAdd("@IsLocked", _Row.Item("IsLocked"))
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            .SqlParaAdd("@MenuID", Me.MenuID)
            .SqlParaAdd("@iSave", Me.iSave)
            Return .ExecNonQuery()
        End With
    End Function

    Public Function PassReset(_UserName As String) As Boolean
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spUserList_Reset"
            .SqlParaClear()
            .SqlParaAdd("@UserID", Me.UserID)
            .SqlParaAdd("@UserName", _UserName)
            .SqlParaAdd("@PassText", Me.UserPass)
            .SqlParaAdd("@CreatorID", JS_Common.JS_LoginID)
            Return .ExecNonQuery
        End With
    End Function

    Public Function StartSave(_StartID As String) As Boolean
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spUserList_Start"
            .SqlParaClear()
            .SqlParaAdd("@UserID", Me.UserID)
            .SqlParaAdd("@StartID", _StartID)
            Return .ExecNonQuery()
        End With
    End Function

    Public Function MenuSave() As Boolean
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "UPDATE AD_tblUserList SET iMenu=@iMenu WHERE (UserID=@UserID)"
            .SqlParaClear()
            .SqlParaAdd("@UserID", Me.UserID)
            .SqlParaAdd("@iMenu", Me.iMenu)
            Return .ExecNonQuery()
        End With
    End Function

    ''' <summary>
    ''' UserID is overwritten with the value the procedure returns; the result is its IsVerified
    ''' column, and no returned row gives False.
    ''' </summary>
    Public Function VerifiedPass() As Boolean
        With JS_Common.Js_Svr
            .SqlText = "AD_spUserList_Veri"
            .SqlCmdType = CommandType.StoredProcedure
            .SqlParaClear()
            .SqlParaAdd("@UserID", Me.UserID)
            .SqlParaAdd("@PassText", Me.UserPass)
            Dim _Row As DataTable = JS_Common.Js_Svr.ReturnDataTable
            If _Row.Rows.Count <= 0 Then Return False
            Me.UserID = _Row.Rows(0).Item("UserID")
            Return _Row.Rows(0).Item("IsVerified")
        End With
    End Function

    ''' <summary>
    ''' Only when iSave is 2 does this query the database for the selected row's UserID; any other
    ''' iSave returns False without a lookup.
    ''' </summary>
    Public Function ListExists() As Boolean
        If Me.iSave <> 2 Then Return False

        Dim _Row As DataRow = ListPosition()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT UserID FROM AD_tblUserList WHERE (UserID=@UserID)"
            .SqlParaClear()
            .SqlParaAdd("@UserID", _Row.Item("UserID"))
            Dim _Data As DataTable = .ReturnDataTable
            If _Data.Rows.Count > 0 Then Return True Else Return False
        End With
    End Function

    ''' <summary>
    ''' After ending pending edits, ReadValue refreshes each bound control from the data source;
    ''' ListWrite does the reverse and pushes control values into the source.
    ''' </summary>
    Public Sub ListRead()
        ListBind.EndEdit()
        For Each Item As Binding In ListBind.CurrencyManager.Bindings
            Item.ReadValue()
        Next
    End Sub

    Public Sub ListWrite()
        ListBind.EndEdit()
        For Each Item As Binding In ListBind.CurrencyManager.Bindings
            Item.WriteValue()
        Next
    End Sub

    ''' <summary>
    ''' With no current position a blank row is returned without adding it to ListData. If the
    ''' current row is deleted, AcceptChanges drops deleted rows and the method retries on the
    ''' binding's new current row.
    ''' </summary>
    Public Function ListPosition() As DataRow
        Dim _Row As DataRow
        If Me.ListBind.Position < 0 Then
            _Row = ListData.NewRow
            JS_Subs.JS_FixNull(_Row)
            Return _Row
        Else
            _Row = CType(Me.ListBind.Current, DataRowView).Row
            If _Row.RowState() = DataRowState.Deleted OrElse _Row.RowState() = DataRowState.Detached Then
                ListData.AcceptChanges()
                Return ListPosition()
            End If
        End If
        Return _Row
    End Function

    Public Function ListCount() As Integer
        If ListData Is Nothing Then Return 0
        Return ListData.Rows.Count
    End Function

    Public Sub ListPrint()
        JS_Menu.JS_ReportShow(New JS_ParaFR With {.ReportID = "ADU"})
    End Sub



End Class
