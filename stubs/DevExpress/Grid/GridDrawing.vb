' Stand-in for DevExpress.Utils.Drawing.ObjectPainter and the grid's filter translation (not the vendor's code):
' the painter draws a plain column header; GridFilter turns criteria objects into DataView RowFilter text.
Imports System.Text.RegularExpressions
Imports DevExpress.Data.Filtering

Namespace DevExpress.Utils.Drawing
    ''' <summary>Paints an object from its info (here: a plain header with its caption).</summary>
    Public Class ObjectPainter
        Public Overridable Sub DrawObject(info As ObjectInfoArgs)
            Dim g = info?.Graphics
            If g Is Nothing Then Return
            Dim r = info.Bounds
            g.FillRectangle(SystemBrushes.Control, r)
            ControlPaint.DrawBorder(g, r, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            Dim h = TryCast(info, HeaderObjectInfoArgs)
            If h IsNot Nothing Then
                TextRenderer.DrawText(g, h.Caption, Control.DefaultFont, Rectangle.Inflate(r, -3, 0), SystemColors.ControlText,
                                      TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
            End If
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Grid
    ''' <summary>Criteria (the text the criteria objects print) to DataView RowFilter syntax.</summary>
    Friend NotInheritable Class GridFilter
        Private Shared ReadOnly FuncRx As New Regex("\b(Contains|StartsWith|EndsWith)\(\s*(\[[^\]]+\])\s*,\s*'((?:[^']|'')*)'\s*\)", RegexOptions.IgnoreCase)
        Public Shared Function ToRowFilter(op As CriteriaOperator) As String
            If op Is Nothing Then Return Nothing
            Dim s = op.ToString()
            s = FuncRx.Replace(s, Function(m)
                                      Dim v = EscapeLike(m.Groups(3).Value)
                                      Select Case m.Groups(1).Value.ToLowerInvariant()
                                          Case "startswith" : Return m.Groups(2).Value & " LIKE '" & v & "%'"
                                          Case "endswith" : Return m.Groups(2).Value & " LIKE '%" & v & "'"
                                          Case Else : Return m.Groups(2).Value & " LIKE '%" & v & "%'"
                                      End Select
                                  End Function)
            Return s
        End Function
        Private Shared Function EscapeLike(v As String) As String
            Dim sb As New Text.StringBuilder()
            For Each ch In v
                If ch = "["c OrElse ch = "]"c OrElse ch = "*"c OrElse ch = "%"c Then sb.Append("["c).Append(ch).Append("]"c) Else sb.Append(ch)
            Next
            Return sb.ToString()
        End Function
    End Class
End Namespace
