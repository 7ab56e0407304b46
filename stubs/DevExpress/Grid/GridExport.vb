' Stand-in for the grid views' ExportToXlsx/ExportToPdf (not the vendor's code): writes the shown cells as a
' one-sheet workbook (a stored zip of SpreadsheetML parts) or as a plain PDF listing.
Imports System.IO
Imports System.Text

Namespace DevExpress.XtraGrid.Views.Grid
    Friend NotInheritable Class GridExport
        Public Shared Sub WriteXlsx(path As String, rows As List(Of String()))
            Dim sheet As New StringBuilder("<?xml version=""1.0"" encoding=""UTF-8""?><worksheet xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main""><sheetData>")
            For r = 0 To rows.Count - 1
                sheet.Append("<row r=""").Append(r + 1).Append(""">")
                For Each v In rows(r)
                    Dim d As Decimal
                    If r > 0 AndAlso Decimal.TryParse(v, Globalization.NumberStyles.Number, Globalization.CultureInfo.CurrentCulture, d) Then
                        sheet.Append("<c><v>").Append(d.ToString(Globalization.CultureInfo.InvariantCulture)).Append("</v></c>")
                    Else
                        sheet.Append("<c t=""inlineStr""><is><t>").Append(Security.SecurityElement.Escape(If(v, ""))).Append("</t></is></c>")
                    End If
                Next
                sheet.Append("</row>")
            Next
            sheet.Append("</sheetData></worksheet>")
            Dim parts As New List(Of KeyValuePair(Of String, String)) From {
                New KeyValuePair(Of String, String)("[Content_Types].xml", "<?xml version=""1.0"" encoding=""UTF-8""?><Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/><Override PartName=""/xl/worksheets/sheet1.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/></Types>"),
                New KeyValuePair(Of String, String)("_rels/.rels", "<?xml version=""1.0"" encoding=""UTF-8""?><Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"" Target=""xl/workbook.xml""/></Relationships>"),
                New KeyValuePair(Of String, String)("xl/workbook.xml", "<?xml version=""1.0"" encoding=""UTF-8""?><workbook xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main"" xmlns:r=""http://schemas.openxmlformats.org/officeDocument/2006/relationships""><sheets><sheet name=""Sheet1"" sheetId=""1"" r:id=""rId1""/></sheets></workbook>"),
                New KeyValuePair(Of String, String)("xl/_rels/workbook.xml.rels", "<?xml version=""1.0"" encoding=""UTF-8""?><Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/worksheet"" Target=""worksheets/sheet1.xml""/></Relationships>"),
                New KeyValuePair(Of String, String)("xl/worksheets/sheet1.xml", sheet.ToString())}
            WriteStoredZip(path, parts)
        End Sub

        ''' <summary>A zip archive with uncompressed entries.</summary>
        Private Shared Sub WriteStoredZip(path As String, parts As List(Of KeyValuePair(Of String, String)))
            Using fs As New FileStream(path, FileMode.Create), w As New BinaryWriter(fs)
                Dim central As New MemoryStream(), cw As New BinaryWriter(central)
                For Each p In parts
                    Dim name = Encoding.UTF8.GetBytes(p.Key), data = Encoding.UTF8.GetBytes(p.Value)
                    Dim crc = Crc32(data), offset = CUInt(fs.Position)
                    w.Write(&H4034B50UI) : w.Write(CUShort(20)) : w.Write(CUShort(&H800)) : w.Write(CUShort(0)) : w.Write(0UI)
                    w.Write(crc) : w.Write(CUInt(data.Length)) : w.Write(CUInt(data.Length)) : w.Write(CUShort(name.Length)) : w.Write(CUShort(0))
                    w.Write(name) : w.Write(data)
                    cw.Write(&H2014B50UI) : cw.Write(CUShort(20)) : cw.Write(CUShort(20)) : cw.Write(CUShort(&H800)) : cw.Write(CUShort(0)) : cw.Write(0UI)
                    cw.Write(crc) : cw.Write(CUInt(data.Length)) : cw.Write(CUInt(data.Length)) : cw.Write(CUShort(name.Length))
                    cw.Write(CUShort(0)) : cw.Write(CUShort(0)) : cw.Write(CUShort(0)) : cw.Write(CUShort(0)) : cw.Write(0UI) : cw.Write(offset) : cw.Write(name)
                Next
                Dim cdOffset = CUInt(fs.Position)
                w.Write(central.ToArray())
                w.Write(&H6054B50UI) : w.Write(CUShort(0)) : w.Write(CUShort(0)) : w.Write(CUShort(parts.Count)) : w.Write(CUShort(parts.Count))
                w.Write(CUInt(central.Length)) : w.Write(cdOffset) : w.Write(CUShort(0))
            End Using
        End Sub
        Private Shared Function Crc32(data As Byte()) As UInteger
            Dim c As UInteger = &HFFFFFFFFUI
            For Each b In data
                c = c Xor b
                For k = 0 To 7
                    c = If((c And 1UI) <> 0, (c >> 1) Xor &HEDB88320UI, c >> 1)
                Next
            Next
            Return c Xor &HFFFFFFFFUI
        End Function

        ''' <summary>A PDF with the rows as lines of text (Helvetica, A4 landscape, 40 lines a page).</summary>
        Public Shared Sub WritePdf(path As String, rows As List(Of String()))
            Dim lines = rows.Select(Function(r) String.Join(" | ", r)).ToList()
            Dim pages As New List(Of List(Of String))
            For i = 0 To Math.Max(0, lines.Count - 1) Step 40
                pages.Add(lines.Skip(i).Take(40).ToList())
            Next
            Dim objs As New List(Of String) From {"<< /Type /Catalog /Pages 2 0 R >>", Nothing,
                "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>"}
            Dim kids As New List(Of String)
            For Each pg In pages
                Dim sb As New StringBuilder("BT /F1 9 Tf 30 560 Td 12 TL")
                For Each l In pg
                    sb.Append(" (").Append(l.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)")).Append(") '")
                Next
                sb.Append(" ET")
                Dim content = sb.ToString()
                objs.Add("<< /Length " & Encoding.GetEncoding(1252).GetByteCount(content) & " >>" & vbLf & "stream" & vbLf & content & vbLf & "endstream")
                objs.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 842 595] /Resources << /Font << /F1 3 0 R >> >> /Contents " & objs.Count & " 0 R >>")
                kids.Add(objs.Count & " 0 R")
            Next
            objs(1) = "<< /Type /Pages /Kids [" & String.Join(" ", kids) & "] /Count " & kids.Count & " >>"
            Dim enc = Encoding.GetEncoding(1252)
            Using fs As New FileStream(path, FileMode.Create)
                Dim offsets As New List(Of Long)
                Dim put = Sub(t As String)
                              Dim b = enc.GetBytes(t)
                              fs.Write(b, 0, b.Length)
                          End Sub
                put("%PDF-1.4" & vbLf)
                For i = 0 To objs.Count - 1
                    offsets.Add(fs.Position)
                    put((i + 1) & " 0 obj" & vbLf & objs(i) & vbLf & "endobj" & vbLf)
                Next
                Dim xref = fs.Position
                put("xref" & vbLf & "0 " & (objs.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
                For Each o In offsets : put(o.ToString("0000000000") & " 00000 n " & vbLf) : Next
                put("trailer" & vbLf & "<< /Size " & (objs.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            End Using
        End Sub
    End Class
End Namespace
