' Stand-in for the report engine (CrystalDecisions.*): lays a loaded report out as pages of text and writes it in
' the export formats. Every format is made from the report itself: its title, its parameters and their current
' values, its record and group selection formulas, its rows (grouped by the definition's Group fields) and its
' subreports. A plain record selection formula selects the rows (SelectionFormula.vb); the group selection
' formula is shown, not applied.
'   PDF                       a PDF written here (Courier, one page a page of the layout)
'   Text                      the layout as plain text; TabSeperatedText and CharacterSeparatedValues the rows
'                             with one column more for each parameter (separator and quote from
'                             CharacterSeparatedValuesFormatOptions, else comma and double quote)
'   HTML32, HTML40            an HTML page; Xml an XML document; RichText, EditableRTF and WordForWindows RTF
'   Excel, ExcelRecord        an Excel workbook (.xls, or .xlsx by the file name) through NPOI; ExcelRecord holds
'                             the rows only
'   CrystalReport, RPTR       the report definition with its current values (see ReportDefinitionFile.vb)
'   NoFormat                  ExportException
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Friend Module ReportOutput

        Friend Const Leading As Double = 11.25
        Friend Const Margin As Double = 36
        Private Const MaximumColumnWidth As Integer = 40

        ''' <summary>
        ''' The real engine lays out the report's designed sections, fields, formatting and
        ''' summaries in each layout format; this stub instead writes the data table's columns as
        ''' they stand. It reads formatOptions only for CharacterSeparatedValues, so a page range or
        ''' other options passed for PDF, RTF, Word or Excel are ignored here, unlike the real
        ''' export, which honours them.
        ''' </summary>
        Friend Sub Write(ByVal document As ReportDocument, ByVal format As ExportFormatType, ByVal fileName As String, ByVal formatOptions As Object)
            Dim folder As String = Path.GetDirectoryName(Path.GetFullPath(fileName))
            If Not Directory.Exists(folder) Then Throw New ExportException("Export failed: the folder " & folder & " does not exist.")
            Select Case format
                Case ExportFormatType.PortableDocFormat
                    WritePdf(document, fileName, 1, 0, 0)
                Case ExportFormatType.Text
                    File.WriteAllLines(fileName, TextLines(document), New UTF8Encoding(False))
                Case ExportFormatType.CharacterSeparatedValues
                    Dim options As CharacterSeparatedValuesFormatOptions = If(TryCast(formatOptions, CharacterSeparatedValuesFormatOptions), New CharacterSeparatedValuesFormatOptions)
                    WriteSeparated(document, fileName, options.SeparatorText, options.Delimiter)
                Case ExportFormatType.TabSeperatedText
                    WriteSeparated(document, fileName, vbTab, "")
                Case ExportFormatType.HTML32, ExportFormatType.HTML40
                    File.WriteAllText(fileName, Html(document), New UTF8Encoding(False))
                Case ExportFormatType.Xml
                    WriteXml(document, fileName)
                Case ExportFormatType.RichText, ExportFormatType.EditableRTF, ExportFormatType.WordForWindows
                    File.WriteAllText(fileName, Rtf(document), Encoding.ASCII)
                ' The real Excel export writes the binary .xls format whatever the file name. This
                ' stub writes an .xlsx workbook when the name ends in .xlsx, and fills a single
                ' sheet with plain rows rather than the report's layout.
                Case ExportFormatType.Excel, ExportFormatType.ExcelRecord
                    WriteWorkbook(document, fileName, format = ExportFormatType.ExcelRecord)
                Case ExportFormatType.CrystalReport, ExportFormatType.RPTR
                    ReportDefinitionFile.Write(document, fileName)
                Case Else
                    Throw New ExportException("Export failed: the export format " & format.ToString() & " is not supported.")
            End Select
        End Sub

        ' ---------------------------------------------------------------------------------------------------------
        ' Layout
        ' ---------------------------------------------------------------------------------------------------------

        Friend Function Title(ByVal document As ReportDocument) As String
            Return If(String.IsNullOrEmpty(document.SummaryInfo.ReportTitle), document.Name, document.SummaryInfo.ReportTitle)
        End Function

        ''' <summary>The parameters of the report (not of its subreports) with their current values as text.</summary>
        Friend Function ParameterLines(ByVal document As ReportDocument) As List(Of KeyValuePair(Of String, String))
            Dim lines As New List(Of KeyValuePair(Of String, String))
            For Each field As ParameterField In document.OwnParameterFields
                lines.Add(New KeyValuePair(Of String, String)(field.Name, ParameterText.FormatAll(field.CurrentValues)))
            Next
            Return lines
        End Function

        ''' <summary>The rows that the record selection selects, in report order: sorted by the group fields, when there are any.</summary>
        Friend Function OrderedRows(ByVal document As ReportDocument) As List(Of DataRow)
            Dim data As DataTable = document.GetData()
            Dim rows As List(Of DataRow) = SelectionFormula.Apply(document, data.Rows.Cast(Of DataRow)().ToList())
            Dim groupIndexes As List(Of Integer) = GroupColumns(document, data)
            If groupIndexes.Count > 0 Then
                rows = rows.Select(Function(row, index) New With {row, index}).
                    OrderBy(Function(item) GroupKey(item.row, groupIndexes), StringComparer.OrdinalIgnoreCase).
                    ThenBy(Function(item) item.index).Select(Function(item) item.row).ToList()
            End If
            Return rows
        End Function

        Friend Function GroupColumns(ByVal document As ReportDocument, ByVal data As DataTable) As List(Of Integer)
            Dim columns As New List(Of Integer)
            For Each group As Group In document.DataDefinition.Groups
                Dim name As String = group.ConditionFieldName.Trim("{"c, "}"c)
                Dim index As Integer = data.Columns.IndexOf(name)
                If index < 0 Then index = data.Columns.IndexOf(name.Substring(name.LastIndexOf("."c) + 1))
                If index >= 0 Then columns.Add(index)
            Next
            Return columns
        End Function

        Private Function GroupKey(ByVal row As DataRow, ByVal columns As List(Of Integer)) As String
            Return String.Join(vbTab, columns.Select(Function(column) ParameterText.FormatValue(row(column))))
        End Function

        ''' <summary>The whole report as lines of text, without page breaks.</summary>
        Friend Function TextLines(ByVal document As ReportDocument) As List(Of String)
            Dim lines As New List(Of String)
            Dim reportTitle As String = Title(document)
            lines.Add(reportTitle)
            lines.Add(New String("="c, Math.Max(reportTitle.Length, 1)))
            If document.SummaryInfo.ReportSubject <> "" Then lines.Add("Subject: " & document.SummaryInfo.ReportSubject)
            If document.SummaryInfo.ReportAuthor <> "" Then lines.Add("Author: " & document.SummaryInfo.ReportAuthor)
            Dim parameters As List(Of KeyValuePair(Of String, String)) = ParameterLines(document)
            If parameters.Count > 0 Then
                lines.Add("Parameters:")
                For Each parameter In parameters
                    lines.Add("  " & parameter.Key & ": " & parameter.Value)
                Next
            End If
            If document.DataDefinition.RecordSelectionFormula <> "" Then lines.Add("Record selection: " & document.DataDefinition.RecordSelectionFormula)
            If document.DataDefinition.GroupSelectionFormula <> "" Then lines.Add("Group selection: " & document.DataDefinition.GroupSelectionFormula)
            lines.Add("")

            Dim data As DataTable = document.GetData()
            Dim rows As List(Of DataRow) = OrderedRows(document)
            If data.Columns.Count > 0 Then
                Dim widths As New List(Of Integer)
                For Each column As DataColumn In data.Columns
                    Dim width As Integer = column.ColumnName.Length
                    For Each row As DataRow In rows
                        width = Math.Max(width, ParameterText.FormatValue(row(column)).Length)
                    Next
                    widths.Add(Math.Min(width, MaximumColumnWidth))
                Next
                lines.Add(FormatCells(data, data.Columns.Cast(Of DataColumn)().Select(Function(column) column.ColumnName).ToList(), widths, False))
                lines.Add(String.Join("  ", widths.Select(Function(width) New String("-"c, width))))
                Dim groupIndexes As List(Of Integer) = GroupColumns(document, data)
                Dim lastGroup As String = Nothing
                For Each row As DataRow In rows
                    If groupIndexes.Count > 0 AndAlso GroupKey(row, groupIndexes) <> lastGroup Then
                        lastGroup = GroupKey(row, groupIndexes)
                        lines.Add(String.Join(", ", groupIndexes.Select(Function(column) data.Columns(column).ColumnName & ": " & ParameterText.FormatValue(row(column)))))
                    End If
                    lines.Add(FormatCells(data, row.ItemArray.Select(Function(cell) ParameterText.FormatValue(cell)).ToList(), widths, True))
                Next
            End If
            lines.Add("")
            lines.Add(rows.Count.ToString(CultureInfo.InvariantCulture) & If(rows.Count = 1, " record", " records"))

            For Each subreport As ReportDocument In document.Subreports
                lines.Add("")
                lines.Add("Subreport " & subreport.Name & ":")
                For Each line As String In TextLines(subreport)
                    lines.Add("  " & line)
                Next
            Next
            Return lines
        End Function

        Private Function FormatCells(ByVal data As DataTable, ByVal cells As List(Of String), ByVal widths As List(Of Integer), ByVal alignNumbers As Boolean) As String
            Dim parts As New List(Of String)
            For index As Integer = 0 To widths.Count - 1
                Dim cell As String = If(index < cells.Count, cells(index), "")
                If cell.Length > widths(index) Then cell = cell.Substring(0, widths(index) - 1) & "~"
                Dim numeric As Boolean = alignNumbers AndAlso ReportColumn.FromType(data.Columns(index).DataType) = FieldValueType.NumberField
                parts.Add(If(numeric, cell.PadLeft(widths(index)), cell.PadRight(widths(index))))
            Next
            Return String.Join("  ", parts).TrimEnd()
        End Function

        ''' <summary>Page width and height in points, from the report's paper size and orientation.</summary>
        Friend Function PageSize(ByVal document As ReportDocument) As SizeF
            Dim size As New SizeF(612, 792)
            If document.PrintOptions.PaperSize = PaperSize.PaperA4 Then size = New SizeF(595, 842)
            If document.PrintOptions.PaperOrientation = PaperOrientation.Landscape Then size = New SizeF(size.Height, size.Width)
            Return size
        End Function

        ''' <summary>The report cut into pages; each page starts with the title and ends with "Page n of m".</summary>
        Friend Function Pages(ByVal document As ReportDocument) As List(Of List(Of String))
            Dim linesPerPage As Integer = CInt(Math.Floor((PageSize(document).Height - 2 * Margin) / Leading))
            Dim bodyLines As Integer = Math.Max(1, linesPerPage - 4)
            Dim lines As List(Of String) = TextLines(document)
            Dim reportTitle As String = lines(0)
            lines.RemoveRange(0, 2)
            Dim result As New List(Of List(Of String))
            Dim start As Integer = 0
            Do
                Dim page As New List(Of String) From {reportTitle, ""}
                page.AddRange(lines.Skip(start).Take(bodyLines))
                result.Add(page)
                start += bodyLines
            Loop While start < lines.Count
            For index As Integer = 0 To result.Count - 1
                While result(index).Count < linesPerPage - 1
                    result(index).Add("")
                End While
                result(index).Add("Page " & (index + 1).ToString(CultureInfo.InvariantCulture) & " of " & result.Count.ToString(CultureInfo.InvariantCulture))
            Next
            Return result
        End Function

        ' ---------------------------------------------------------------------------------------------------------
        ' PDF
        ' ---------------------------------------------------------------------------------------------------------

        ''' <summary>Writes the pages (startPage..endPage, 0 for all) as a PDF, once for each copy.</summary>
        Friend Sub WritePdf(ByVal document As ReportDocument, ByVal fileName As String, ByVal copies As Integer, ByVal startPage As Integer, ByVal endPage As Integer)
            Dim allPages As List(Of List(Of String)) = Pages(document)
            Dim first As Integer = If(startPage < 1, 1, Math.Min(startPage, allPages.Count))
            Dim last As Integer = If(endPage < 1, allPages.Count, Math.Min(Math.Max(endPage, first), allPages.Count))
            Dim selected As New List(Of List(Of String))
            For copy As Integer = 1 To copies
                selected.AddRange(allPages.GetRange(first - 1, last - first + 1))
            Next

            Dim size As SizeF = PageSize(document)
            Dim widest As Integer = selected.SelectMany(Function(page) page).Select(Function(line) line.Length).DefaultIfEmpty(1).Max()
            Dim fontSize As Double = Math.Max(4, Math.Min(9, (size.Width - 2 * Margin) / (Math.Max(widest, 1) * 0.6)))

            Dim objects As New List(Of String)
            objects.Add("<< /Type /Catalog /Pages 2 0 R >>")
            Dim kids As New List(Of String)
            For index As Integer = 0 To selected.Count - 1
                kids.Add((6 + 2 * index).ToString(CultureInfo.InvariantCulture) & " 0 R")
            Next
            objects.Add("<< /Type /Pages /Kids [" & String.Join(" ", kids) & "] /Count " & selected.Count.ToString(CultureInfo.InvariantCulture) & " >>")
            objects.Add("<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>")
            objects.Add("<< /Type /Font /Subtype /Type1 /BaseFont /Courier-Bold /Encoding /WinAnsiEncoding >>")
            objects.Add("<< /Title " & PdfString(Title(document)) & " /Producer (Report engine stand-in) >>")
            For index As Integer = 0 To selected.Count - 1
                Dim content As New StringBuilder()
                content.Append("BT /F2 ").Append(Number(fontSize + 2)).Append(" Tf ").Append(Number(Leading)).Append(" TL ")
                content.Append(Number(Margin)).Append(" "c).Append(Number(size.Height - Margin - Leading)).Append(" Td ")
                For lineIndex As Integer = 0 To selected(index).Count - 1
                    If lineIndex = 1 Then content.Append("/F1 ").Append(Number(fontSize)).Append(" Tf ")
                    content.Append(PdfString(selected(index)(lineIndex))).Append(" Tj T*").Append(vbLf)
                Next
                content.Append("ET")
                objects.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " & Number(size.Width) & " " & Number(size.Height) &
                            "] /Resources << /Font << /F1 3 0 R /F2 4 0 R >> >> /Contents " & (7 + 2 * index).ToString(CultureInfo.InvariantCulture) & " 0 R >>")
                objects.Add("<< /Length " & content.Length.ToString(CultureInfo.InvariantCulture) & " >>" & vbLf & "stream" & vbLf & content.ToString() & vbLf & "endstream")
            Next

            Dim latin1 As Encoding = Encoding.GetEncoding(28591)
            Using output As New MemoryStream()
                Dim offsets As New List(Of Long)
                Dim append As Action(Of String) =
                    Sub(text)
                        Dim bytes As Byte() = latin1.GetBytes(text)
                        output.Write(bytes, 0, bytes.Length)
                    End Sub
                append("%PDF-1.4" & vbLf)
                For index As Integer = 0 To objects.Count - 1
                    offsets.Add(output.Position)
                    append((index + 1).ToString(CultureInfo.InvariantCulture) & " 0 obj" & vbLf & objects(index) & vbLf & "endobj" & vbLf)
                Next
                Dim xref As Long = output.Position
                append("xref" & vbLf & "0 " & (objects.Count + 1).ToString(CultureInfo.InvariantCulture) & vbLf & "0000000000 65535 f " & vbLf)
                For Each offset As Long In offsets
                    append(offset.ToString("0000000000", CultureInfo.InvariantCulture) & " 00000 n " & vbLf)
                Next
                append("trailer" & vbLf & "<< /Size " & (objects.Count + 1).ToString(CultureInfo.InvariantCulture) & " /Root 1 0 R /Info 5 0 R >>" & vbLf &
                       "startxref" & vbLf & xref.ToString(CultureInfo.InvariantCulture) & vbLf & "%%EOF" & vbLf)
                File.WriteAllBytes(fileName, output.ToArray())
            End Using
        End Sub

        Private Function Number(ByVal value As Double) As String
            Return value.ToString("0.##", CultureInfo.InvariantCulture)
        End Function

        ''' <summary>A PDF literal string; characters outside Latin-1 become "?".</summary>
        Private Function PdfString(ByVal text As String) As String
            Dim result As New StringBuilder("(")
            For Each character As Char In text
                Select Case character
                    Case "("c, ")"c, "\"c : result.Append("\"c).Append(character)
                    Case Else : result.Append(If(AscW(character) > 255 OrElse AscW(character) < 32, "?"c, character))
                End Select
            Next
            Return result.Append(")"c).ToString()
        End Function

        ' ---------------------------------------------------------------------------------------------------------
        ' Separated values, HTML, XML, RTF, workbook
        ' ---------------------------------------------------------------------------------------------------------

        ''' <summary>The rows, each followed by the current values of the report's parameters.</summary>
        Private Sub WriteSeparated(ByVal document As ReportDocument, ByVal fileName As String, ByVal separator As String, ByVal quote As String)
            Dim data As DataTable = document.GetData()
            Dim parameters As List(Of KeyValuePair(Of String, String)) = ParameterLines(document)
            Dim field As Func(Of String, String) =
                Function(text)
                    If quote = "" Then Return text.Replace(separator, " ").Replace(vbCr, " ").Replace(vbLf, " ")
                    Return quote & text.Replace(quote, quote & quote) & quote
                End Function
            Dim output As New StringBuilder()
            Dim header As New List(Of String)(data.Columns.Cast(Of DataColumn)().Select(Function(column) column.ColumnName))
            header.AddRange(parameters.Select(Function(parameter) "{?" & parameter.Key & "}"))
            output.AppendLine(String.Join(separator, header.Select(field)))
            Dim rows As List(Of DataRow) = OrderedRows(document)
            For Each row As DataRow In rows
                Dim cells As New List(Of String)(row.ItemArray.Select(Function(cell) ParameterText.FormatValue(cell)))
                cells.AddRange(parameters.Select(Function(parameter) parameter.Value))
                output.AppendLine(String.Join(separator, cells.Select(field)))
            Next
            If rows.Count = 0 AndAlso parameters.Count > 0 Then
                Dim cells As New List(Of String)(data.Columns.Cast(Of DataColumn)().Select(Function(column) ""))
                cells.AddRange(parameters.Select(Function(parameter) parameter.Value))
                output.AppendLine(String.Join(separator, cells.Select(field)))
            End If
            File.WriteAllText(fileName, output.ToString(), New UTF8Encoding(False))
        End Sub

        Private Function Html(ByVal document As ReportDocument) As String
            Dim output As New StringBuilder()
            output.AppendLine("<!DOCTYPE html>")
            output.AppendLine("<html><head><meta charset=""utf-8""><title>" & WebUtility.HtmlEncode(Title(document)) & "</title></head><body>")
            AppendHtml(document, output, 1)
            output.AppendLine("</body></html>")
            Return output.ToString()
        End Function

        Private Sub AppendHtml(ByVal document As ReportDocument, ByVal output As StringBuilder, ByVal level As Integer)
            output.AppendLine("<h" & level & ">" & WebUtility.HtmlEncode(Title(document)) & "</h" & level & ">")
            Dim parameters As List(Of KeyValuePair(Of String, String)) = ParameterLines(document)
            If parameters.Count > 0 Then
                output.AppendLine("<table class=""parameters"">")
                For Each parameter In parameters
                    output.AppendLine("<tr><th>" & WebUtility.HtmlEncode(parameter.Key) & "</th><td>" & WebUtility.HtmlEncode(parameter.Value) & "</td></tr>")
                Next
                output.AppendLine("</table>")
            End If
            If document.DataDefinition.RecordSelectionFormula <> "" Then output.AppendLine("<p>Record selection: " & WebUtility.HtmlEncode(document.DataDefinition.RecordSelectionFormula) & "</p>")
            If document.DataDefinition.GroupSelectionFormula <> "" Then output.AppendLine("<p>Group selection: " & WebUtility.HtmlEncode(document.DataDefinition.GroupSelectionFormula) & "</p>")
            Dim data As DataTable = document.GetData()
            Dim rows As List(Of DataRow) = OrderedRows(document)
            output.AppendLine("<table border=""1"" class=""rows"">")
            output.AppendLine("<tr>" & String.Concat(data.Columns.Cast(Of DataColumn)().Select(Function(column) "<th>" & WebUtility.HtmlEncode(column.ColumnName) & "</th>")) & "</tr>")
            For Each row As DataRow In rows
                output.AppendLine("<tr>" & String.Concat(row.ItemArray.Select(Function(cell) "<td>" & WebUtility.HtmlEncode(ParameterText.FormatValue(cell)) & "</td>")) & "</tr>")
            Next
            output.AppendLine("</table>")
            output.AppendLine("<p>" & rows.Count.ToString(CultureInfo.InvariantCulture) & If(rows.Count = 1, " record", " records") & "</p>")
            For Each subreport As ReportDocument In document.Subreports
                AppendHtml(subreport, output, Math.Min(level + 1, 6))
            Next
        End Sub

        Private Sub WriteXml(ByVal document As ReportDocument, ByVal fileName As String)
            Dim settings As New XmlWriterSettings With {.Indent = True, .Encoding = New UTF8Encoding(False)}
            Using writer As XmlWriter = XmlWriter.Create(fileName, settings)
                writer.WriteStartDocument()
                AppendXml(document, writer)
                writer.WriteEndDocument()
            End Using
        End Sub

        Private Sub AppendXml(ByVal document As ReportDocument, ByVal writer As XmlWriter)
            writer.WriteStartElement("Report")
            writer.WriteAttributeString("Name", document.Name)
            writer.WriteAttributeString("Title", Title(document))
            writer.WriteStartElement("Parameters")
            For Each parameter In ParameterLines(document)
                writer.WriteStartElement("Parameter")
                writer.WriteAttributeString("Name", parameter.Key)
                writer.WriteAttributeString("Value", parameter.Value)
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()
            writer.WriteElementString("RecordSelection", document.DataDefinition.RecordSelectionFormula)
            writer.WriteElementString("GroupSelection", document.DataDefinition.GroupSelectionFormula)
            Dim data As DataTable = document.GetData()
            writer.WriteStartElement("Rows")
            For Each row As DataRow In OrderedRows(document)
                writer.WriteStartElement("Row")
                For Each column As DataColumn In data.Columns
                    writer.WriteStartElement("Field")
                    writer.WriteAttributeString("Name", column.ColumnName)
                    writer.WriteString(ParameterText.FormatValue(row(column)))
                    writer.WriteEndElement()
                Next
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()
            For Each subreport As ReportDocument In document.Subreports
                AppendXml(subreport, writer)
            Next
            writer.WriteEndElement()
        End Sub

        Private Function Rtf(ByVal document As ReportDocument) As String
            Dim output As New StringBuilder("{\rtf1\ansi\deff0{\fonttbl{\f0\fmodern Courier New;}}\f0\fs18" & vbCrLf)
            Dim lines As List(Of String) = TextLines(document)
            For index As Integer = 0 To lines.Count - 1
                Dim text As String = RtfText(lines(index))
                output.Append(If(index = 0, "{\b\fs28 " & text & "}", text)).Append("\par").Append(vbCrLf)
            Next
            Return output.Append("}").ToString()
        End Function

        Private Function RtfText(ByVal text As String) As String
            Dim result As New StringBuilder()
            For Each character As Char In text
                Select Case character
                    Case "\"c, "{"c, "}"c : result.Append("\"c).Append(character)
                    Case Else
                        If AscW(character) > 127 Then
                            result.Append("\u").Append(CShort(AscW(character) - If(AscW(character) > 32767, 65536, 0)).ToString(CultureInfo.InvariantCulture)).Append("?"c)
                        Else
                            result.Append(character)
                        End If
                End Select
            Next
            Return result.ToString()
        End Function

        ''' <summary>An Excel workbook (.xlsx where the file name says so, else .xls) with one sheet "Report": title,
        ''' parameters and selection (unless rowsOnly), then the rows; numbers are number cells.</summary>
        Private Sub WriteWorkbook(ByVal document As ReportDocument, ByVal fileName As String, ByVal rowsOnly As Boolean)
            Dim book As NPOI.SS.UserModel.IWorkbook = If(fileName.EndsWith(".xlsx", StringComparison.OrdinalIgnoreCase),
                                                         CType(New NPOI.XSSF.UserModel.XSSFWorkbook(), NPOI.SS.UserModel.IWorkbook), New NPOI.HSSF.UserModel.HSSFWorkbook())
            Dim sheet As NPOI.SS.UserModel.ISheet = book.CreateSheet("Report")
            Dim writeRow As Action(Of IEnumerable(Of Object)) =
                Sub(cells)
                    Dim row As NPOI.SS.UserModel.IRow = sheet.CreateRow(sheet.PhysicalNumberOfRows)
                    For Each cell As Object In cells
                        Dim target As NPOI.SS.UserModel.ICell = row.CreateCell(row.Cells.Count)
                        If TypeOf cell Is Decimal OrElse TypeOf cell Is Double OrElse TypeOf cell Is Integer OrElse TypeOf cell Is Long Then
                            target.SetCellValue(Convert.ToDouble(cell, CultureInfo.InvariantCulture))
                        Else
                            target.SetCellValue(ParameterText.FormatValue(cell))
                        End If
                    Next
                End Sub
            If Not rowsOnly Then
                writeRow({Title(document)})
                For Each parameter In ParameterLines(document)
                    writeRow({parameter.Key, parameter.Value})
                Next
                If document.DataDefinition.RecordSelectionFormula <> "" Then writeRow({"Record selection", document.DataDefinition.RecordSelectionFormula})
                If document.DataDefinition.GroupSelectionFormula <> "" Then writeRow({"Group selection", document.DataDefinition.GroupSelectionFormula})
                writeRow({})
            End If
            Dim data As DataTable = document.GetData()
            writeRow(data.Columns.Cast(Of DataColumn)().Select(Function(column) CObj(column.ColumnName)))
            For Each row As DataRow In OrderedRows(document)
                writeRow(row.ItemArray)
            Next
            Using stream As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                book.Write(stream)
            End Using
            book.Close()
        End Sub

    End Module

End Namespace
