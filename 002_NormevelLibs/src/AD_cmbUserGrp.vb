' Fills a user-group combo from a stored-procedure search filtered by Where and makes the combo
' able to reload itself. DataLoad binds the result to ComboX if set, else Combo, and only the
' first time subscribes DataLoad to the combo's refresh event and MenuItemClick to its menu
' clicks.
Option Compare Text
Imports Normevel.Svr

Public Class AD_cmbUserGrp
    Public Property Combo As JS_Combo
    Public Property ComboX As JS_ComboX
    Public Property Where As String = ""
    Private Property IsCreated As Boolean = False

    Public Overridable Sub DataLoad()
        Dim dt As New Data.DataTable
        With js_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spUserGrp_Find"
            .SqlParaClear()
            ' Where defaults to an empty string and is passed unchanged to the procedure.
            .SqlParaAdd("@Where", Where)
            dt = .ReturnDataTable
        End With

        If ComboX Is Nothing Then
            With Combo
                .IsMenuHide = True
                .ComboID = "UserGrpID"
                .MenuID = "AUG"
                .DataSource = dt
            End With
            ' IsCreated stays True after the first load, so repeated DataLoad calls rebind data
            ' without stacking handlers.
            If Not IsCreated Then
                IsCreated = True
                AddHandler Combo.DataRefresh, AddressOf DataLoad
                AddHandler Combo.MenuItemClick, AddressOf MenuItemClick
            End If
        Else
            With ComboX
                .IsMenuHide = True
                .ComboID = "UserGrpID"
                .MenuID = "AUG"
                .DataSource = dt
            End With
            If Not IsCreated Then
                IsCreated = True
                AddHandler ComboX.DataRefresh, AddressOf DataLoad
                AddHandler ComboX.MenuItemClick, AddressOf MenuItemClick
            End If
        End If
    End Sub

    Private Sub MenuItemClick(sender As Object, e As EventArgs)
        Select Case sender.Name
            Case "mnuData"
                DataLoad()
        End Select
    End Sub
End Class
