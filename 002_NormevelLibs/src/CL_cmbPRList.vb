' Loads rows from the CL_spPRList_Find stored procedure into a combo control and routes the
' control's add, find, refresh and menu events back to this class. DataLoad is the entry point. It
' binds ComboX when set, otherwise Combo, and on its first run subscribes the handlers, so later
' refreshes only rebind the data. ShowAdd and ShowFind open dialogs and write the chosen EntryID
' into whichever control is active.
Option Compare Text

Public Class CL_cmbPRList
    Public Property Combo As JS_Combo
    Public Property ComboX As JS_ComboX
    Public Property Where As String = ""
    Private Property MenuID As String = "CLPR"
    ''' <summary>
    ''' Flipped by the first DataLoad, so later calls (including those raised by DataRefresh) do not
    ''' subscribe duplicate handlers that would fire several times per event.
    ''' </summary>
    Private Property IsCreated As Boolean = False
    Public Overridable Sub DataLoad()
        Dim FT As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spPRList_Find"

            .SqlParaClear()
            .SqlParaAdd("@Where", [Where])

            FT = .ReturnDataTable()
        End With

        ' Combo is used only when ComboX is Nothing, so one of the two must be assigned before
        ' DataLoad runs.
        If ComboX Is Nothing OrElse False Then
            With Combo
                .IsMenuHide = False

                .ComboID = "PRID"
                .MenuID = MenuID
                .DataSource = FT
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
                .ComboID = "PRID"
                .MenuID = MenuID
                .DataSource = FT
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
        Dim MenuAllow As New JS_MenuAllow
        With MenuAllow
            .MenuID = MenuID
            .UserID = JS_Common.JS_LoginID
            .BranchID = "%"
            .AllowLoad()
            ' Without run permission for this menu, no form is opened.
            If .IsRun = False Then Exit Sub
        End With

        Using F As New CL_frmPRList
        With F
            .MenuAllow = MenuAllow
            If F.ShowDialog() = DialogResult.OK Then
                ' Reloading first puts a newly saved row into the DataSource before its ID becomes
                ' the selection.
                If .IsHasNew Then DataLoad()

                If ComboX Is Nothing OrElse False Then
                    Combo.Text = .MenuAllow.ParaFR.EntryID
                Else
                    ComboX.EditValue = .MenuAllow.ParaFR.EntryID
                End If
            End If
        End With
        End Using
    End Sub
    Private Sub ShowFind()
        Using F As New AD_frmPrintListed
        With F
            .IsMultiSelect = False
            .Listed.MenuID = MenuID
            .Listed.ListID = MenuID
            .Listed.FilterID = MenuID
            ' Example: "WHERE Status = 1" becomes " Status = 1"; every occurrence of WHERE is
            ' removed, not only the first.
            .Listed.Except = Replace(Where, "WHERE", "")

            If .ShowDialog() = DialogResult.OK Then

                If ComboX Is Nothing OrElse False Then
                    Combo.Text = .MenuAllow.ParaFR.EntryID
                Else
                    ComboX.EditValue = .MenuAllow.ParaFR.EntryID
                End If
            End If
        End With
        End Using
    End Sub
    Private Sub MenuItemClick(sender As Object, e As EventArgs)
        ' sender is late bound. Under Option Compare Text the name match ignores case, and names
        ' other than these three do nothing.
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
