' Stands in for the Crystal Reports export engine: writes a filled report as plain text, delimited
' text, HTML (also for the old Excel formats, which Excel opens), RTF (also for Word), XML, a small
' .xlsx workbook, a plain one-font PDF, or the report's own text form.
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Text
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Friend Module ReportWriter

        Friend Sub subWrite(ByVal rep As RenderedReport, ByVal fmt As ExportFormatType, ByVal strPath As String)
            Select Case fmt
                Case ExportFormatType.Text
                    File.WriteAllLines(strPath, fnTextLines(rep), Encoding.UTF8)
                Case ExportFormatType.CharacterSeparatedValues
                    File.WriteAllText(strPath, fnDelimited(rep, ","), Encoding.UTF8)
                Case ExportFormatType.TabSeperatedText
                    File.WriteAllText(strPath, fnDelimited(rep, vbTab), Encoding.UTF8)
                ' Crystal writes a binary Excel workbook for these two formats, but here they get
                ' an HTML page, so a file named .xls holds HTML.
                Case ExportFormatType.HTML32, ExportFormatType.HTML40, ExportFormatType.Excel, ExportFormatType.ExcelRecord
                    File.WriteAllText(strPath, "<html><head><meta charset=""utf-8""><title>" & WebUtility.HtmlEncode(rep.Title) & "</title></head><body>" & fnHtml(rep) & "</body></html>", Encoding.UTF8)
                ' Crystal writes a Word document for WordForWindows and frame-free editable text
                ' for EditableRTF, but here all three formats give the same RTF of the aligned
                ' text lines.
                Case ExportFormatType.RichText, ExportFormatType.EditableRTF, ExportFormatType.WordForWindows
                    File.WriteAllText(strPath, fnRtf(rep), Encoding.ASCII)
                Case ExportFormatType.Xml
                    fnXml(rep).Save(strPath)
                Case ExportFormatType.ExcelWorkbook
                    subXlsx(rep, strPath)
                Case ExportFormatType.PortableDocFormat
                    File.WriteAllBytes(strPath, fnPdf(fnTextLines(rep)))
                ' Crystal writes its binary report file for these formats, but here the file holds
                ' only the title, header lines and rows as bracketed text sections.
                Case ExportFormatType.CrystalReport, ExportFormatType.RPTR
                    File.WriteAllText(strPath, fnReportText(rep), Encoding.UTF8)
                Case Else
                    Throw New NotSupportedException("Export format " & fmt.ToString())
            End Select
        End Sub

        ''' <summary>The report as text lines: header lines, then each table with aligned columns.</summary>
        Friend Function fnTextLines(ByVal rep As RenderedReport) As List(Of String)
            Dim lst As New List(Of String)(rep.Header)
            For Each rt As RenderedTable In rep.Tables
                lst.Add("")
                Dim arrW(rt.Headers.Count - 1) As Integer
                For i As Integer = 0 To rt.Headers.Count - 1
                    arrW(i) = rt.Headers(i).Length
                    For Each arr As String() In rt.Rows
                        arrW(i) = Math.Max(arrW(i), arr(i).Length)
                    Next
                Next
                lst.Add(fnPadded(rt.Headers.ToArray(), arrW))
                lst.Add(String.Join("  ", arrW.Select(Function(w) New String("-"c, w))))
                For Each arr As String() In rt.Rows
                    lst.Add(fnPadded(arr, arrW))
                Next
            Next
            Return lst
        End Function

        Private Function fnPadded(ByVal arr() As String, ByVal arrW() As Integer) As String
            Return String.Join("  ", arr.Select(Function(s, i) s.PadRight(arrW(i)))).TrimEnd()
        End Function

        Private Function fnDelimited(ByVal rep As RenderedReport, ByVal strSep As String) As String
            Dim sb As New StringBuilder
            Dim fnCell = Function(s As String) As String
                             If strSep = "," AndAlso (s.Contains(",") OrElse s.Contains("""") OrElse s.Contains(vbLf)) Then Return """" & s.Replace("""", """""") & """"
                             If strSep = vbTab Then Return s.Replace(vbTab, " ")
                             Return s
                         End Function
            For Each strLine As String In rep.Header
                sb.AppendLine(fnCell(strLine))
            Next
            For Each rt As RenderedTable In rep.Tables
                sb.AppendLine()
                sb.AppendLine(String.Join(strSep, rt.Headers.Select(fnCell)))
                For Each arr As String() In rt.Rows
                    sb.AppendLine(String.Join(strSep, arr.Select(fnCell)))
                Next
            Next
            Return sb.ToString()
        End Function

        ''' <summary>The report as an HTML fragment (also what the web viewer shows).</summary>
        Friend Function fnHtml(ByVal rep As RenderedReport) As String
            Dim sb As New StringBuilder
            For i As Integer = 0 To rep.Header.Count - 1
                If i = 0 AndAlso rep.Header(i) = rep.Title Then
                    sb.Append("<h2>").Append(WebUtility.HtmlEncode(rep.Header(i))).Append("</h2>")
                Else
                    sb.Append("<p>").Append(WebUtility.HtmlEncode(rep.Header(i))).Append("</p>")
                End If
            Next
            For Each rt As RenderedTable In rep.Tables
                sb.Append("<table border=""1"" cellspacing=""0"" cellpadding=""2""><tr>")
                For Each s As String In rt.Headers
                    sb.Append("<th>").Append(WebUtility.HtmlEncode(s)).Append("</th>")
                Next
                sb.Append("</tr>")
                For Each arr As String() In rt.Rows
                    sb.Append("<tr>")
                    For Each s As String In arr
                        sb.Append("<td>").Append(WebUtility.HtmlEncode(s)).Append("</td>")
                    Next
                    sb.Append("</tr>")
                Next
                sb.Append("</table><br/>")
            Next
            Return sb.ToString()
        End Function

        Private Function fnRtfText(ByVal s As String) As String
            Dim sb As New StringBuilder
            For Each c As Char In s
                Select Case c
                    Case "\"c, "{"c, "}"c : sb.Append("\"c).Append(c)
                    Case ChrW(9) : sb.Append("\tab ")
                    Case Else
                        If AscW(c) < 128 Then sb.Append(c) Else sb.Append("\u").Append(CShort(AscW(c) - If(AscW(c) > 32767, 65536, 0))).Append("?")
                End Select
            Next
            Return sb.ToString()
        End Function

        Private Function fnRtf(ByVal rep As RenderedReport) As String
            Dim sb As New StringBuilder("{\rtf1\ansi\deff0{\fonttbl{\f0\fmodern Courier New;}}\f0\fs18" & vbCrLf)
            For Each strLine As String In fnTextLines(rep)
                sb.Append(fnRtfText(strLine)).Append("\par").Append(vbCrLf)
            Next
            sb.Append("}")
            Return sb.ToString()
        End Function

        Private Function fnXml(ByVal rep As RenderedReport) As XElement
            Dim x As New XElement("Report", New XAttribute("Title", rep.Title))
            For Each strLine As String In rep.Header
                x.Add(New XElement("Text", strLine))
            Next
            For Each rt As RenderedTable In rep.Tables
                Dim xt As New XElement("Table", New XAttribute("Name", rt.Name))
                For Each arr As String() In rt.Rows
                    Dim xr As New XElement("Row")
                    For i As Integer = 0 To arr.Length - 1
                        xr.Add(New XElement("Field", New XAttribute("Name", rt.Headers(i)), arr(i)))
                    Next
                    xt.Add(xr)
                Next
                x.Add(xt)
            Next
            Return x
        End Function

        Private Function fnReportText(ByVal rep As RenderedReport) As String
            Dim sb As New StringBuilder
            sb.AppendLine("[Report]").AppendLine("Title=" & rep.Title)
            sb.AppendLine("[Header]")
            For Each strLine As String In rep.Header
                sb.AppendLine(strLine)
            Next
            For Each rt As RenderedTable In rep.Tables
                sb.AppendLine("[Table " & rt.Name & "]")
                sb.AppendLine("Columns=" & String.Join(", ", rt.Headers))
                For Each arr As String() In rt.Rows
                    sb.AppendLine("Row=" & String.Join(vbTab, arr))
                Next
            Next
            Return sb.ToString()
        End Function

        Private Sub subXlsx(ByVal rep As RenderedReport, ByVal strPath As String)
            Dim lstRows As New List(Of String())
            For Each strLine As String In rep.Header
                lstRows.Add({strLine})
            Next
            For Each rt As RenderedTable In rep.Tables
                lstRows.Add({})
                lstRows.Add(rt.Headers.ToArray())
                lstRows.AddRange(rt.Rows)
            Next
            Dim sbSheet As New StringBuilder("<?xml version=""1.0"" encoding=""UTF-8""?><worksheet xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main""><sheetData>")
            For r As Integer = 0 To lstRows.Count - 1
                sbSheet.Append("<row r=""").Append(r + 1).Append(""">")
                For c As Integer = 0 To lstRows(r).Length - 1
                    sbSheet.Append("<c r=""").Append(fnColName(c)).Append(r + 1).Append(""" t=""inlineStr""><is><t>").Append(WebUtility.HtmlEncode(lstRows(r)(c))).Append("</t></is></c>")
                Next
                sbSheet.Append("</row>")
            Next
            sbSheet.Append("</sheetData></worksheet>")
            If File.Exists(strPath) Then File.Delete(strPath)
            Using zip As ZipArchive = ZipFile.Open(strPath, ZipArchiveMode.Create)
                Dim subEntry = Sub(strName As String, strText As String)
                                   Using w As New StreamWriter(zip.CreateEntry(strName).Open(), New UTF8Encoding(False))
                                       w.Write(strText)
                                   End Using
                               End Sub
                subEntry("[Content_Types].xml", "<?xml version=""1.0"" encoding=""UTF-8""?><Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/><Override PartName=""/xl/worksheets/sheet1.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/></Types>")
                subEntry("_rels/.rels", "<?xml version=""1.0"" encoding=""UTF-8""?><Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"" Target=""xl/workbook.xml""/></Relationships>")
                subEntry("xl/workbook.xml", "<?xml version=""1.0"" encoding=""UTF-8""?><workbook xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main"" xmlns:r=""http://schemas.openxmlformats.org/officeDocument/2006/relationships""><sheets><sheet name=""Report"" sheetId=""1"" r:id=""rId1""/></sheets></workbook>")
                subEntry("xl/_rels/workbook.xml.rels", "<?xml version=""1.0"" encoding=""UTF-8""?><Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/worksheet"" Target=""worksheets/sheet1.xml""/></Relationships>")
                subEntry("xl/worksheets/sheet1.xml", sbSheet.ToString())
            End Using
        End Sub

        Private Function fnColName(ByVal c As Integer) As String
            Dim s As String = ""
            c += 1
            While c > 0
                Dim m As Integer = (c - 1) Mod 26
                s = ChrW(65 + m) & s
                c = (c - m - 1) \ 26
            End While
            Return s
        End Function

        ''' <summary>A plain PDF: the text lines in Courier (WinAnsi; other characters print as ?), 60 lines a page.</summary>
        Private Function fnPdf(ByVal lstLines As List(Of String)) As Byte()
            Const LinesPerPage As Integer = 60
            Dim enc As Encoding = Encoding.GetEncoding(1252, New EncoderReplacementFallback("?"), New DecoderReplacementFallback("?"))
            Dim intPages As Integer = Math.Max(1, CInt(Math.Ceiling(lstLines.Count / LinesPerPage)))
            Dim lstObjects As New List(Of Byte())
            ' 1 catalog, 2 pages, 3 font, then per page: page object, content stream
            Dim sbKids As New StringBuilder
            For p As Integer = 0 To intPages - 1
                sbKids.Append(4 + p * 2).Append(" 0 R ")
            Next
            lstObjects.Add(Encoding.ASCII.GetBytes("<< /Type /Catalog /Pages 2 0 R >>"))
            lstObjects.Add(Encoding.ASCII.GetBytes("<< /Type /Pages /Kids [" & sbKids.ToString() & "] /Count " & intPages & " >>"))
            lstObjects.Add(Encoding.ASCII.GetBytes("<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>"))
            For p As Integer = 0 To intPages - 1
                Dim ms As New MemoryStream
                Dim subAdd = Sub(s As String)
                                 Dim b() As Byte = enc.GetBytes(s)
                                 ms.Write(b, 0, b.Length)
                             End Sub
                subAdd("BT /F1 9 Tf 11 TL 36 806 Td" & vbLf)
                For i As Integer = p * LinesPerPage To Math.Min(lstLines.Count, (p + 1) * LinesPerPage) - 1
                    subAdd("(" & lstLines(i).Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") Tj T*" & vbLf)
                Next
                subAdd("ET")
                Dim arrContent() As Byte = ms.ToArray()
                lstObjects.Add(Encoding.ASCII.GetBytes("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 3 0 R >> >> /Contents " & (5 + p * 2) & " 0 R >>"))
                Dim msStream As New MemoryStream
                Dim arrHead() As Byte = Encoding.ASCII.GetBytes("<< /Length " & arrContent.Length & " >>" & vbLf & "stream" & vbLf)
                msStream.Write(arrHead, 0, arrHead.Length)
                msStream.Write(arrContent, 0, arrContent.Length)
                Dim arrTail() As Byte = Encoding.ASCII.GetBytes(vbLf & "endstream")
                msStream.Write(arrTail, 0, arrTail.Length)
                lstObjects.Add(msStream.ToArray())
            Next
            Dim msPdf As New MemoryStream
            Dim subOut = Sub(s As String)
                             Dim b() As Byte = Encoding.ASCII.GetBytes(s)
                             msPdf.Write(b, 0, b.Length)
                         End Sub
            subOut("%PDF-1.4" & vbLf)
            Dim lstOffsets As New List(Of Long)
            For i As Integer = 0 To lstObjects.Count - 1
                lstOffsets.Add(msPdf.Position)
                subOut((i + 1) & " 0 obj" & vbLf)
                msPdf.Write(lstObjects(i), 0, lstObjects(i).Length)
                subOut(vbLf & "endobj" & vbLf)
            Next
            Dim lngXref As Long = msPdf.Position
            subOut("xref" & vbLf & "0 " & (lstObjects.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
            For Each lng As Long In lstOffsets
                subOut(lng.ToString("0000000000") & " 00000 n " & vbLf)
            Next
            subOut("trailer" & vbLf & "<< /Size " & (lstObjects.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & lngXref & vbLf & "%%EOF")
            Return msPdf.ToArray()
        End Function

    End Module

End Namespace
