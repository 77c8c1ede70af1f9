' Stand-in for the report engine (CrystalDecisions.*): reads and writes the plain-text report definition that the
' stand-in uses in place of a real report file, which cannot be parsed here.
'
' THE REPORT DEFINITION FORMAT (a text file, any extension, usually .rpt)
'   The first line that is not blank and not a comment must be [Report]; any other file loads as a report with no
'   parameters, no tables and no rows, its file name as title. Lines are Key=Value under [Section] headings; lines
'   starting with ; or # are comments; keys are not case-sensitive.
'
'   [Report]            Title=, Author=, Subject=, Comments=, Keywords=
'                       RecordSelection=   record selection formula (applied when plain, see SelectionFormula.vb)
'                       GroupSelection=    group selection formula (kept as text)
'                       Group=             field that groups the rows (Table.Field or Field), repeatable
'                       Formula=Name|Text  a formula field, repeatable
'                       Paper=Letter|A4, Orientation=Portrait|Landscape
'                       SaveData=Yes|No    whether the rows below are saved data (default Yes when Row= lines exist)
'   [Parameter]         one section a parameter:
'                       Name=, Prompt=
'                       Type=String|Number|Currency|Boolean|Date|DateTime|Time
'                       Kind=Discrete|Range|DiscreteAndRange
'                       MultipleValues=Yes|No
'                       Default=value      a pick-list value, repeatable
'                       Value=value        a current value, repeatable; a range is written [Start..End]
'   [Table]             one section a table and its logon: Name=, Location=, Server=, Database=, UserID=,
'                       Password=, FilePath= (the FILEPATH logon property)
'   [Data]              the rows of the report:
'                       Columns=A|B:Number|C:Date     column names split by |, each with an optional :Type
'                       Row=a|1|2024-01-31            a saved row, repeatable
'                       Table=                         the table whose logon reads Source (default: the first)
'                       Source=XML:file.xml            rows read at run time from an XML file (relative to the
'                                                      report; the table's FILEPATH or Server logon overrides it)
'                       Source=ODBC:SELECT ...         rows read at run time through ODBC, with the table's logon
'                                                      (DSN=Server;Database=;UID=;PWD=)
'   [Subreport]         Name=, File= (another definition, relative to this one)
'
'   Writing (an RPT export) gives the same format with the current parameter values and, when data is saved with
'   the report, the rows.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Friend Module ReportDefinitionFile

        Friend Const HeaderLine As String = "[Report]"

        ''' <summary>Fills the document from the definition file; a file that is no definition gives an empty report.</summary>
        Friend Sub Read(ByVal document As ReportDocument, ByVal fileName As String)
            Dim lines As String() = File.ReadAllLines(fileName)
            document.SummaryInfo.ReportTitle = Path.GetFileName(fileName)
            ' Unlike the real engine, which reads a report's own layout, parameters and tables
            ' from the file, this stub reads only the text definition; any other file, including a
            ' real report file, stops here and loads as an empty report titled with its file name.
            If Not IsDefinition(lines) Then Return

            Dim section As String = ""
            Dim parameter As ParameterField = Nothing
            Dim table As Table = Nothing
            Dim subreportName As String = ""
            Dim saveData As String = ""
            document.SummaryInfo.ReportTitle = ""

            For Each rawLine As String In lines
                Dim line As String = rawLine.Trim()
                If line = "" OrElse line.StartsWith(";") OrElse line.StartsWith("#") Then Continue For
                If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                    section = line.Substring(1, line.Length - 2).Trim().ToLowerInvariant()
                    parameter = Nothing
                    table = Nothing
                    subreportName = ""
                    If section = "parameter" Then
                        parameter = New ParameterField With {.ReportName = document.SubreportName}
                        document.OwnParameterFields.Add(parameter)
                    ElseIf section = "table" Then
                        table = New Table(document)
                        document.Database.Tables.Add(table)
                    End If
                    Continue For
                End If

                Dim equals As Integer = line.IndexOf("="c)
                If equals < 0 Then Throw New EngineException("Invalid line in report definition " & fileName & ": " & line)
                Dim key As String = line.Substring(0, equals).Trim().ToLowerInvariant()
                Dim value As String = line.Substring(equals + 1).Trim()

                Select Case section
                    Case "report"
                        ReadReportKey(document, key, value, saveData)
                    Case "parameter"
                        ReadParameterKey(parameter, key, value)
                    Case "table"
                        ReadTableKey(table, key, value)
                    Case "data"
                        ReadDataKey(document, key, value)
                    Case "subreport"
                        If key = "name" Then subreportName = value
                        If key = "file" Then
                            Dim subreport As New ReportDocument()
                            subreport.SubreportName = If(subreportName = "", Path.GetFileNameWithoutExtension(value), subreportName)
                            subreport.LoadDefinition(Path.Combine(Path.GetDirectoryName(Path.GetFullPath(fileName)), value))
                            document.Subreports.Add(subreport)
                        End If
                End Select
            Next

            Dim sourceTable As Table = document.SourceTable()
            If document.DataSource <> "" AndAlso sourceTable IsNot Nothing Then
                sourceTable.CurrentLogOnInfo.ConnectionInfo.Type = document.DataSource.Split(":"c)(0).Trim().ToUpperInvariant()
            End If
            document.HasSavedData = document.SavedRows.Count > 0 AndAlso Not saveData.Equals("no", StringComparison.OrdinalIgnoreCase)
            document.ReportOptions.EnableSaveDataWithReport = document.HasSavedData
        End Sub

        Private Function IsDefinition(ByVal lines As String()) As Boolean
            For Each rawLine As String In lines
                Dim line As String = rawLine.Trim()
                If line = "" OrElse line.StartsWith(";") OrElse line.StartsWith("#") Then Continue For
                Return line.Equals(HeaderLine, StringComparison.OrdinalIgnoreCase)
            Next
            Return False
        End Function

        Private Sub ReadReportKey(ByVal document As ReportDocument, ByVal key As String, ByVal value As String, ByRef saveData As String)
            Select Case key
                Case "title" : document.SummaryInfo.ReportTitle = value
                Case "author" : document.SummaryInfo.ReportAuthor = value
                Case "subject" : document.SummaryInfo.ReportSubject = value
                Case "comments" : document.SummaryInfo.ReportComments = value
                Case "keywords" : document.SummaryInfo.KeywordsInReport = value
                Case "recordselection" : document.DataDefinition.RecordSelectionFormula = value
                Case "groupselection" : document.DataDefinition.GroupSelectionFormula = value
                Case "group" : document.DataDefinition.Groups.Add(New Group With {.ConditionFieldName = value})
                Case "formula"
                    Dim parts As String() = value.Split({"|"c}, 2)
                    document.DataDefinition.FormulaFields.Add(New FormulaFieldDefinition With {.Name = parts(0).Trim(), .Text = If(parts.Length > 1, parts(1).Trim(), "")})
                Case "paper"
                    document.PrintOptions.PaperSize = If(value.Equals("A4", StringComparison.OrdinalIgnoreCase), PaperSize.PaperA4, PaperSize.PaperLetter)
                Case "orientation"
                    document.PrintOptions.PaperOrientation = If(value.Equals("Landscape", StringComparison.OrdinalIgnoreCase), PaperOrientation.Landscape, PaperOrientation.Portrait)
                Case "savedata" : saveData = value
            End Select
        End Sub

        Private Sub ReadParameterKey(ByVal parameter As ParameterField, ByVal key As String, ByVal value As String)
            Select Case key
                Case "name" : parameter.Name = value
                Case "prompt" : parameter.PromptText = value
                Case "type" : parameter.ValueType = KindFromName(value)
                Case "kind"
                    Select Case value.ToLowerInvariant()
                        Case "range" : parameter.DiscreteOrRangeKind = DiscreteOrRangeKind.RangeValue
                        Case "discreteandrange" : parameter.DiscreteOrRangeKind = DiscreteOrRangeKind.DiscreteAndRangeValue
                        Case Else : parameter.DiscreteOrRangeKind = DiscreteOrRangeKind.DiscreteValue
                    End Select
                Case "multiplevalues" : parameter.EnableAllowMultipleValue = value.Equals("yes", StringComparison.OrdinalIgnoreCase)
                Case "default" : parameter.DefaultValues.Add(New ParameterDiscreteValue With {.Value = ParameterText.Parse(value, parameter.ValueType)})
                Case "value" : parameter.CurrentValues.Add(ParameterText.ParseValue(value, parameter.ValueType))
            End Select
        End Sub

        Private Sub ReadTableKey(ByVal table As Table, ByVal key As String, ByVal value As String)
            Dim connection As ConnectionInfo = table.CurrentLogOnInfo.ConnectionInfo
            Select Case key
                Case "name" : table.Name = value : table.CurrentLogOnInfo.TableName = value
                Case "location" : table.Location = value
                Case "server" : connection.ServerName = value
                Case "database" : connection.DatabaseName = value
                Case "userid" : connection.UserID = value
                Case "password" : connection.Password = value
                Case "filepath" : connection.LogonProperties.Set("FILEPATH", value)
            End Select
        End Sub

        Private Sub ReadDataKey(ByVal document As ReportDocument, ByVal key As String, ByVal value As String)
            Select Case key
                Case "columns"
                    document.Columns.Clear()
                    For Each column As String In value.Split("|"c)
                        Dim parts As String() = column.Split(":"c)
                        document.Columns.Add(New ReportColumn(parts(0).Trim(), If(parts.Length > 1, FieldTypeFromName(parts(1)), FieldValueType.StringField)))
                    Next
                Case "row" : document.SavedRows.Add(value.Split("|"c))
                Case "table" : document.SourceTableName = value
                Case "source" : document.DataSource = value
            End Select
        End Sub

        Friend Function KindFromName(ByVal name As String) As ParameterValueKind
            Select Case name.Trim().ToLowerInvariant()
                Case "number" : Return ParameterValueKind.NumberParameter
                Case "currency" : Return ParameterValueKind.CurrencyParameter
                Case "boolean" : Return ParameterValueKind.BooleanParameter
                Case "date" : Return ParameterValueKind.DateParameter
                Case "datetime" : Return ParameterValueKind.DateTimeParameter
                Case "time" : Return ParameterValueKind.TimeParameter
                Case Else : Return ParameterValueKind.StringParameter
            End Select
        End Function

        Private Function KindName(ByVal kind As ParameterValueKind) As String
            Return kind.ToString().Replace("Parameter", "")
        End Function

        Friend Function FieldTypeFromName(ByVal name As String) As FieldValueType
            Select Case name.Trim().ToLowerInvariant()
                Case "number" : Return FieldValueType.NumberField
                Case "currency" : Return FieldValueType.CurrencyField
                Case "boolean" : Return FieldValueType.BooleanField
                Case "date" : Return FieldValueType.DateField
                Case "datetime" : Return FieldValueType.DateTimeField
                Case "time" : Return FieldValueType.TimeField
                Case Else : Return FieldValueType.StringField
            End Select
        End Function

        ''' <summary>Writes the document as a definition with its current values (and its rows when data is saved).</summary>
        Friend Sub Write(ByVal document As ReportDocument, ByVal fileName As String)
            Dim text As New StringBuilder()
            text.AppendLine("; Report definition written by the report engine stand-in (stubs/CrystalDecisions).")
            text.AppendLine(HeaderLine)
            AppendKey(text, "Title", document.SummaryInfo.ReportTitle)
            AppendKey(text, "Author", document.SummaryInfo.ReportAuthor)
            AppendKey(text, "Subject", document.SummaryInfo.ReportSubject)
            AppendKey(text, "Comments", document.SummaryInfo.ReportComments)
            AppendKey(text, "Keywords", document.SummaryInfo.KeywordsInReport)
            AppendKey(text, "RecordSelection", document.DataDefinition.RecordSelectionFormula)
            AppendKey(text, "GroupSelection", document.DataDefinition.GroupSelectionFormula)
            For Each group As Group In document.DataDefinition.Groups
                AppendKey(text, "Group", group.ConditionFieldName)
            Next
            For Each formula As FormulaFieldDefinition In document.DataDefinition.FormulaFields
                AppendKey(text, "Formula", formula.Name & "|" & formula.Text)
            Next
            AppendKey(text, "Paper", If(document.PrintOptions.PaperSize = PaperSize.PaperA4, "A4", "Letter"))
            AppendKey(text, "Orientation", If(document.PrintOptions.PaperOrientation = PaperOrientation.Landscape, "Landscape", "Portrait"))
            AppendKey(text, "SaveData", If(document.ReportOptions.EnableSaveDataWithReport, "Yes", "No"))

            For Each parameter As ParameterField In document.OwnParameterFields
                text.AppendLine().AppendLine("[Parameter]")
                AppendKey(text, "Name", parameter.Name)
                AppendKey(text, "Prompt", parameter.PromptText)
                AppendKey(text, "Type", KindName(parameter.ValueType))
                AppendKey(text, "Kind", parameter.DiscreteOrRangeKind.ToString().Replace("Value", ""))
                AppendKey(text, "MultipleValues", If(parameter.EnableAllowMultipleValue, "Yes", "No"))
                For Each value As ParameterValue In parameter.DefaultValues
                    AppendKey(text, "Default", ParameterText.Format(value))
                Next
                For Each value As ParameterValue In parameter.CurrentValues
                    AppendKey(text, "Value", ParameterText.Format(value))
                Next
            Next

            For Each table As Table In document.Database.Tables
                Dim connection As ConnectionInfo = table.CurrentLogOnInfo.ConnectionInfo
                text.AppendLine().AppendLine("[Table]")
                AppendKey(text, "Name", table.Name)
                AppendKey(text, "Location", table.Location)
                AppendKey(text, "Server", connection.ServerName)
                AppendKey(text, "Database", connection.DatabaseName)
                AppendKey(text, "UserID", connection.UserID)
                AppendKey(text, "FilePath", CStr(connection.LogonProperties.LookupValue("FILEPATH")))
            Next

            Dim data As DataTable = document.GetData()
            text.AppendLine().AppendLine("[Data]")
            Dim columns As New List(Of String)
            For Each column As ReportColumn In document.Columns
                columns.Add(column.Name & ":" & column.ValueType.ToString().Replace("Field", ""))
            Next
            AppendKey(text, "Columns", String.Join("|", columns))
            If document.ReportOptions.EnableSaveDataWithReport Then
                For Each row As DataRow In data.Rows
                    Dim cells As New List(Of String)
                    For Each cell As Object In row.ItemArray
                        cells.Add(ParameterText.FormatValue(cell).Replace("|", "/"))
                    Next
                    AppendKey(text, "Row", String.Join("|", cells))
                Next
            Else
                AppendKey(text, "Table", document.SourceTableName)
                AppendKey(text, "Source", document.DataSource)
            End If

            For Each subreport As ReportDocument In document.Subreports
                text.AppendLine().AppendLine("[Subreport]")
                AppendKey(text, "Name", subreport.SubreportName)
                AppendKey(text, "File", subreport.FileName)
            Next
            File.WriteAllText(fileName, text.ToString(), New UTF8Encoding(False))
        End Sub

        Private Sub AppendKey(ByVal text As StringBuilder, ByVal key As String, ByVal value As String)
            If Not String.IsNullOrEmpty(value) Then text.Append(key).Append("="c).AppendLine(value.Replace(vbCr, " ").Replace(vbLf, " "))
        End Sub

    End Module

    ''' <summary>Turns parameter values into text and back (dates as yyyy-MM-dd, numbers with a point, ranges as [Start..End]).</summary>
    Friend Module ParameterText

        Friend Const RangeMark As String = ".."

        Friend Function Parse(ByVal text As String, ByVal kind As ParameterValueKind) As Object
            text = text.Trim()
            Select Case kind
                Case ParameterValueKind.NumberParameter, ParameterValueKind.CurrencyParameter
                    Return Decimal.Parse(text, NumberStyles.Any, CultureInfo.InvariantCulture)
                Case ParameterValueKind.BooleanParameter
                    Return text.Equals("true", StringComparison.OrdinalIgnoreCase) OrElse text.Equals("yes", StringComparison.OrdinalIgnoreCase) OrElse text = "1"
                Case ParameterValueKind.DateParameter, ParameterValueKind.DateTimeParameter, ParameterValueKind.TimeParameter
                    Dim value As DateTime
                    If DateTime.TryParse(text, CultureInfo.InvariantCulture, DateTimeStyles.None, value) Then Return value
                    Return DateTime.Parse(text, CultureInfo.CurrentCulture)
                Case Else
                    Return text
            End Select
        End Function

        Friend Function ParseValue(ByVal text As String, ByVal kind As ParameterValueKind) As ParameterValue
            Dim body As String = text.Trim()
            Dim mark As Integer = body.IndexOf(RangeMark, StringComparison.Ordinal)
            If body.StartsWith("[") AndAlso body.EndsWith("]") AndAlso mark > 0 Then
                body = body.Substring(1, body.Length - 2)
                mark = body.IndexOf(RangeMark, StringComparison.Ordinal)
                Return New ParameterRangeValue With {.StartValue = Parse(body.Substring(0, mark), kind), .EndValue = Parse(body.Substring(mark + RangeMark.Length), kind)}
            End If
            Return New ParameterDiscreteValue With {.Value = Parse(text, kind)}
        End Function

        Friend Function FormatValue(ByVal value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            If TypeOf value Is DateTime Then
                Dim dateValue As DateTime = CDate(value)
                Return If(dateValue.TimeOfDay = TimeSpan.Zero, dateValue.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture), dateValue.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture))
            End If
            If TypeOf value Is IFormattable Then Return DirectCast(value, IFormattable).ToString(Nothing, CultureInfo.InvariantCulture)
            Return value.ToString()
        End Function

        Friend Function Format(ByVal value As ParameterValue) As String
            Dim range As ParameterRangeValue = TryCast(value, ParameterRangeValue)
            If range IsNot Nothing Then Return "[" & FormatValue(range.StartValue) & RangeMark & FormatValue(range.EndValue) & "]"
            Dim discrete As ParameterDiscreteValue = TryCast(value, ParameterDiscreteValue)
            Return If(discrete Is Nothing, "", FormatValue(discrete.Value))
        End Function

        ''' <summary>The current values of a parameter as one line of text, for the output.</summary>
        Friend Function FormatAll(ByVal values As ParameterValues) As String
            Dim parts As New List(Of String)
            For Each value As ParameterValue In values
                parts.Add(Format(value))
            Next
            Return String.Join(", ", parts)
        End Function

    End Module

End Namespace
