' FastReport stand-in (not the vendor's code): Export.Pdf.PDFExport, which Report.Export writes through the NuGet
' package PDFsharp 6.2.4. Every font is drawn with the DejaVu Sans files (Arial under Windows), which have the
' Vietnamese letters.
Imports PdfSharp.Drawing
Imports PdfSharp.Drawing.Layout
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Namespace FastReport.Export
    Public MustInherit Class ExportBase
        Friend MustOverride Sub Export(report As Report, fileName As String)
    End Class
End Namespace

Namespace FastReport.Export.Pdf
    Public Class PDFExport
        Inherits ExportBase
        Private Const K As Double = 72 / 96.0
        ' The whole font file: a computed subset loses the parts of composite glyphs (Vietnamese letters with two marks).
        Private Shared ReadOnly FontOptions As New XPdfFontOptions(PdfFontEncoding.Unicode, PdfFontEmbedding.EmbedCompleteFontFile)

        Friend Overrides Sub Export(report As Report, fileName As String)
            SyncLock GetType(PDFExport)
                If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New FontFiles
            End SyncLock
            Using doc As New PdfDocument
                doc.Info.Title = report.Name
                For Each p In report.PreparedPages
                    Dim pg = doc.AddPage()
                    pg.Width = XUnit.FromPoint(p.Width * K)
                    pg.Height = XUnit.FromPoint(p.Height * K)
                    Using gfx = XGraphics.FromPdfPage(pg)
                        For Each o In p.Objects
                            DrawObject(gfx, o)
                        Next
                    End Using
                Next
                doc.Save(fileName)
            End Using
        End Sub

        Private Shared Function XC(c As Color) As XColor
            Return XColor.FromArgb(c.A, c.R, c.G, c.B)
        End Function

        Private Shared Sub DrawObject(gfx As XGraphics, o As PreparedObject)
            Dim r As New XRect(o.Bounds.X * K, o.Bounds.Y * K, o.Bounds.Width * K, o.Bounds.Height * K)
            Dim src = o.Source
            If src.FillColor.A > 0 Then gfx.DrawRectangle(New XSolidBrush(XC(src.FillColor)), r)
            If TypeOf src Is TextObject Then
                DrawText(gfx, DirectCast(src, TextObject), o.Text, r)
            ElseIf TypeOf src Is PictureObject Then
                Dim img = DirectCast(src, PictureObject).Image
                If img IsNot Nothing AndAlso img.Width > 0 AndAlso img.Height > 0 Then
                    Dim ms As New System.IO.MemoryStream
                    img.Save(ms, Imaging.ImageFormat.Png)
                    ms.Position = 0
                    Dim z = Math.Min(r.Width / img.Width, r.Height / img.Height)
                    gfx.DrawImage(XImage.FromStream(ms), r.X + (r.Width - img.Width * z) / 2, r.Y + (r.Height - img.Height * z) / 2, img.Width * z, img.Height * z)
                End If
            ElseIf TypeOf src Is LineObject Then
                gfx.DrawLine(New XPen(XC(src.Border.Color), src.Border.Width * K), r.Left, r.Top, r.Right, r.Bottom)
            End If
            Dim b = src.Border
            If b.Lines = BorderLines.None Then Return
            Dim pen As New XPen(XC(b.Color), b.Width * K)
            If (b.Lines And BorderLines.Left) <> 0 Then gfx.DrawLine(pen, r.Left, r.Top, r.Left, r.Bottom)
            If (b.Lines And BorderLines.Right) <> 0 Then gfx.DrawLine(pen, r.Right, r.Top, r.Right, r.Bottom)
            If (b.Lines And BorderLines.Top) <> 0 Then gfx.DrawLine(pen, r.Left, r.Top, r.Right, r.Top)
            If (b.Lines And BorderLines.Bottom) <> 0 Then gfx.DrawLine(pen, r.Left, r.Bottom, r.Right, r.Bottom)
        End Sub

        Private Shared Sub DrawText(gfx As XGraphics, t As TextObject, text As String, r As XRect)
            If String.IsNullOrEmpty(text) Then Return
            Dim style = If(t.Font.Bold, XFontStyleEx.Bold, XFontStyleEx.Regular) Or If(t.Font.Italic, XFontStyleEx.Italic, XFontStyleEx.Regular)
            Dim size As Double = t.Font.SizeInPoints
            Dim font As New XFont(t.Font.Name, size, style, FontOptions)
            If t.AutoShrink = AutoShrinkMode.FontSize Then
                Do While size - 0.5 >= Math.Max(t.AutoShrinkMinSize, 1) AndAlso gfx.MeasureString(text, font).Width > r.Width
                    size -= 0.5
                    font = New XFont(t.Font.Name, size, style, FontOptions)
                Loop
            End If
            Dim brush As New XSolidBrush(XC(t.TextColor))
            Dim state = gfx.Save()
            gfx.IntersectClip(r)
            If Not text.Contains(vbLf) AndAlso (Not t.WordWrap OrElse gfx.MeasureString(text, font).Width <= r.Width) Then
                Dim fmt As New XStringFormat With {
                    .Alignment = If(t.HorzAlign = HorzAlign.Center, XStringAlignment.Center, If(t.HorzAlign = HorzAlign.Right, XStringAlignment.Far, XStringAlignment.Near)),
                    .LineAlignment = If(t.VertAlign = VertAlign.Center, XLineAlignment.Center, If(t.VertAlign = VertAlign.Bottom, XLineAlignment.Far, XLineAlignment.Near))}
                gfx.DrawString(text, font, brush, r, fmt)
            Else
                Dim tf As New XTextFormatter(gfx)
                tf.Alignment = If(t.HorzAlign = HorzAlign.Center, XParagraphAlignment.Center, If(t.HorzAlign = HorzAlign.Right, XParagraphAlignment.Right,
                               If(t.HorzAlign = HorzAlign.Justify, XParagraphAlignment.Justify, XParagraphAlignment.Left)))
                tf.DrawString(text.Replace(vbCr, ""), font, brush, r, XStringFormats.TopLeft)
            End If
            gfx.Restore(state)
        End Sub
    End Class

    ''' <summary>Hands PDFsharp the font files: DejaVu Sans (Debian's fonts-dejavu-core) or Windows' Arial.</summary>
    Friend Class FontFiles
        Implements IFontResolver
        Private Shared ReadOnly Dirs As String() = {"/usr/share/fonts/truetype/dejavu", System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Windows), "Fonts")}
        Private Shared ReadOnly Files As New System.Collections.Generic.Dictionary(Of String, String()) From {
            {"R", {"DejaVuSans.ttf", "arial.ttf"}}, {"B", {"DejaVuSans-Bold.ttf", "arialbd.ttf"}},
            {"I", {"DejaVuSans-Oblique.ttf", "ariali.ttf"}}, {"BI", {"DejaVuSans-BoldOblique.ttf", "arialbi.ttf"}}}

        Public Function ResolveTypeface(familyName As String, isBold As Boolean, isItalic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            Dim face = If(isBold, "B", "") & If(isItalic, "I", "")
            Return New FontResolverInfo(If(face = "", "R", face))
        End Function

        Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
            For Each d In Dirs
                For Each f In Files(faceName)
                    Dim p = System.IO.Path.Combine(d, f)
                    If System.IO.File.Exists(p) Then Return System.IO.File.ReadAllBytes(p)
                Next
            Next
            Throw New System.IO.FileNotFoundException("No font file for the PDF export (install fonts-dejavu-core).")
        End Function
    End Class
End Namespace
