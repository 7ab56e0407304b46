' FastReport stand-in (not the vendor's code): draws a prepared page with System.Drawing, for the preview window and
' for printing. Units: pixels at 96 dpi; the caller sets the scale.
Namespace FastReport
    Friend Module Painter
        Friend Sub DrawPage(g As Graphics, p As PreparedPage)
            g.FillRectangle(Brushes.White, 0, 0, p.Width, p.Height)
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            For Each o In p.Objects
                Dim r = o.Bounds
                Dim src = o.Source
                If src.FillColor.A > 0 Then
                    Using br As New SolidBrush(src.FillColor)
                        g.FillRectangle(br, r)
                    End Using
                End If
                If TypeOf src Is TextObject Then
                    DrawText(g, DirectCast(src, TextObject), o.Text, r)
                ElseIf TypeOf src Is PictureObject Then
                    Dim img = DirectCast(src, PictureObject).Image
                    If img IsNot Nothing AndAlso img.Width > 0 AndAlso img.Height > 0 Then
                        Dim k = Math.Min(r.Width / img.Width, r.Height / img.Height)
                        g.DrawImage(img, r.X + (r.Width - img.Width * k) / 2, r.Y + (r.Height - img.Height * k) / 2, img.Width * k, img.Height * k)
                    End If
                ElseIf TypeOf src Is LineObject Then
                    Using pen As New Pen(src.Border.Color, src.Border.Width)
                        g.DrawLine(pen, r.Left, r.Top, r.Right, r.Bottom)
                    End Using
                End If
                DrawBorder(g, src.Border, r)
            Next
        End Sub

        Private Sub DrawBorder(g As Graphics, b As Border, r As RectangleF)
            If b.Lines = BorderLines.None Then Return
            Using pen As New Pen(b.Color, b.Width)
                If (b.Lines And BorderLines.Left) <> 0 Then g.DrawLine(pen, r.Left, r.Top, r.Left, r.Bottom)
                If (b.Lines And BorderLines.Right) <> 0 Then g.DrawLine(pen, r.Right, r.Top, r.Right, r.Bottom)
                If (b.Lines And BorderLines.Top) <> 0 Then g.DrawLine(pen, r.Left, r.Top, r.Right, r.Top)
                If (b.Lines And BorderLines.Bottom) <> 0 Then g.DrawLine(pen, r.Left, r.Bottom, r.Right, r.Bottom)
            End Using
        End Sub

        Private Sub DrawText(g As Graphics, t As TextObject, text As String, r As RectangleF)
            If String.IsNullOrEmpty(text) Then Return
            Using sf As New StringFormat
                sf.Alignment = If(t.HorzAlign = HorzAlign.Center, StringAlignment.Center, If(t.HorzAlign = HorzAlign.Right, StringAlignment.Far, StringAlignment.Near))
                sf.LineAlignment = If(t.VertAlign = VertAlign.Center, StringAlignment.Center, If(t.VertAlign = VertAlign.Bottom, StringAlignment.Far, StringAlignment.Near))
                If Not t.WordWrap Then sf.FormatFlags = StringFormatFlags.NoWrap
                Dim size = t.Font.SizeInPoints
                Dim f As New Font(t.Font.FontFamily, size * 96 / 72, t.Font.Style, GraphicsUnit.Pixel)
                If t.AutoShrink = AutoShrinkMode.FontSize Then
                    Do While size - 0.5F >= Math.Max(t.AutoShrinkMinSize, 1) AndAlso g.MeasureString(text, f).Width > r.Width
                        size -= 0.5F
                        f.Dispose()
                        f = New Font(t.Font.FontFamily, size * 96 / 72, t.Font.Style, GraphicsUnit.Pixel)
                    Loop
                End If
                Using br As New SolidBrush(t.TextColor)
                    g.DrawString(text, f, br, r, sf)
                End Using
                f.Dispose()
            End Using
        End Sub
    End Module
End Namespace
