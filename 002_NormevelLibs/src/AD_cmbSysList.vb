' Builds a combo list from the rows of the shared js_Common.JS_cbSystem table whose FilterID
' equals this object's FilterID, with no server query and no refresh wiring. RowRemove later trims
' entries from that bound copy.
Imports System.Linq
Imports System.Runtime.CompilerServices


Public Class AD_cmbSysList

    Public Property Combo As JS_Combo
    Public Property ComboX As JS_ComboX
    Public Property FilterID As String

    Public Overridable Sub DataLoad()
        Dim Where = js_Common.JS_cbSystem.AsEnumerable().
                    Where(Function(row) row.Field(Of String)("FilterID").Equals(FilterID))

        Dim dv = Where.Select(Function(row) row)
        ' ToTable yields a new table, so removing rows later leaves the shared JS_cbSystem intact.
        Dim dt = dv.AsDataView.ToTable.Copy()

        If ComboX Is Nothing Then
            With Combo
                .IsMenuHide = True
                .ComboID = "FilterID"
                .MenuID = ""
                .DataSource = dt

            End With
        Else
            With ComboX
                .IsMenuHide = True
                .ComboID = "FilterID"
                .MenuID = ""
                .DataSource = dt
            End With

        End If

    End Sub

    Public Sub RowRemove(_ID As String)
        Dim dt As DataTable
        If ComboX Is Nothing Then
            dt = TryCast(Combo.DataSource, DataTable)
        Else
            dt = TryCast(ComboX.DataSource, DataTable)
        End If
        ' Quotes are doubled for the Select expression, so an ID of A'B becomes CodeID='A''B'.
        Dim _Where As String = "CodeID='" + Replace(_ID, "'", "''") + "'"
        Dim rows As DataRow() = dt.Select(_Where)
        If rows.Count > 0 Then
            For Each row As DataRow In rows
                dt.Rows.Remove(row)
            Next
        End If
    End Sub
End Class
