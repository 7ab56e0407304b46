' Five lookup helpers turn a JS_Combo or JS_ComboX into a picker for one list each; they differ
' only in their MenuID key, stored procedure, ComboID column and add form. DataLoad runs the
' list's stored procedure through JS_Common.Js_Svr with the caller's Where text and binds the
' result to whichever control is set. On its first call it also hooks that control's add, find,
' refresh and menu events back into the helper. ShowAdd and ShowFind open modal forms and write
' the chosen entry ID back into the control, and MenuItemClick routes context-menu picks to the
' same three actions. A caller sets Combo or ComboX, and optionally Where, then calls DataLoad
' once; after that the helper is driven by events.
Option Compare Text

Imports DevExpress.XtraEditors

''' <summary>
''' Helper for the object list: MenuID "CLO", rows from CL_spObjectList_Find, ComboID "ObjectID",
''' add form CL_frmObjectList.
''' </summary>
Public Class CL_cmbObjectList
    Property Combo() As JS_Combo
    ''' <summary>
    ''' When set, ComboX takes precedence over Combo in every method and receives picked values
    ''' through EditValue instead of Text.
    ''' </summary>
    Property ComboX() As JS_ComboX
    Property Where() As String = ""

    ''' <summary>
    ''' One key serves as the control's MenuID, the permission check in ShowAdd, and the picker's
    ''' menu, list and filter IDs, so all of them point at the same list.
    ''' </summary>
    Private Property MenuID As String = "CLO"
    ''' <summary>
    ''' Latch that limits event hookup to the first DataLoad. DataLoad is itself the DataRefresh
    ''' handler and runs again on every refresh.
    ''' </summary>
    Private Property IsCreated As Boolean = False

    ''' <summary>
    ''' Reloads the whole list on each call, replacing the control's DataSource with a fresh
    ''' DataTable. Combo or ComboX must be set before the first call.
    ''' </summary>
    Public Overridable Sub DataLoad()
        Dim vDT As New DataTable
        ' Js_Svr is reached through JS_Common rather than owned here, so parameters are cleared
        ' first; otherwise leftovers from another call would be sent along with @Where.
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spObjectList_Find"
            .SqlParaClear()
            .SqlParaAdd("@Where", Where)
            vDT = .ReturnDataTable
        End With


        ' ComboX is tested first, and Combo is used only when ComboX is Nothing. If both are
        ' Nothing, the With block below throws a NullReferenceException.
        If ComboX Is Nothing Then
            With Combo
                .IsMenuHide = False
                .ComboID = "ObjectID"
                .MenuID = MenuID
                .DataSource = vDT
            End With

            ' Without this check, each refresh would attach another copy of every handler. One Add
            ' click would then open the form once per earlier load.
            If Not IsCreated Then
                IsCreated = True
                AddHandler Combo.DataAdd, AddressOf ShowAdd
                AddHandler Combo.DataFind, AddressOf ShowFind
                AddHandler Combo.DataRefresh, AddressOf DataLoad
                AddHandler Combo.MenuItemClick, AddressOf MenuItemClick
            End If
        Else
            With ComboX
                .IsMenuHide = False
                .ComboID = "ObjectID"
                .MenuID = MenuID
                .DataSource = vDT
            End With

            ' The flag is shared by both branches, so handlers are attached only to whichever
            ' control was active on the first load.
            If Not IsCreated Then
                IsCreated = True
                AddHandler ComboX.DataAdd, AddressOf ShowAdd
                AddHandler ComboX.DataFind, AddressOf ShowFind
                AddHandler ComboX.DataRefresh, AddressOf DataLoad
                AddHandler ComboX.MenuItemClick, AddressOf MenuItemClick
            End If
        End If

    End Sub
    ''' <summary>
    ''' Opens the add form only if AllowLoad reports that the current login may run this list's
    ''' menu.
    ''' </summary>
    Private Sub ShowAdd()
        Dim vMenu2 As New JS_MenuAllow
        With vMenu2
            .MenuID = MenuID
            .UserID = JS_Common.JS_LoginID
            .BranchID = "%"
            .AllowLoad()

            ' A denied user gets no message here; the method returns and the control keeps its
            ' value.
            If Not .IsRun Then Exit Sub
            Using frm As New CL_frmObjectList
            With frm
                ' The form reports the saved entry through this same JS_MenuAllow object, in
                ' ParaFR.EntryID, which is read back below.
                .MenuAllow = vMenu2
                If .ShowDialog() = DialogResult.OK Then
                    ' The list is reloaded before the ID is assigned, so a newly created row is
                    ' already in the data source when it is selected. When nothing new was saved,
                    ' the list is left as is.
                    If .IsHasNew Then DataLoad()
                    If ComboX Is Nothing Then
                        Combo.Text = .MenuAllow.ParaFR.EntryID
                    Else
                        ComboX.EditValue = .MenuAllow.ParaFR.EntryID
                    End If
                End If
            End With
            End Using


        End With
    End Sub

    ''' <summary>
    ''' Lets the user pick one existing entry from a listing form. Unlike ShowAdd, it checks no
    ''' permission and never reloads the list.
    ''' </summary>
    Private Sub ShowFind()
        Using vFrm As New AD_frmPrintListed
        With vFrm
            .IsMultiSelect = False
            .Listed.MenuID = MenuID
            .Listed.ListID = MenuID
            .Listed.FilterID = MenuID
            ' Example: Where "WHERE Active = 1" becomes " Active = 1", with the leading space
            ' kept. Every occurrence of the text is removed, not only the leading keyword.
            .Listed.Except = Replace(Where, "WHERE", "")
            ' On any result other than OK, the control's current value is left untouched.
            If .ShowDialog = DialogResult.OK Then
                If ComboX Is Nothing Then
                    Combo.Text = .MenuAllow.ParaFR.EntryID
                Else
                    ComboX.EditValue = .MenuAllow.ParaFR.EntryID
                End If
            End If
        End With
        End Using
    End Sub

    ''' <summary>
    ''' Handles the control's menu items by the sender's Name, which is resolved at run time because
    ''' sender is Object. Under Option Compare Text the names match regardless of case, and any
    ''' other name does nothing.
    ''' </summary>
    Private Sub MenuItemClick(sender As Object, e As EventArgs)
        Select Case sender.Name
            Case "mnuData"
                DataLoad()
            Case "mnuAdd"
                ShowAdd()
            Case "mnuFind"
                ShowFind()
        End Select
    End Sub
End Class

''' <summary>
''' Helper for object categories: MenuID "CLOG", rows from CL_spObjectCate_Find, ComboID
''' "ObjCateID", add form CL_frmObjectCate.
''' </summary>
Public Class CL_cmbObjectCate
    Property Combo() As JS_Combo
    Property ComboX() As JS_ComboX
    Property Where() As String = ""

    Private Property MenuID As String = "CLOG"
    Private Property IsCreated As Boolean = False

    ''' <summary>
    ''' Only the procedure name and ComboID differ from the other DataLoad methods, so a change to
    ''' the binding or hookup logic has to be made in all five classes.
    ''' </summary>
    Public Overridable Sub DataLoad()
        Dim vDT As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spObjectCate_Find"
            .SqlParaClear()
            .SqlParaAdd("@Where", Where)
            vDT = .ReturnDataTable
        End With


        If ComboX Is Nothing Then
            With Combo
                .IsMenuHide = False
                .ComboID = "ObjCateID"
                .MenuID = MenuID
                .DataSource = vDT
            End With

            ' As in every class here, handlers are attached once per instance, on the first load.
            If Not IsCreated Then
                IsCreated = True
                AddHandler Combo.DataAdd, AddressOf ShowAdd
                AddHandler Combo.DataFind, AddressOf ShowFind
                AddHandler Combo.DataRefresh, AddressOf DataLoad
                AddHandler Combo.MenuItemClick, AddressOf MenuItemClick
            End If
        Else
            With ComboX
                .IsMenuHide = False
                .ComboID = "ObjCateID"
                .MenuID = MenuID
                .DataSource = vDT
            End With

            If Not IsCreated Then
                IsCreated = True
                AddHandler ComboX.DataAdd, AddressOf ShowAdd
                AddHandler ComboX.DataFind, AddressOf ShowFind
                AddHandler ComboX.DataRefresh, AddressOf DataLoad
                AddHandler ComboX.MenuItemClick, AddressOf MenuItemClick
            End If
        End If

    End Sub
    Private Sub ShowAdd()
        Dim vMenu2 As New JS_MenuAllow
        With vMenu2
            .MenuID = MenuID
            .UserID = JS_Common.JS_LoginID
            .BranchID = "%"
            .AllowLoad()

            ' Returns silently when the category menu is not allowed for the current login.
            If Not .IsRun Then Exit Sub
            Using frm As New CL_frmObjectCate
            With frm
                .MenuAllow = vMenu2
                If .ShowDialog() = DialogResult.OK Then
                    ' Reload first so a newly saved category exists in the list before it is
                    ' selected.
                    If .IsHasNew Then DataLoad()
                    If ComboX Is Nothing Then
                        Combo.Text = .MenuAllow.ParaFR.EntryID
                    Else
                        ComboX.EditValue = .MenuAllow.ParaFR.EntryID
                    End If
                End If
            End With
            End Using


        End With
    End Sub

    Private Sub ShowFind()
        Using vFrm As New AD_frmPrintListed
        With vFrm
            .IsMultiSelect = False
            .Listed.MenuID = MenuID
            .Listed.ListID = MenuID
            .Listed.FilterID = MenuID
            ' Example: Where "WHERE ObjCateID <> 'X'" becomes " ObjCateID <> 'X'" for the picker.
            .Listed.Except = Replace(Where, "WHERE", "")
            If .ShowDialog = DialogResult.OK Then
                If ComboX Is Nothing Then
                    Combo.Text = .MenuAllow.ParaFR.EntryID
                Else
                    ComboX.EditValue = .MenuAllow.ParaFR.EntryID
                End If
            End If
        End With
        End Using
    End Sub

    ''' <summary>
    ''' Unknown item names fall through the Select Case and are ignored.
    ''' </summary>
    Private Sub MenuItemClick(sender As Object, e As EventArgs)
        Select Case sender.Name
            Case "mnuData"
                DataLoad()
            Case "mnuAdd"
                ShowAdd()
            Case "mnuFind"
                ShowFind()
        End Select
    End Sub
End Class

''' <summary>
''' Helper for provinces: MenuID "CLP", rows from CL_spProvinceList_Find, ComboID "ProvinceID", add
''' form CL_frmProvinceList.
''' </summary>
Public Class CL_cmbProvinceList
    Property Combo() As JS_Combo
    Property ComboX() As JS_ComboX
    Property Where() As String = ""

    Private Property MenuID As String = "CLP"
    Private Property IsCreated As Boolean = False

    ''' <summary>
    ''' Reruns CL_spProvinceList_Find with the current Where on every call, including each
    ''' DataRefresh event.
    ''' </summary>
    Public Overridable Sub DataLoad()
        Dim vDT As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spProvinceList_Find"
            .SqlParaClear()
            .SqlParaAdd("@Where", Where)
            vDT = .ReturnDataTable
        End With


        If ComboX Is Nothing Then
            With Combo
                .IsMenuHide = False
                .ComboID = "ProvinceID"
                .MenuID = MenuID
                .DataSource = vDT
            End With

            ' Guards against duplicate handlers when this method runs again as the DataRefresh
            ' handler.
            If Not IsCreated Then
                IsCreated = True
                AddHandler Combo.DataAdd, AddressOf ShowAdd
                AddHandler Combo.DataFind, AddressOf ShowFind
                AddHandler Combo.DataRefresh, AddressOf DataLoad
                AddHandler Combo.MenuItemClick, AddressOf MenuItemClick
            End If
        Else
            With ComboX
                .IsMenuHide = False
                .ComboID = "ProvinceID"
                .MenuID = MenuID
                .DataSource = vDT
            End With

            If Not IsCreated Then
                IsCreated = True
                AddHandler ComboX.DataAdd, AddressOf ShowAdd
                AddHandler ComboX.DataFind, AddressOf ShowFind
                AddHandler ComboX.DataRefresh, AddressOf DataLoad
                AddHandler ComboX.MenuItemClick, AddressOf MenuItemClick
            End If
        End If

    End Sub
    Private Sub ShowAdd()
        Dim vMenu2 As New JS_MenuAllow
        With vMenu2
            .MenuID = MenuID
            .UserID = JS_Common.JS_LoginID
            .BranchID = "%"
            .AllowLoad()

            ' Returns silently when the province menu is not allowed for the current login.
            If Not .IsRun Then Exit Sub
            Using frm As New CL_frmProvinceList
            With frm
                .MenuAllow = vMenu2
                If .ShowDialog() = DialogResult.OK Then
                    If .IsHasNew Then DataLoad()
                    If ComboX Is Nothing Then
                        Combo.Text = .MenuAllow.ParaFR.EntryID
                    Else
                        ComboX.EditValue = .MenuAllow.ParaFR.EntryID
                    End If
                End If
            End With
            End Using


        End With
    End Sub

    Private Sub ShowFind()
        Using vFrm As New AD_frmPrintListed
        With vFrm
            .IsMultiSelect = False
            .Listed.MenuID = MenuID
            .Listed.ListID = MenuID
            .Listed.FilterID = MenuID
            ' The same filter text reaches two places: the stored procedure gets the full Where,
            ' and the picker gets it without the keyword.
            .Listed.Except = Replace(Where, "WHERE", "")
            If .ShowDialog = DialogResult.OK Then
                If ComboX Is Nothing Then
                    Combo.Text = .MenuAllow.ParaFR.EntryID
                Else
                    ComboX.EditValue = .MenuAllow.ParaFR.EntryID
                End If
            End If
        End With
        End Using
    End Sub

    ''' <summary>
    ''' Routes mnuData, mnuAdd and mnuFind to reload, add and find, the same actions as the
    ''' control's own events.
    ''' </summary>
    Private Sub MenuItemClick(sender As Object, e As EventArgs)
        Select Case sender.Name
            Case "mnuData"
                DataLoad()
            Case "mnuAdd"
                ShowAdd()
            Case "mnuFind"
                ShowFind()
        End Select
    End Sub
End Class
''' <summary>
''' Helper for errors: MenuID "CLE", rows from CL_spErrorList_Find, ComboID "ErrorID", add form
''' CL_frmErrorList.
''' </summary>
Public Class CL_cmbErrorList
    Property Combo() As JS_Combo
    Property ComboX() As JS_ComboX
    Property Where() As String = ""

    Private Property MenuID As String = "CLE"
    Private Property IsCreated As Boolean = False

    ''' <summary>
    ''' Reruns CL_spErrorList_Find with the current Where and rebinds the active control.
    ''' </summary>
    Public Overridable Sub DataLoad()
        Dim vDT As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spErrorList_Find"
            .SqlParaClear()
            .SqlParaAdd("@Where", Where)
            vDT = .ReturnDataTable
        End With


        If ComboX Is Nothing Then
            With Combo
                .IsMenuHide = False
                .ComboID = "ErrorID"
                .MenuID = MenuID
                .DataSource = vDT
            End With

            If Not IsCreated Then
                IsCreated = True
                AddHandler Combo.DataAdd, AddressOf ShowAdd
                AddHandler Combo.DataFind, AddressOf ShowFind
                AddHandler Combo.DataRefresh, AddressOf DataLoad
                AddHandler Combo.MenuItemClick, AddressOf MenuItemClick
            End If
        Else
            With ComboX
                .IsMenuHide = False
                .ComboID = "ErrorID"
                .MenuID = MenuID
                .DataSource = vDT
            End With

            ' Only the control chosen on the first load gets handlers; setting the other one later
            ' leaves it unhooked.
            If Not IsCreated Then
                IsCreated = True
                AddHandler ComboX.DataAdd, AddressOf ShowAdd
                AddHandler ComboX.DataFind, AddressOf ShowFind
                AddHandler ComboX.DataRefresh, AddressOf DataLoad
                AddHandler ComboX.MenuItemClick, AddressOf MenuItemClick
            End If
        End If

    End Sub
    Private Sub ShowAdd()
        Dim vMenu2 As New JS_MenuAllow
        With vMenu2
            .MenuID = MenuID
            .UserID = JS_Common.JS_LoginID
            .BranchID = "%"
            .AllowLoad()

            ' Returns silently when the error menu is not allowed for the current login.
            If Not .IsRun Then Exit Sub
            Using frm As New CL_frmErrorList
            With frm
                .MenuAllow = vMenu2
                If .ShowDialog() = DialogResult.OK Then
                    If .IsHasNew Then DataLoad()
                    If ComboX Is Nothing Then
                        Combo.Text = .MenuAllow.ParaFR.EntryID
                    Else
                        ComboX.EditValue = .MenuAllow.ParaFR.EntryID
                    End If
                End If
            End With
            End Using


        End With
    End Sub

    Private Sub ShowFind()
        Using vFrm As New AD_frmPrintListed
        With vFrm
            .IsMultiSelect = False
            .Listed.MenuID = MenuID
            .Listed.ListID = MenuID
            .Listed.FilterID = MenuID
            ' Keyword removal only; the rest of Where is passed to the picker as written.
            .Listed.Except = Replace(Where, "WHERE", "")
            If .ShowDialog = DialogResult.OK Then
                If ComboX Is Nothing Then
                    Combo.Text = .MenuAllow.ParaFR.EntryID
                Else
                    ComboX.EditValue = .MenuAllow.ParaFR.EntryID
                End If
            End If
        End With
        End Using
    End Sub

    ''' <summary>
    ''' Same name-based dispatch as the other helpers; unknown names are ignored.
    ''' </summary>
    Private Sub MenuItemClick(sender As Object, e As EventArgs)
        Select Case sender.Name
            Case "mnuData"
                DataLoad()
            Case "mnuAdd"
                ShowAdd()
            Case "mnuFind"
                ShowFind()
        End Select
    End Sub
End Class
''' <summary>
''' Helper for reasons: MenuID "CLT", rows from CL_spReasonList_Find, ComboID "ReasonID", add form
''' CL_frmReasonList.
''' </summary>
Public Class CL_cmbReasonList
    Property Combo() As JS_Combo
    Property ComboX() As JS_ComboX
    Property Where() As String = ""

    Private Property MenuID As String = "CLT"
    Private Property IsCreated As Boolean = False

    ''' <summary>
    ''' Reruns CL_spReasonList_Find with the current Where and rebinds the active control.
    ''' </summary>
    Public Overridable Sub DataLoad()
        Dim vDT As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spReasonList_Find"
            .SqlParaClear()
            .SqlParaAdd("@Where", Where)
            vDT = .ReturnDataTable
        End With


        If ComboX Is Nothing Then
            With Combo
                .IsMenuHide = False
                .ComboID = "ReasonID"
                .MenuID = MenuID
                .DataSource = vDT
            End With

            If Not IsCreated Then
                IsCreated = True
                AddHandler Combo.DataAdd, AddressOf ShowAdd
                AddHandler Combo.DataFind, AddressOf ShowFind
                AddHandler Combo.DataRefresh, AddressOf DataLoad
                AddHandler Combo.MenuItemClick, AddressOf MenuItemClick
            End If
        Else
            With ComboX
                .IsMenuHide = False
                .ComboID = "ReasonID"
                .MenuID = MenuID
                .DataSource = vDT
            End With

            ' Attaches the four handlers to ComboX only once, because this method is also the
            ' DataRefresh handler.
            If Not IsCreated Then
                IsCreated = True
                AddHandler ComboX.DataAdd, AddressOf ShowAdd
                AddHandler ComboX.DataFind, AddressOf ShowFind
                AddHandler ComboX.DataRefresh, AddressOf DataLoad
                AddHandler ComboX.MenuItemClick, AddressOf MenuItemClick
            End If
        End If

    End Sub
    Private Sub ShowAdd()
        Dim vMenu2 As New JS_MenuAllow
        With vMenu2
            .MenuID = MenuID
            .UserID = JS_Common.JS_LoginID
            .BranchID = "%"
            .AllowLoad()

            ' Returns silently when the reason menu is not allowed for the current login.
            If Not .IsRun Then Exit Sub
            Using frm As New CL_frmReasonList
            With frm
                .MenuAllow = vMenu2
                If .ShowDialog() = DialogResult.OK Then
                    If .IsHasNew Then DataLoad()
                    If ComboX Is Nothing Then
                        Combo.Text = .MenuAllow.ParaFR.EntryID
                    Else
                        ComboX.EditValue = .MenuAllow.ParaFR.EntryID
                    End If
                End If
            End With
            End Using


        End With
    End Sub

    Private Sub ShowFind()
        Using vFrm As New AD_frmPrintListed
        With vFrm
            .IsMultiSelect = False
            .Listed.MenuID = MenuID
            .Listed.ListID = MenuID
            .Listed.FilterID = MenuID
            ' The picker is single-select, so exactly one EntryID comes back on OK.
            .Listed.Except = Replace(Where, "WHERE", "")
            If .ShowDialog = DialogResult.OK Then
                If ComboX Is Nothing Then
                    Combo.Text = .MenuAllow.ParaFR.EntryID
                Else
                    ComboX.EditValue = .MenuAllow.ParaFR.EntryID
                End If
            End If
        End With
        End Using
    End Sub

    ''' <summary>
    ''' Same name-based dispatch as the other helpers; unknown names are ignored.
    ''' </summary>
    Private Sub MenuItemClick(sender As Object, e As EventArgs)
        Select Case sender.Name
            Case "mnuData"
                DataLoad()
            Case "mnuAdd"
                ShowAdd()
            Case "mnuFind"
                ShowFind()
        End Select
    End Sub
End Class
