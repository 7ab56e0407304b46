' Keeps quantity, unit cost and amount consistent in a data row when one of them changes; the
' three column names are configurable.
Option Compare Text
Public Class JS_UnitAmt

    Public Property IsCalculating As Boolean = False
    Public Property ItemQty As String = "ItemQty"
    Public Property UnitCost As String = "UnitCost"
    Public Property ServAmt As String = "ServAmt"

    Public Sub AmtCalc(_Row As DataRow, _Column As String)
        ' Blocks nested calls while the row is being written; Finally clears the flag even on
        ' error.
        If IsCalculating Then Exit Sub
        IsCalculating = True
        Try
        Select Case _Column
            Case ItemQty, UnitCost
                _Row(ServAmt) = _Row(ItemQty) * _Row(UnitCost)
            Case ServAmt
                ' A zero quantity sets cost to 0 instead of dividing; otherwise amount 10 over
                ' quantity 4 gives 2.5.
                If _Row(ItemQty) = 0 Then
                    _Row(UnitCost) = 0
                Else
                    _Row(UnitCost) = _Row(ServAmt) / _Row(ItemQty)
                End If
        End Select
        Finally
        IsCalculating = False
        End Try
    End Sub
End Class
