' Stand-in for the report engine's client document (CrystalDecisions.ReportAppServer.*, as the code imports it),
' reached through ReportDocument.ReportClientDocument. It reads the same loaded report: its result fields are the
' report's columns (named Table.Field), its rowset cursor walks the report's rows, its group totallers give the
' distinct values of the first group field, and its print controller prints to a file like PrintToPrinter.
' Only the members that 006_ReportRunner calls.
Imports System.Collections.ObjectModel
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.ReportAppServer.CommonControls

    ''' <summary>Report locales (Windows locale numbers); the code lists them by position.</summary>
    Public Enum CeLocale
        ceLocaleUserDefault = 1024
        ceLocaleEnglishUS = 1033
        ceLocaleEnglishUK = 2057
        ceLocaleGerman = 1031
        ceLocaleFrench = 1036
        ceLocaleSpanish = 3082
        ceLocaleItalian = 1040
        ceLocaleDutch = 1043
        ceLocalePortugueseBrazil = 1046
        ceLocaleJapanese = 1041
        ceLocaleChineseSimplified = 2052
    End Enum

End Namespace

Namespace CrystalDecisions.ReportAppServer.DataDefModel

    Public Enum CeLocale
        ceLocaleUserDefault = 1024
    End Enum

    ''' <summary>A result field of the report: one column of its rows.</summary>
    Public Class Field
        Public Property Name As String = ""
        Public Property TableAlias As String = ""

        ''' <summary>The field's full name, Table.Field (the column name alone when the report has no table or the name holds a dot).</summary>
        Public Function LongName(ByVal locale As CommonControls.CeLocale) As String
            Return If(TableAlias = "" OrElse Name.Contains("."), Name, TableAlias & "." & Name)
        End Function
    End Class

    Public Class Fields
        Inherits Collection(Of Field)
    End Class

    Public Class RowsetMetaData
        Public Property MetaDataFields As Fields
        Public Property ResultFields As Fields
        Public Property RowsetFields As Fields
    End Class

    ''' <summary>One row: its values by position, in the order of the result fields.</summary>
    Public Class Record
        Private ReadOnly values As Object()

        Friend Sub New(ByVal values As Object())
            Me.values = values
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As Object
            Get
                Return values(index)
            End Get
        End Property

        Public ReadOnly Property Value(ByVal index As Integer) As Object
            Get
                Return values(index)
            End Get
        End Property
    End Class

    Public Class Table
        Public Property Name As String = ""
    End Class

    Public Class Tables
        Inherits Collection(Of Table)
    End Class

    Public Class Database
        Public ReadOnly Property Tables As New Tables
    End Class

    Public Class Alert
        Public Property Name As String = ""
        Public Property Description As String = ""
        Public Property ConditionFormula As New Formula
    End Class

    Public Class Formula
        Public Property Text As String = ""
    End Class

    Public Class Alerts
        Inherits Collection(Of Alert)
    End Class

    ''' <summary>The report's result fields and alerts (the stand-in's reports carry no alerts).</summary>
    Public Class DataDefinition
        Public Property ResultFields As Fields
        Public ReadOnly Property Alerts As New Alerts
    End Class

End Namespace

Namespace CrystalDecisions.ReportAppServer.ReportDefModel

    Public Class PrintOptions
        Public Property PrinterName As String = ""
    End Class

    Public Class ExportOptions
    End Class

End Namespace

Namespace CrystalDecisions.ReportAppServer.Controllers

    Public Class DatabaseController
        Private ReadOnly document As ReportDocument

        Friend Sub New(ByVal document As ReportDocument)
            Me.document = document
        End Sub

        ''' <summary>The report's tables, by name.</summary>
        Public ReadOnly Property Database As DataDefModel.Database
            Get
                Dim result As New DataDefModel.Database
                For Each table As CrystalReports.Engine.Table In document.Database.Tables
                    result.Tables.Add(New DataDefModel.Table With {.Name = table.Name})
                Next
                Return result
            End Get
        End Property
    End Class

    Public Class DataDefController
        Private ReadOnly document As ReportDocument

        Friend Sub New(ByVal document As ReportDocument)
            Me.document = document
        End Sub

        Public ReadOnly Property DataDefinition As DataDefModel.DataDefinition
            Get
                Return New DataDefModel.DataDefinition With {.ResultFields = RowsetController.ResultFieldsOf(document)}
            End Get
        End Property

    End Class

    Public Class RowsetController
        Private ReadOnly document As ReportDocument

        Friend Sub New(ByVal document As ReportDocument)
            Me.document = document
        End Sub

        ''' <summary>All rows are read at once, so opening or expanding the rowset changes nothing.</summary>
        Public Sub OpenCursor(ByVal options As Integer)
        End Sub

        Public Sub Expand(ByVal groupLevels As Integer)
        End Sub

        Friend Shared Function ResultFieldsOf(ByVal document As ReportDocument) As DataDefModel.Fields
            Dim data As DataTable = document.GetData()
            Dim tableName As String = If(document.Database.Tables.Count > 0, document.Database.Tables(0).Name, "")
            Dim fields As New DataDefModel.Fields
            For Each column As DataColumn In data.Columns
                fields.Add(New DataDefModel.Field With {.Name = column.ColumnName, .TableAlias = tableName})
            Next
            Return fields
        End Function

        ''' <summary>A cursor over the report's rows, with the columns of the metadata's fields (all columns when none are named).</summary>
        Public Function CreateCursor(ByVal groupPath As Object, ByVal metaData As DataDefModel.RowsetMetaData, ByVal batchSize As Integer) As RowsetCursor
            Dim data As DataTable = document.GetData()
            Dim fields As DataDefModel.Fields = If(metaData Is Nothing, Nothing, If(metaData.MetaDataFields, If(metaData.ResultFields, metaData.RowsetFields)))
            Dim columns As New List(Of Integer)
            If fields Is Nothing Then
                For index As Integer = 0 To data.Columns.Count - 1
                    columns.Add(index)
                Next
            Else
                For Each field As DataDefModel.Field In fields
                    Dim index As Integer = data.Columns.IndexOf(field.Name)
                    If index < 0 Then Throw New EngineException("Invalid field: " & field.LongName(CommonControls.CeLocale.ceLocaleUserDefault))
                    columns.Add(index)
                Next
            End If
            Dim records As New List(Of DataDefModel.Record)
            For Each row As DataRow In ReportOutput.OrderedRows(document)
                records.Add(New DataDefModel.Record(columns.Select(Function(column) row(column)).ToArray()))
            Next
            Return New RowsetCursor(records)
        End Function
    End Class

    ''' <summary>Walks the rows: it starts before the first row; IsEOF is True past the last one.</summary>
    Public Class RowsetCursor
        Private ReadOnly records As List(Of DataDefModel.Record)
        Private position As Integer = -1

        Friend Sub New(ByVal records As List(Of DataDefModel.Record))
            Me.records = records
        End Sub

        Public ReadOnly Property IsEOF As Boolean
            Get
                Return position < 0 OrElse position >= records.Count
            End Get
        End Property

        Public ReadOnly Property CurrentRecord As DataDefModel.Record
            Get
                If IsEOF Then Throw New EngineException("The cursor is not on a record.")
                Return records(position)
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                Return records.Count
            End Get
        End Property

        ''' <summary>The number of the current row, counted from 1 (0 before the first row).</summary>
        Public ReadOnly Property CurrentRowNumber As Integer
            Get
                Return Math.Min(position + 1, records.Count)
            End Get
        End Property

        ''' <summary>Moves to the next row; False when there is none.</summary>
        Public Function MoveNext() As Boolean
            position = Math.Min(position + 1, records.Count)
            Return Not IsEOF
        End Function

        Public Sub MoveLast()
            position = records.Count - 1
        End Sub

        ''' <summary>Moves to the last row; all rows are at hand, so the batch size changes nothing.</summary>
        Public Sub MoveLast(ByVal batchSize As Integer, ByVal options As Integer)
            MoveLast()
        End Sub

        ''' <summary>Moves to a row: from the first row when origin is 0, else from the current one.</summary>
        Public Sub MoveTo(ByVal index As Integer, Optional ByVal origin As Integer = 0)
            position = Math.Max(0, Math.Min(If(origin = 0, index, position + index), records.Count))
        End Sub
    End Class

    Public Class PrintReportOptions
        Public Property PrinterName As String = ""
        Public Property JobTitle As String = ""
        Public Property NumberOfCopies As Integer = 1
        Public Property Collated As Boolean
    End Class

    Public Class PrintOutputController
        Private ReadOnly document As ReportDocument
        Private options As New ReportDefModel.PrintOptions

        Friend Sub New(ByVal document As ReportDocument)
            Me.document = document
            options.PrinterName = document.PrintOptions.PrinterName
        End Sub

        Public Function GetPrintOptions() As ReportDefModel.PrintOptions
            Return New ReportDefModel.PrintOptions With {.PrinterName = options.PrinterName}
        End Function

        Public Sub ModifyPrintOptions(ByVal printOptions As ReportDefModel.PrintOptions)
            options = New ReportDefModel.PrintOptions With {.PrinterName = printOptions.PrinterName}
        End Sub

        ''' <summary>Prints to a file, as ReportDocument.PrintToPrinter does.</summary>
        Public Sub PrintReport(ByVal printReportOptions As PrintReportOptions)
            Dim printer As String = If(String.IsNullOrEmpty(printReportOptions.PrinterName), options.PrinterName, printReportOptions.PrinterName)
            document.PrintToFile(printer, Math.Max(1, printReportOptions.NumberOfCopies), 0, 0)
        End Sub
    End Class

End Namespace

Namespace CrystalDecisions.ReportAppServer.ClientDoc

    ''' <summary>The client document of a loaded report.</summary>
    Public Class ISCDReportClientDocument
        Private ReadOnly document As ReportDocument

        Friend Sub New(ByVal document As ReportDocument)
            Me.document = document
            DatabaseController = New Controllers.DatabaseController(document)
            DataDefController = New Controllers.DataDefController(document)
            RowsetController = New Controllers.RowsetController(document)
            PrintOutputController = New Controllers.PrintOutputController(document)
        End Sub

        Public Property LocaleID As CommonControls.CeLocale = CommonControls.CeLocale.ceLocaleUserDefault
        Public Property PreferredViewingLocaleID As CommonControls.CeLocale = CommonControls.CeLocale.ceLocaleUserDefault

        ''' <summary>The version of the stand-in's report definition format.</summary>
        Public ReadOnly Property MajorVersion As Integer = 1
        Public ReadOnly Property MinorVersion As Integer = 0

        Public ReadOnly Property DatabaseController As Controllers.DatabaseController
        Public ReadOnly Property DataDefController As Controllers.DataDefController
        Public ReadOnly Property RowsetController As Controllers.RowsetController
        Public ReadOnly Property PrintOutputController As Controllers.PrintOutputController

        Public ReadOnly Property DataDefinition As DataDefModel.DataDefinition
            Get
                Return DataDefController.DataDefinition
            End Get
        End Property

        Public Sub Close()
            document.Close()
        End Sub
    End Class

End Namespace
