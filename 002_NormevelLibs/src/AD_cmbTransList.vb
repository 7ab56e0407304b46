' Binds all transaction types, ordered by TransID, to ComboX when set or else to Combo, using a
' fixed SQL text query. Unlike the other list classes it hooks no events, so reloading takes
' another DataLoad call.
Imports Normevel.Svr

Public Class AD_cmbTransList

    Public Property Combo As JS_Combo
    Public Property ComboX As JS_ComboX
    Public Property FilterID As String

    Public Overridable Sub DataLoad()
        Dim dt As DataTable
        With js_Common.Js_Svr
            .SqlParaClear()
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT TransID, TransName FROM AD_tblTransList ORDER BY TransID"
            dt = .ReturnDataTable
        End With

        ' ComboX wins when both are set.
        If ComboX Is Nothing Then
            With Combo
                .IsMenuHide = True
                .ComboID = "TransID"
                .MenuID = ""
                .DataSource = dt

            End With
        Else
            With ComboX
                .IsMenuHide = True
                .ComboID = "TransID"
                .MenuID = ""
                .DataSource = dt
            End With

        End If

    End Sub
End Class
