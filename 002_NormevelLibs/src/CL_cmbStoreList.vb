' Fills a JS_Combo or JS_ComboX with store rows from the CL_spStoreList_Get stored procedure. The
' query takes the logged-in user ID, the IsAllow flag and the Where condition. The first DataLoad
' after a control is assigned also wires that control's add, find, refresh and menu events to this
' class. ShowAdd gates the store entry form on menu permission, and ShowFind opens a single-select
' list. Both write the chosen EntryID into the bound control.
Option Compare Text
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports System.Windows.Forms
Public Class CL_cmbStoreList
    Public Property Combo As JS_Combo
    Public Property ComboX As JS_ComboX
    Private Property MenuID As String = "CLS"
    Public Property IsAllow As Boolean = True
    Public Property Where As String = ""
    ''' <summary>
    ''' Once True, later calls to DataLoad only rebind data. This keeps each handler subscribed
    ''' exactly once even though DataRefresh re-enters DataLoad.
    ''' </summary>
    Private Property IsCreated As Boolean = False

    Public Overridable Sub DataLoad()
        Dim dt As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spStoreList_Get"
            .SqlParaClear()
            ' Unlike the other lists, the store query is run per user, so the rows returned can
            ' differ by login.
            .SqlParaAdd("@UserID", JS_Common.JS_LoginID)
            .SqlParaAdd("@IsAllow", IsAllow)
            .SqlParaAdd("@Where", Where)
            dt = .ReturnDataTable
        End With
        ' At least one of Combo or ComboX must be assigned before DataLoad. ComboX is chosen
        ' whenever it is set.
        If ComboX Is Nothing Then
            With Me.Combo
                .IsMenuHide = False
                .ComboID = "StoreID"
                .MenuID = MenuID
                .DataSource = dt
            End With
            If IsCreated = False Then
                IsCreated = True
                AddHandler Me.Combo.DataAdd, AddressOf ShowAdd
                AddHandler Me.Combo.DataFind, AddressOf ShowFind
                AddHandler Me.Combo.DataRefresh, AddressOf DataLoad
                AddHandler Me.Combo.MenuItemClick, AddressOf MenuItemClick
            End If
        Else
            With Me.ComboX
                .IsMenuHide = False
                .ComboID = "StoreID"
                .MenuID = MenuID
                .DataSource = dt
            End With
            If IsCreated = False Then
                IsCreated = True
                AddHandler Me.ComboX.DataAdd, AddressOf ShowAdd
                AddHandler Me.ComboX.DataFind, AddressOf ShowFind
                AddHandler Me.ComboX.DataRefresh, AddressOf DataLoad
                AddHandler Me.ComboX.MenuItemClick, AddressOf MenuItemClick
            End If
        End If
    End Sub
    Private Sub ShowAdd()
        Dim mna As New JS_MenuAllow
        With mna
            .MenuID = MenuID
            .UserID = JS_Common.JS_LoginID
            .BranchID = "%"
            .AllowLoad()

            ' If the permission load leaves IsRun False, nothing opens and no reload happens.
            If .IsRun = False Then Exit Sub
        End With
        Using frm As New CL_frmStoreList
        With frm
            .MenuAllow = mna
            If .ShowDialog = DialogResult.OK Then
                ' IsHasNew triggers a reload first, so the EntryID assigned next is among the
                ' combo's rows.
                If .IsHasNew Then DataLoad()
                If Me.ComboX Is Nothing Then
                    Combo.Text = .MenuAllow.ParaFR.EntryID
                Else
                    ComboX.EditValue = .MenuAllow.ParaFR.EntryID
                End If
            End If
        End With
        End Using
    End Sub
    Private Sub ShowFind()
        Using frm As New AD_frmPrintListed
        With frm
            ' Single-select keeps the result to one EntryID, which is written straight into the
            ' combo.
            .IsMultiSelect = False
            .Listed.MenuID = MenuID
            .Listed.ListID = MenuID
            .Listed.FilterID = MenuID
            ' For example, "WHERE StoreID <> 'S1'" is passed on as " StoreID <> 'S1'".
            .Listed.Except = Replace(Where, "WHERE", "")
            If .ShowDialog = DialogResult.OK Then
                If Me.ComboX Is Nothing Then
                    Combo.Text = .MenuAllow.ParaFR.EntryID
                Else
                    ComboX.EditValue = .MenuAllow.ParaFR.EntryID
                End If
            End If
        End With
        End Using
    End Sub

    Private Sub MenuItemClick(sender As Object, e As EventArgs)
        ' Uses the sender's Name property through late binding. Matching ignores case under Option
        ' Compare Text, and other names do nothing.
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
