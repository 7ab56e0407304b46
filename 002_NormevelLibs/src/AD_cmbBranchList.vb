' Fills a branch combo box from one of two stored procedures and wires the combo so it can reload
' itself. DataLoad picks the query by IsAllow and binds the result to ComboX when it is set,
' otherwise to Combo. On its first run it also subscribes DataLoad and MenuItemClick to that
' combo's events, so later refreshes rebind fresh data without adding handlers again.
Option Compare Text
Public Class AD_cmbBranchList
    Public Property Combo As JS_Combo
    Public Property ComboX As JS_ComboX
    Public Property IsAllow As Boolean = True
    Public Property Where As String = ""
    Public Property MenuID As String = "ADB"
    Private Property IsCreated As Boolean = False

    Public Overridable Sub DataLoad()
        Dim dt As New Data.DataTable
        ' True lists the branches the logged-in user may use under MenuID; False searches with the
        ' free Where filter instead.
        If IsAllow Then
            With js_Common.Js_Svr
                .SqlParaClear()
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "AD_spBranchList_Allow"
                .SqlParaAdd("@UserID", JS_Common.JS_LoginID)
                .SqlParaAdd("@MenuID", MenuID)
                dt = .ReturnDataTable
            End With
        Else
            With js_Common.Js_Svr
                .SqlParaClear()
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "AD_spBranchList_Find"
                .SqlParaAdd("@Where", JS_Funs.JS_IsNull(Where, ""))
                dt = .ReturnDataTable
            End With
        End If

        If ComboX Is Nothing Then
            With Combo
                .IsMenuHide = True
                .ComboID = "BranchID"
                .MenuID = MenuID
                .DataSource = dt
            End With
            ' Keeps handlers from being attached twice, which would run DataLoad once per
            ' duplicate on each event.
            If Not IsCreated Then
                IsCreated = True
                AddHandler Combo.DataRefresh, AddressOf DataLoad
                AddHandler Combo.MenuItemClick, AddressOf MenuItemClick
            End If
        Else
            With ComboX
                .IsMenuHide = True
                .ComboID = "BranchID"
                .MenuID = MenuID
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
        ' Name is resolved at run time, and under Option Compare Text the match on mnuData ignores
        ' case.
        Select Case sender.Name
            Case "mnuData"
                DataLoad()
        End Select
    End Sub
End Class
