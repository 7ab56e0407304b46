' Binds service-fee rows from CL_spServFee_Find to a combo and handles that combo's add, find,
' refresh and menu events. DataLoad fetches the rows and binds them to ComboX if it is assigned,
' else to Combo. Only its first call subscribes the handlers. The add path checks menu permission,
' opens CL_frmServFee and may reload. Both the add and find paths end by selecting the returned
' EntryID in the active control.
Option Compare Text

Public Class CL_cmbServFee
    Public Property Combo As JS_Combo
    Public Property ComboX As JS_ComboX
    Public Property Where As String = ""

    Private Property MenuID As String = "CLF"
    ''' <summary>
    ''' Guards the AddHandler block, because DataLoad also runs as the DataRefresh handler and would
    ''' otherwise stack one more subscription per refresh.
    ''' </summary>
    Private Property IsCreated As Boolean = False
    Public Overridable Sub DataLoad()
        Dim FT As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spServFee_Find"

            .SqlParaClear()
            .SqlParaAdd("@Where", [Where])

            FT = .ReturnDataTable()
        End With

        ' ComboX takes precedence whenever it is set; Combo is the fallback and must then be
        ' non-null.
        If ComboX Is Nothing OrElse False Then
            With Combo
                .IsMenuHide = False

                .ComboID = "ServFeeID"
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
                .ComboID = "ServFeeID"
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
            ' A failed permission check leaves the combo untouched and shows nothing.
            If .IsRun = False Then Exit Sub
        End With

        Using F As New CL_frmServFee
        With F
            .MenuAllow = MenuAllow
            If F.ShowDialog() = DialogResult.OK Then
                ' A reload happens only when the dialog reports a new entry, so the fresh ID
                ' exists in the bound table before it is selected.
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
            ' Example: "WHERE Active = 1" becomes " Active = 1" for Listed.Except.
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
        ' Dispatch uses the late-bound Name of the clicked item, compared case-insensitively under
        ' Option Compare Text; unknown names are ignored.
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
