' Stand-in for the report engine (CrystalDecisions.CrystalReports.Engine.ReportDocument, as the code names it).
' A real report file cannot be rendered here: Load reads the plain-text definition described at the top of
' ReportDefinitionFile.vb (any other file loads as an empty report titled with its file name). The document holds
' what the code sets (parameters, selection formulas, logon, options) and gives it back; Export writes a real file
' made from the title, the parameter values, the selection formulas and the rows (see ReportOutput.vb).
' PrintToPrinter prints to a file: a PDF in <temp folder>/PrintedReports, named after the printer and the report;
' its path is written to the standard error stream.
Imports System.Data.Odbc
Imports System.Globalization
Imports System.IO
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    ''' <summary>An error raised by the engine (load, parameters, logon, data).</summary>
    Public Class EngineException
        Inherits Exception
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    ''' <summary>An export the engine cannot make.</summary>
    Public Class ExportException
        Inherits EngineException
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class ReportDocument
        Implements IDisposable

        Friend Const PrintFolderName As String = "PrintedReports"

        Private ReadOnly parameterFieldList As New List(Of ParameterField)
        Private cachedData As DataTable
        Private refreshed As Boolean
        Private clientDocument As ReportAppServer.ClientDoc.ISCDReportClientDocument

        Friend ReadOnly Columns As New List(Of ReportColumn)
        Friend ReadOnly SavedRows As New List(Of String())
        Friend DataSource As String = ""
        Friend SourceTableName As String = ""
        Friend SubreportName As String = ""

        Public Sub New()
            Reset()
        End Sub

        ''' <summary>Empties the document, as before a load.</summary>
        Private Sub Reset()
            parameterFieldList.Clear()
            Columns.Clear()
            SavedRows.Clear()
            DataSource = ""
            SourceTableName = ""
            cachedData = Nothing
            refreshed = False
            _HasSavedData = False
            _SummaryInfo = New SummaryInfo
            _ReportOptions = New ReportOptions
            _PrintOptions = New PrintOptions
            _DataDefinition = New DataDefinition(Me)
            _Database = New Database()
            _ReportDefinition = New ReportDefinition(Me)
            _Subreports = New Subreports
        End Sub

        Public ReadOnly Property FileName As String = ""
        Public ReadOnly Property IsLoaded As Boolean
        Public Property HasSavedData As Boolean
        Public ReadOnly Property SummaryInfo As SummaryInfo
        Public ReadOnly Property ReportOptions As ReportOptions
        Public ReadOnly Property PrintOptions As PrintOptions
        Public ReadOnly Property DataDefinition As DataDefinition
        Public ReadOnly Property Database As Database
        Public ReadOnly Property ReportDefinition As ReportDefinition
        Public ReadOnly Property Subreports As Subreports
        Public ReadOnly Property DataSourceConnections As DataSourceConnections
            Get
                Return New DataSourceConnections(Database.Tables)
            End Get
        End Property

        ''' <summary>The report's name: the subreport's name, else the file name without its extension.</summary>
        Public ReadOnly Property Name As String
            Get
                If SubreportName <> "" Then Return SubreportName
                Return Path.GetFileNameWithoutExtension(FileName)
            End Get
        End Property

        ''' <summary>Parameter fields of this report and of its subreports (each with ReportName set to its subreport).</summary>
        Public ReadOnly Property ParameterFields As ParameterFields
            Get
                Return New ParameterFields(AllParameterFields())
            End Get
        End Property

        Friend ReadOnly Property OwnParameterFields As List(Of ParameterField)
            Get
                Return parameterFieldList
            End Get
        End Property

        Friend Function AllParameterFields() As List(Of ParameterField)
            Dim fields As New List(Of ParameterField)(parameterFieldList)
            For Each subreport As ReportDocument In Subreports
                fields.AddRange(subreport.AllParameterFields())
            Next
            Return fields
        End Function

        Public ReadOnly Property ReportClientDocument As ReportAppServer.ClientDoc.ISCDReportClientDocument
            Get
                If clientDocument Is Nothing Then clientDocument = New ReportAppServer.ClientDoc.ISCDReportClientDocument(Me)
                Return clientDocument
            End Get
        End Property

        ' ---------------------------------------------------------------------------------------------------------
        ' Load, refresh, close
        ' ---------------------------------------------------------------------------------------------------------

        Public Sub Load(ByVal fileName As String, ByVal openMethod As OpenReportMethod)
            ' The open method is ignored in this stub; the real engine takes it into account when
            ' opening the file.
            If IsLoaded Then Close()
            LoadDefinition(fileName)
        End Sub

        Friend Sub LoadDefinition(ByVal fileName As String)
            If String.IsNullOrEmpty(fileName) OrElse Not File.Exists(fileName) Then
                Throw New EngineException("Load report failed: the file " & fileName & " was not found.")
            End If
            Reset()
            _FileName = Path.GetFullPath(fileName)
            Try
                ReportDefinitionFile.Read(Me, _FileName)
            Catch ex As EngineException
                Throw
            Catch ex As Exception
                Throw New EngineException("Load report failed: " & ex.Message, ex)
            End Try
            _IsLoaded = True
        End Sub

        ''' <summary>Discards the data read so far; the next use reads the rows again from the data source.</summary>
        Public Sub Refresh()
            refreshed = True
            cachedData = Nothing
            For Each subreport As ReportDocument In Subreports
                subreport.Refresh()
            Next
        End Sub

        Public Sub Close()
            _IsLoaded = False
            cachedData = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Public Function OpenSubreport(ByVal subreportName As String) As ReportDocument
            For Each subreport As ReportDocument In Subreports
                If String.Equals(subreport.SubreportName, subreportName, StringComparison.OrdinalIgnoreCase) Then Return subreport
            Next
            Throw New EngineException("Invalid subreport name: " & subreportName)
        End Function

        ' ---------------------------------------------------------------------------------------------------------
        ' Parameters and logon
        ' ---------------------------------------------------------------------------------------------------------

        Public Sub SetParameterValue(ByVal name As String, ByVal value As Object)
            SetValues(FindParameter(name, ""), value)
        End Sub

        Private Function FindParameter(ByVal name As String, ByVal subreport As String) As ParameterField
            For Each field As ParameterField In AllParameterFields()
                If String.Equals(field.Name.TrimStart("?"c), name.Trim("{"c, "}"c).TrimStart("?"c), StringComparison.OrdinalIgnoreCase) AndAlso
                   String.Equals(field.ReportName, If(subreport, ""), StringComparison.OrdinalIgnoreCase) Then
                    Return field
                End If
            Next
            Throw New EngineException("Invalid parameter field name: " & name)
        End Function

        ''' <summary>Sets the current values from a value, an array or list of values, a ParameterValue or ParameterValues.</summary>
        Private Shared Sub SetValues(ByVal field As ParameterField, ByVal value As Object)
            Dim values As New ParameterValues
            If TypeOf value Is ParameterValues Then
                values = DirectCast(value, ParameterValues).Copy()
            ElseIf TypeOf value Is ParameterValue Then
                values.Add(DirectCast(value, ParameterValue))
            ElseIf TypeOf value Is IEnumerable AndAlso Not TypeOf value Is String Then
                For Each item As Object In DirectCast(value, IEnumerable)
                    If TypeOf item Is ParameterValue Then values.Add(DirectCast(item, ParameterValue)) Else values.AddValue(item)
                Next
            Else
                values.AddValue(value)
            End If
            field.CurrentValues = values
        End Sub

        Public Sub SetDatabaseLogon(ByVal user As String, ByVal password As String)
            For Each table As Table In Database.Tables
                table.CurrentLogOnInfo.ConnectionInfo.UserID = user
                table.CurrentLogOnInfo.ConnectionInfo.Password = password
            Next
            cachedData = Nothing
        End Sub

        ''' <summary>Names the parameters (of this report and its subreports) that have no current value.</summary>
        Friend Function MissingParameters() As List(Of ParameterField)
            Return AllParameterFields().FindAll(Function(field) field.CurrentValues.Count = 0)
        End Function

        Private Sub CheckReady()
            If Not IsLoaded Then Throw New EngineException("The report is not loaded.")
            Dim missing As List(Of ParameterField) = MissingParameters()
            If missing.Count > 0 Then
                Throw New EngineException("Missing parameter values: " & String.Join(", ", missing.ConvertAll(Function(field) field.Name)))
            End If
        End Sub

        ' ---------------------------------------------------------------------------------------------------------
        ' Data
        ' ---------------------------------------------------------------------------------------------------------

        ''' <summary>The report's rows: the saved rows, or after a refresh (or with no saved rows) those of the data source.</summary>
        Friend Function GetData() As DataTable
            If cachedData IsNot Nothing Then Return cachedData
            Dim data As DataTable
            If DataSource = "" OrElse (HasSavedData AndAlso Not refreshed) Then
                data = SavedData()
            Else
                data = ReadSource()
            End If
            cachedData = data
            Return data
        End Function

        Private Function SavedData() As DataTable
            Dim data As New DataTable(If(SourceTableName = "", "Data", SourceTableName))
            For Each column As ReportColumn In Columns
                data.Columns.Add(column.Name, column.DataType)
            Next
            For Each cells As String() In SavedRows
                Dim row As DataRow = data.NewRow()
                For index As Integer = 0 To Math.Min(cells.Length, Columns.Count) - 1
                    Dim text As String = cells(index).Trim()
                    If text = "" Then Continue For
                    Select Case Columns(index).DataType.Name
                        Case "Decimal" : row(index) = Decimal.Parse(text, NumberStyles.Any, CultureInfo.InvariantCulture)
                        Case "Boolean" : row(index) = ParameterText.Parse(text, ParameterValueKind.BooleanParameter)
                        Case "DateTime" : row(index) = ParameterText.Parse(text, ParameterValueKind.DateTimeParameter)
                        Case Else : row(index) = text
                    End Select
                Next
                data.Rows.Add(row)
            Next
            Return data
        End Function

        Friend Function SourceTable() As Table
            For Each table As Table In Database.Tables
                If String.Equals(table.Name, SourceTableName, StringComparison.OrdinalIgnoreCase) Then Return table
            Next
            If Database.Tables.Count > 0 Then Return Database.Tables(0)
            Return Nothing
        End Function

        Private Function ReadSource() As DataTable
            Dim colon As Integer = DataSource.IndexOf(":"c)
            Dim kind As String = If(colon < 0, "", DataSource.Substring(0, colon).Trim().ToUpperInvariant())
            Dim argument As String = If(colon < 0, DataSource, DataSource.Substring(colon + 1).Trim())
            Dim table As Table = SourceTable()
            Dim connection As ConnectionInfo = If(table Is Nothing, New ConnectionInfo, table.CurrentLogOnInfo.ConnectionInfo)
            Dim data As New DataTable(If(table Is Nothing, "Data", table.Name))
            Try
                Select Case kind
                    Case "XML"
                        Dim file As String = CStr(connection.LogonProperties.LookupValue("FILEPATH"))
                        If String.IsNullOrEmpty(file) Then file = If(connection.ServerName <> "" AndAlso connection.ServerName.EndsWith(".xml", StringComparison.OrdinalIgnoreCase), connection.ServerName, argument)
                        If Not Path.IsPathRooted(file) Then file = Path.Combine(Path.GetDirectoryName(FileName), file)
                        Dim dataSet As New DataSet()
                        dataSet.ReadXml(file)
                        If dataSet.Tables.Count = 0 Then Return SavedDataShape(data)
                        data = If(table IsNot Nothing AndAlso dataSet.Tables.Contains(table.Name), dataSet.Tables(table.Name), dataSet.Tables(0))
                    Case "ODBC"
                        Dim connectionString As String = "DSN=" & connection.ServerName & ";"
                        If connection.DatabaseName <> "" Then connectionString &= "Database=" & connection.DatabaseName & ";"
                        If connection.UserID <> "" Then connectionString &= "UID=" & connection.UserID & ";PWD=" & connection.Password & ";"
                        Using odbc As New OdbcConnection(connectionString), adapter As New OdbcDataAdapter(argument, odbc)
                            adapter.Fill(data)
                        End Using
                    Case Else
                        Throw New EngineException("Unknown data source: " & DataSource)
                End Select
            Catch ex As EngineException
                Throw
            Catch ex As Exception
                Throw New EngineException("Failed to open the connection. " & ex.Message, ex)
            End Try
            If Columns.Count = 0 Then
                For Each column As DataColumn In data.Columns
                    Columns.Add(New ReportColumn(column.ColumnName, ReportColumn.FromType(column.DataType)))
                Next
                ReportDefinition.Reset()
            End If
            Return data
        End Function

        Private Function SavedDataShape(ByVal data As DataTable) As DataTable
            For Each column As ReportColumn In Columns
                data.Columns.Add(column.Name, column.DataType)
            Next
            Return data
        End Function

        ' ---------------------------------------------------------------------------------------------------------
        ' Export and print
        ' ---------------------------------------------------------------------------------------------------------

        Public Sub Export(ByVal options As ExportOptions)
            Dim disk As DiskFileDestinationOptions = TryCast(options.DestinationOptions, DiskFileDestinationOptions)
            If disk Is Nothing OrElse String.IsNullOrEmpty(disk.DiskFileName) Then
                Throw New ExportException("Export failed: no disk file destination is set.")
            End If
            CheckReady()
            ReportOutput.Write(Me, options.ExportFormatType, disk.DiskFileName, options.FormatOptions)
        End Sub

        Public Sub ExportToDisk(ByVal formatType As ExportFormatType, ByVal fileName As String)
            CheckReady()
            ReportOutput.Write(Me, formatType, fileName, Nothing)
        End Sub

        Public Function ExportToStream(ByVal formatType As ExportFormatType) As Stream
            CheckReady()
            Dim work As String = Path.GetTempFileName()
            Try
                ReportOutput.Write(Me, formatType, work, Nothing)
                Return New MemoryStream(File.ReadAllBytes(work))
            Finally
                File.Delete(work)
            End Try
        End Function

        ''' <summary>Prints to a file: a PDF of the pages asked for (0, 0 = all), once for each copy.</summary>
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            ' The collated flag is ignored in this stub, unlike the real engine, which passes it
            ' on with the print job.
            PrintToFile(PrintOptions.PrinterName, nCopies, startPageN, endPageN)
        End Sub

        Friend Function PrintToFile(ByVal printerName As String, ByVal copies As Integer, ByVal startPage As Integer, ByVal endPage As Integer) As String
            CheckReady()
            Dim folder As String = Path.Combine(Path.GetTempPath(), PrintFolderName)
            Directory.CreateDirectory(folder)
            Dim printer As String = If(String.IsNullOrEmpty(printerName), "DefaultPrinter", printerName)
            For Each bad As Char In Path.GetInvalidFileNameChars()
                printer = printer.Replace(bad, "_"c)
            Next
            Dim target As String = Path.Combine(folder, printer & " - " & Name & " - " & DateTime.Now.ToString("yyyyMMdd-HHmmss-fff", CultureInfo.InvariantCulture) & ".pdf")
            ReportOutput.WritePdf(Me, target, Math.Max(1, copies), startPage, endPage)
            Console.Error.WriteLine("Report printed to file: " & target)
            Return target
        End Function

    End Class

    ''' <summary>One column of the report's rows, with the type given in the definition.</summary>
    Friend Class ReportColumn
        Friend ReadOnly Name As String
        Friend ReadOnly ValueType As FieldValueType

        Friend Sub New(ByVal name As String, ByVal valueType As FieldValueType)
            Me.Name = name
            Me.ValueType = valueType
        End Sub

        Friend ReadOnly Property DataType As Type
            Get
                Select Case ValueType
                    Case FieldValueType.NumberField, FieldValueType.CurrencyField : Return GetType(Decimal)
                    Case FieldValueType.BooleanField : Return GetType(Boolean)
                    Case FieldValueType.DateField, FieldValueType.DateTimeField, FieldValueType.TimeField : Return GetType(DateTime)
                    Case Else : Return GetType(String)
                End Select
            End Get
        End Property

        Friend Shared Function FromType(ByVal type As Type) As FieldValueType
            Select Case Type.GetTypeCode(type)
                Case TypeCode.Decimal, TypeCode.Double, TypeCode.Single, TypeCode.Int16, TypeCode.Int32, TypeCode.Int64, TypeCode.Byte
                    Return FieldValueType.NumberField
                Case TypeCode.Boolean : Return FieldValueType.BooleanField
                Case TypeCode.DateTime : Return FieldValueType.DateTimeField
                Case Else : Return FieldValueType.StringField
            End Select
        End Function
    End Class

End Namespace
