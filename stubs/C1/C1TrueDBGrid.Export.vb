' Stand-in for ComponentOne's C1TrueDBGrid exports, written for this project: the shown columns and
' rows of the grid written as plain PDF, RTF, HTML or DOCX files, with PrintInfo's header and footer.
Namespace C1.Win.C1TrueDBGrid
    Partial Public Class C1TrueDBGrid

        ''' <summary>The columns shown, in order.</summary>
        Friend Function PrintColumns() As List(Of C1DataColumn)
            Return (From c In Columns Where c.Display.Visible).ToList()
        End Function

        ''' <summary>The texts of the rows shown (filtered and sorted), one array per row.</summary>
        Friend Function PrintRows() As List(Of String())
            Dim cols As List(Of C1DataColumn) = PrintColumns()
            Return (From r In Enumerable.Range(0, RowCount) Select (From c In cols Select c.CellText(r)).ToArray()).ToList()
        End Function

        Private Function PageText(s As String, page As String, count As String) As String
            Return If(s, "").Replace("\p", page).Replace("\P", count)
        End Function

        ''' <summary>Asks for a file, then exports in the format its extension names.</summary>
        Public Sub ExportTo()
            Using d As New SaveFileDialog With {.Filter = "PDF (*.pdf)|*.pdf|RTF (*.rtf)|*.rtf|HTML (*.html)|*.html|Word (*.docx)|*.docx"}
                If d.ShowDialog(Me) = DialogResult.OK Then ExportTo(d.FileName)
            End Using
        End Sub

        Public Sub ExportTo(fileName As String)
            Select Case IO.Path.GetExtension(fileName).ToLowerInvariant()
                Case ".pdf"
                    ExportToPDF(fileName)
                Case ".rtf"
                    ExportToRTF(fileName)
                Case ".docx"
                    ExportToDocx(fileName)
                Case Else
                    ExportToHTML(fileName)
            End Select
        End Sub

        ''' <summary>A4 pages in Courier: header, column captions, rows, footer.</summary>
        Public Sub ExportToPDF(fileName As String)
            Dim cols As List(Of C1DataColumn) = PrintColumns()
            Dim rows As List(Of String()) = PrintRows()
            Dim landscape As Boolean = PrintInfo.Landscape
            Dim pw As Integer = If(landscape, 842, 595), ph As Integer = If(landscape, 595, 842)
            Dim perLine As Integer = (pw - 72) * 10 \ 48, perPage As Integer = (ph - 72) \ 10 - 6
            ' Column widths in characters, cut down in proportion when the line is too short.
            Dim w As Integer() = (From i In Enumerable.Range(0, cols.Count) Select Math.Min(40, Math.Max(cols(i).Caption.Length, If(rows.Count = 0, 0, rows.Max(Function(r) r(i).Length))))).ToArray()
            Dim total As Integer = w.Sum() + w.Length
            If total > perLine Then w = (From x In w Select Math.Max(3, x * perLine \ total)).ToArray()
            Dim lineOf As Func(Of String(), String) = Function(cells) String.Join(" ", From i In Enumerable.Range(0, w.Length) Select Strings.Left(cells(i).Replace(vbCr, " ").Replace(vbLf, " "), w(i)).PadRight(w(i)))
            Dim head As String = lineOf((From c In cols Select c.Caption).ToArray())
            Dim count As Integer = Math.Max(1, (rows.Count + perPage - 1) \ perPage)
            Dim pages As New List(Of List(Of String))
            For p As Integer = 0 To count - 1
                Dim lines As New List(Of String) From {PageText(PrintInfo.PageHeader, (p + 1).ToString(), count.ToString()), "", head, New String("-"c, Math.Min(head.Length, perLine))}
                lines.AddRange(From r In rows.Skip(p * perPage).Take(perPage) Select lineOf(r))
                While lines.Count < perPage + 5
                    lines.Add("")
                End While
                lines.Add(PageText(PrintInfo.PageFooter, (p + 1).ToString(), count.ToString()))
                pages.Add(lines)
            Next
            WritePdf(fileName, pages, pw, ph)
        End Sub

        Private Shared Sub WritePdf(fileName As String, pages As List(Of List(Of String)), pw As Integer, ph As Integer)
            Dim enc As Encoding = Encoding.GetEncoding(28591)
            Dim objs As New List(Of String) From {"<< /Type /Catalog /Pages 2 0 R >>", "", "<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>"}
            Dim kids As New List(Of String)
            For Each page As List(Of String) In pages
                Dim s As New StringBuilder("BT /F1 8 Tf 10 TL 36 " & (ph - 36).ToString() & " Td")
                For Each l As String In page
                    Dim t As String = New String((From ch In l Select If(AscW(ch) > 255, "?"c, ch)).ToArray())
                    s.Append(" (" & t.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") '")
                Next
                s.Append(" ET")
                objs.Add("<< /Length " & enc.GetByteCount(s.ToString()).ToString() & " >>" & vbLf & "stream" & vbLf & s.ToString() & vbLf & "endstream")
                objs.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " & pw.ToString() & " " & ph.ToString() & "] /Resources << /Font << /F1 3 0 R >> >> /Contents " & objs.Count.ToString() & " 0 R >>")
                kids.Add(objs.Count.ToString() & " 0 R")
            Next
            objs(1) = "<< /Type /Pages /Kids [" & String.Join(" ", kids) & "] /Count " & pages.Count.ToString() & " >>"
            Using f As New IO.FileStream(fileName, IO.FileMode.Create)
                Dim put As Action(Of String) = Sub(x)
                                                    Dim b As Byte() = enc.GetBytes(x)
                                                    f.Write(b, 0, b.Length)
                                                End Sub
                Dim offsets As New List(Of Long)
                put("%PDF-1.4" & vbLf)
                For i As Integer = 0 To objs.Count - 1
                    offsets.Add(f.Position)
                    put((i + 1).ToString() & " 0 obj" & vbLf & objs(i) & vbLf & "endobj" & vbLf)
                Next
                Dim xref As Long = f.Position
                put("xref" & vbLf & "0 " & (objs.Count + 1).ToString() & vbLf & "0000000000 65535 f " & vbLf)
                For Each o As Long In offsets
                    put(o.ToString("0000000000") & " 00000 n " & vbLf)
                Next
                put("trailer" & vbLf & "<< /Size " & (objs.Count + 1).ToString() & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref.ToString() & vbLf & "%%EOF" & vbLf)
            End Using
        End Sub

        ''' <summary>A table with a repeated caption row; the footer shows the page number fields.</summary>
        Public Sub ExportToRTF(fileName As String)
            Dim esc As Func(Of String, String) = Function(s)
                                                     Dim b As New StringBuilder
                                                     For Each ch As Char In If(s, "")
                                                         Select Case ch
                                                             Case "\"c, "{"c, "}"c : b.Append("\" & ch)
                                                             Case ChrW(10) : b.Append("\line ")
                                                             Case ChrW(13)
                                                             Case Else : b.Append(If(AscW(ch) > 127, "\u" & AscW(ch).ToString() & "?", ch.ToString()))
                                                         End Select
                                                     Next
                                                     Return b.ToString()
                                                 End Function
            Dim cols As List(Of C1DataColumn) = PrintColumns()
            Dim landscape As Boolean = PrintInfo.Landscape
            Dim pw As Integer = If(landscape, 16838, 11906), ph As Integer = If(landscape, 11906, 16838)
            Dim widths As Integer = Math.Max(1, cols.Sum(Function(c) c.Display.Width))
            Dim cellx As New StringBuilder("\trowd\trgaph60")
            Dim x As Integer = 0
            For Each c As C1DataColumn In cols
                x += c.Display.Width * (pw - 1440) \ widths
                cellx.Append("\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx" & x.ToString())
            Next
            Dim doc As New StringBuilder("{\rtf1\ansi\ansicpg1252\deff0{\fonttbl{\f0 Arial;}}\paperw" & pw.ToString() & "\paperh" & ph.ToString() & If(landscape, "\landscape", "") & "\margl720\margr720\margt720\margb720" & vbCrLf)
            Dim footer As String = esc(PrintInfo.PageFooter).Replace("\\p", "{\field{\*\fldinst PAGE}}").Replace("\\P", "{\field{\*\fldinst NUMPAGES}}")
            doc.Append("{\footer\pard\qc\fs16 " & footer & "\par}" & vbCrLf)
            doc.Append("\pard\b\fs24 " & esc(PageText(PrintInfo.PageHeader, "1", "1")) & "\b0\par\fs16" & vbCrLf)
            doc.Append(cellx.ToString() & "\trhdr\b " & String.Concat(From c In cols Select "\intbl " & esc(c.Caption) & "\cell ") & "\b0\row" & vbCrLf)
            For Each r As String() In PrintRows()
                doc.Append(cellx.ToString() & " " & String.Concat(From t In r Select "\intbl " & esc(t) & "\cell ") & "\row" & vbCrLf)
            Next
            doc.Append("\pard\par}")
            IO.File.WriteAllText(fileName, doc.ToString(), Encoding.ASCII)
        End Sub

        ''' <summary>
        ''' This is Private here, so code outside the class reaches HTML only through ExportTo,
        ''' while the library's grid exposes ExportToHTML publicly.
        ''' </summary>
        Private Sub ExportToHTML(fileName As String)
            Dim enc As Func(Of String, String) = Function(s) Net.WebUtility.HtmlEncode(If(s, "")).Replace(vbCrLf, "<br>").Replace(vbLf, "<br>")
            Dim title As String = enc(PageText(PrintInfo.PageHeader, "1", "1"))
            Dim doc As New StringBuilder("<!DOCTYPE html>" & vbCrLf & "<html><head><meta charset=""utf-8""><title>" & title & "</title></head><body>" & vbCrLf)
            doc.Append("<h3>" & title & "</h3>" & vbCrLf & "<table border=""1"" cellspacing=""0"" cellpadding=""3"">" & vbCrLf)
            doc.Append("<tr>" & String.Concat(From c In PrintColumns() Select "<th>" & enc(c.Caption) & "</th>") & "</tr>" & vbCrLf)
            For Each r As String() In PrintRows()
                doc.Append("<tr>" & String.Concat(From t In r Select "<td>" & enc(t) & "</td>") & "</tr>" & vbCrLf)
            Next
            doc.Append("</table>" & vbCrLf & "<p>" & enc(PageText(PrintInfo.PageFooter, "1", "1")) & "</p></body></html>" & vbCrLf)
            IO.File.WriteAllText(fileName, doc.ToString(), New UTF8Encoding(False))
        End Sub

        ''' <summary>A WordprocessingML package: a title paragraph, the table and the footer text.</summary>
        Private Sub ExportToDocx(fileName As String)
            Dim esc As Func(Of String, String) = Function(s) Security.SecurityElement.Escape(If(s, ""))
            Dim para As Func(Of String, Boolean, String) = Function(s, bold) "<w:p><w:r>" & If(bold, "<w:rPr><w:b/></w:rPr>", "") & "<w:t xml:space=""preserve"">" & esc(s) & "</w:t></w:r></w:p>"
            Dim cols As List(Of C1DataColumn) = PrintColumns()
            Dim landscape As Boolean = PrintInfo.Landscape
            Dim widths As Integer = Math.Max(1, cols.Sum(Function(c) c.Display.Width))
            Dim pw As Integer = If(landscape, 16838, 11906), ph As Integer = If(landscape, 11906, 16838)
            Dim body As New StringBuilder(para(PageText(PrintInfo.PageHeader, "1", "1"), True))
            body.Append("<w:tbl><w:tblPr><w:tblBorders><w:top w:val=""single"" w:sz=""4""/><w:left w:val=""single"" w:sz=""4""/><w:bottom w:val=""single"" w:sz=""4""/><w:right w:val=""single"" w:sz=""4""/><w:insideH w:val=""single"" w:sz=""4""/><w:insideV w:val=""single"" w:sz=""4""/></w:tblBorders></w:tblPr><w:tblGrid>")
            body.Append(String.Concat(From c In cols Select "<w:gridCol w:w=""" & (c.Display.Width * (pw - 1440) \ widths).ToString() & """/>") & "</w:tblGrid>")
            body.Append("<w:tr><w:trPr><w:tblHeader/></w:trPr>" & String.Concat(From c In cols Select "<w:tc>" & para(c.Caption, True) & "</w:tc>") & "</w:tr>")
            For Each r As String() In PrintRows()
                body.Append("<w:tr>" & String.Concat(From t In r Select "<w:tc>" & para(t, False) & "</w:tc>") & "</w:tr>")
            Next
            body.Append("</w:tbl>" & para(PageText(PrintInfo.PageFooter, "1", "1"), False))
            body.Append("<w:sectPr><w:pgSz w:w=""" & pw.ToString() & """ w:h=""" & ph.ToString() & """" & If(landscape, " w:orient=""landscape""", "") & "/><w:pgMar w:top=""720"" w:right=""720"" w:bottom=""720"" w:left=""720"" w:header=""360"" w:footer=""360"" w:gutter=""0""/></w:sectPr>")
            Dim parts As New Dictionary(Of String, String) From {
                {"[Content_Types].xml", "<Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/word/document.xml"" ContentType=""application/vnd.openxmlformats-officedocument.wordprocessingml.document.main+xml""/></Types>"},
                {"_rels/.rels", "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"" Target=""word/document.xml""/></Relationships>"},
                {"word/document.xml", "<w:document xmlns:w=""http://schemas.openxmlformats.org/wordprocessingml/2006/main""><w:body>" & body.ToString() & "</w:body></w:document>"}}
            Using zip As New IO.Compression.ZipArchive(New IO.FileStream(fileName, IO.FileMode.Create), IO.Compression.ZipArchiveMode.Create)
                For Each p As KeyValuePair(Of String, String) In parts
                    Using w As New IO.StreamWriter(zip.CreateEntry(p.Key).Open(), New UTF8Encoding(False))
                        w.Write("<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>" & vbCrLf & p.Value)
                    End Using
                Next
            End Using
        End Sub

    End Class
End Namespace
