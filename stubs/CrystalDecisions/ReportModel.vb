' Stand-in for the report engine (CrystalDecisions.CrystalReports.Engine, as the code imports it): the parts of a
' loaded report that the code reads and sets - summary, options, data definition (parameters, selection formulas,
' formulas, groups), database tables with their logon, subreports. Each holds and gives back what the definition
' file and the code set. Only the members that 006_ReportRunner calls.
Imports System.Collections.ObjectModel
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    ''' <summary>A list of engine objects, read by position or by name.</summary>
    Public Class EngineObjects(Of T)
        Inherits Collection(Of T)

        Private ReadOnly nameGetter As Func(Of T, String)

        Friend Sub New(ByVal nameGetter As Func(Of T, String))
            Me.nameGetter = nameGetter
        End Sub

        Friend Sub New(ByVal nameGetter As Func(Of T, String), ByVal items As IEnumerable(Of T))
            Me.nameGetter = nameGetter
            For Each item As T In items
                Add(item)
            Next
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As T
            Get
                For Each candidate As T In Me
                    If String.Equals(nameGetter(candidate), name, StringComparison.OrdinalIgnoreCase) Then Return candidate
                Next
                Throw New EngineException("Invalid name: " & name)
            End Get
        End Property
    End Class

    Public Class SummaryInfo
        Public Property ReportTitle As String = ""
        Public Property ReportAuthor As String = ""
        Public Property ReportSubject As String = ""
        Public Property ReportComments As String = ""
        Public Property KeywordsInReport As String = ""
    End Class

    Public Class ReportOptions
        Public Property EnableSaveDataWithReport As Boolean
    End Class

    Public Class PrintOptions
        Public Property PrinterName As String = ""
        Public Property SavedPrinterName As String = ""
        Public Property PaperOrientation As PaperOrientation = PaperOrientation.Portrait
        Public Property PaperSize As PaperSize = PaperSize.PaperLetter
    End Class

    ' ---------------------------------------------------------------------------------------------------------
    ' Data definition
    ' ---------------------------------------------------------------------------------------------------------

    Public Class DataDefinition
        Private ReadOnly document As ReportDocument

        Friend Sub New(ByVal document As ReportDocument)
            Me.document = document
        End Sub

        Public Property RecordSelectionFormula As String = ""
        Public Property GroupSelectionFormula As String = ""
        Public ReadOnly Property FormulaFields As New FormulaFieldDefinitions
        Public ReadOnly Property Groups As New Groups
        Public ReadOnly Property RunningTotalFields As New FieldDefinitions(Of RunningTotalFieldDefinition)
        Public ReadOnly Property SQLExpressionFields As New FieldDefinitions(Of SQLExpressionFieldDefinition)
        Public ReadOnly Property SummaryFields As New FieldDefinitions(Of SummaryFieldDefinition)

        ''' <summary>One ascending sort a group field.</summary>
        Public ReadOnly Property SortFields As List(Of SortField)
            Get
                ' Derived here from the groups, one ascending sort for each; the real SortFields
                ' reads the record and group sorts saved in the report, each with its own
                ' direction.
                Dim sorts As New List(Of SortField)
                For Each group As Group In Groups
                    sorts.Add(New SortField With {.Field = New GroupNameFieldDefinition With {.Name = group.ConditionFieldName, .GroupNameFieldName = group.ConditionFieldName}})
                Next
                Return sorts
            End Get
        End Property

        ''' <summary>The parameter fields of the report and its subreports, as definitions.</summary>
        Public ReadOnly Property ParameterFields As ParameterFieldDefinitions
            Get
                Return New ParameterFieldDefinitions(document.AllParameterFields().ConvertAll(Function(field) New ParameterFieldDefinition(field)))
            End Get
        End Property

    End Class

    Public Enum FieldKind
        DatabaseField = 0
        FormulaField
        ParameterField
        GroupNameField
        RunningTotalField
        SpecialVarField
        SQLExpressionField
        SummaryField
    End Enum

    Public MustInherit Class FieldDefinition
        Public Property Name As String = ""
        Public Property ValueType As FieldValueType = FieldValueType.StringField
        Public MustOverride ReadOnly Property Kind As FieldKind

        ''' <summary>The size of a value of the field's type (0 for text, whose size varies).</summary>
        Public ReadOnly Property NumberOfBytes As Integer
            Get
                Select Case ValueType
                    Case FieldValueType.NumberField, FieldValueType.CurrencyField : Return 16
                    Case FieldValueType.BooleanField : Return 2
                    Case FieldValueType.DateField, FieldValueType.DateTimeField, FieldValueType.TimeField : Return 8
                    Case Else : Return 0
                End Select
            End Get
        End Property

        Public Overridable ReadOnly Property FormulaName As String
            Get
                Return "{" & Name & "}"
            End Get
        End Property
    End Class

    Public Class DatabaseFieldDefinition
        Inherits FieldDefinition
        Public Property TableName As String = ""

        Public Overrides ReadOnly Property Kind As FieldKind
            Get
                Return FieldKind.DatabaseField
            End Get
        End Property

        Public Overrides ReadOnly Property FormulaName As String
            Get
                Return "{" & If(TableName = "", "", TableName & ".") & Name & "}"
            End Get
        End Property
    End Class

    Public Class FormulaFieldDefinition
        Inherits FieldDefinition
        Public Property Text As String = ""

        Public Overrides ReadOnly Property Kind As FieldKind
            Get
                Return FieldKind.FormulaField
            End Get
        End Property

        Public Overrides ReadOnly Property FormulaName As String
            Get
                Return "{@" & Name & "}"
            End Get
        End Property
    End Class

    Public Class FormulaFieldDefinitions
        Inherits EngineObjects(Of FormulaFieldDefinition)
        Friend Sub New()
            MyBase.New(Function(field) field.Name)
        End Sub
    End Class

    ''' <summary>A field that groups the rows, as the definition's Group= line names it.</summary>
    Public Class GroupNameFieldDefinition
        Inherits FieldDefinition

        ''' <summary>
        ''' FormulaName falls back to the base {Name} form in this stub; the real engine writes a
        ''' group name field as a GroupName(...) formula.
        ''' </summary>
        Public Property GroupNameFieldName As String = ""

        Public Overrides ReadOnly Property Kind As FieldKind
            Get
                Return FieldKind.GroupNameField
            End Get
        End Property
    End Class

    ' The next four field kinds never occur in the stand-in's definitions; they are here because the code reads them.

    Public Class RunningTotalFieldDefinition
        Inherits FieldDefinition

        Public Property Operation As String = ""
        Public Property OperationParameter As Integer
        Public Property EvaluationCondition As Object
        Public Property EvaluationConditionType As String = ""
        Public Property ResetCondition As String = ""
        Public Property SummarizedField As FieldDefinition
        Public Property SecondarySummarizedField As FieldDefinition

        Public Overrides ReadOnly Property Kind As FieldKind
            Get
                Return FieldKind.RunningTotalField
            End Get
        End Property
    End Class

    Public Class SummaryFieldDefinition
        Inherits FieldDefinition

        Public Property Operation As String = ""
        Public Property OperationParameter As Integer
        Public Property SummarizedField As FieldDefinition
        Public Property SecondarySummarizedField As FieldDefinition

        Public Overrides ReadOnly Property Kind As FieldKind
            Get
                Return FieldKind.SummaryField
            End Get
        End Property
    End Class

    Public Class SpecialVarFieldDefinition
        Inherits FieldDefinition

        Public Property SpecialVarType As String = ""

        Public Overrides ReadOnly Property Kind As FieldKind
            Get
                Return FieldKind.SpecialVarField
            End Get
        End Property
    End Class

    Public Class SQLExpressionFieldDefinition
        Inherits FieldDefinition

        Public Property Text As String = ""

        Public Overrides ReadOnly Property Kind As FieldKind
            Get
                Return FieldKind.SQLExpressionField
            End Get
        End Property
    End Class

    Public Class FieldDefinitions(Of T As FieldDefinition)
        Inherits EngineObjects(Of T)
        Friend Sub New()
            MyBase.New(Function(field) field.Name)
        End Sub
    End Class

    ''' <summary>A sort of the rows: the stand-in sorts by each group field, ascending.</summary>
    Public Class SortField
        Public Property Field As FieldDefinition
        Public Property SortDirection As String = "AscendingOrder"
        Public Property SortType As String = "GroupSortField"
    End Class

    ''' <summary>A group of the report: its rows are ordered and headed by the value of the condition field.</summary>
    Public Class Group
        Public Property ConditionFieldName As String = ""
    End Class

    Public Class Groups
        Inherits EngineObjects(Of Group)
        Friend Sub New()
            MyBase.New(Function(group) group.ConditionFieldName)
        End Sub
    End Class

    ''' <summary>A parameter field seen through the data definition; it reads and sets the report's parameter field.</summary>
    Public Class ParameterFieldDefinition
        Inherits FieldDefinition

        Private ReadOnly field As ParameterField

        Friend Sub New(ByVal field As ParameterField)
            Me.field = field
            Name = field.Name
        End Sub

        Public Overrides ReadOnly Property Kind As FieldKind
            Get
                Return FieldKind.ParameterField
            End Get
        End Property

        Public Overrides ReadOnly Property FormulaName As String
            Get
                Return "{?" & field.Name & "}"
            End Get
        End Property

        ''' <summary>Every parameter of a stand-in definition is a report parameter in use, shown by its value.</summary>
        Public ReadOnly Property ParameterFieldUsage2 As String = "InUse"
        ''' <summary>
        ''' These three are fixed strings for every parameter here, whereas the real engine reports
        ''' each parameter's own usage, kind and default display as enum values.
        ''' </summary>
        Public ReadOnly Property ParameterType As String = "ReportParameter"
        Public ReadOnly Property DefaultValueDisplayType As String = "Value"

        Public ReadOnly Property ParameterFieldName As String
            Get
                Return field.Name
            End Get
        End Property

        Public ReadOnly Property ReportName As String
            Get
                Return field.ReportName
            End Get
        End Property

        Public ReadOnly Property PromptText As String
            Get
                Return field.PromptText
            End Get
        End Property

        Public ReadOnly Property ParameterValueKind As ParameterValueKind
            Get
                Return field.ValueType
            End Get
        End Property

        Public ReadOnly Property DiscreteOrRangeKind As DiscreteOrRangeKind
            Get
                Return field.DiscreteOrRangeKind
            End Get
        End Property

        Public ReadOnly Property EnableAllowMultipleValue As Boolean
            Get
                Return field.EnableAllowMultipleValue
            End Get
        End Property

        Public ReadOnly Property HasCurrentValue As Boolean
            Get
                Return field.HasCurrentValue
            End Get
        End Property

        Public ReadOnly Property CurrentValues As ParameterValues
            Get
                Return field.CurrentValues
            End Get
        End Property

        ''' <summary>A copy of the pick-list values: changing it leaves the report's list as it is.</summary>
        Public ReadOnly Property DefaultValues As ParameterValues
            Get
                Return field.DefaultValues.Copy()
            End Get
        End Property

        Public Sub ApplyCurrentValues(ByVal values As ParameterValues)
            field.CurrentValues = If(values Is Nothing, New ParameterValues, values.Copy())
        End Sub
    End Class

    Public Class ParameterFieldDefinitions
        Inherits EngineObjects(Of ParameterFieldDefinition)
        Friend Sub New(ByVal items As IEnumerable(Of ParameterFieldDefinition))
            MyBase.New(Function(field) field.ParameterFieldName, items)
        End Sub
    End Class

    ' ---------------------------------------------------------------------------------------------------------
    ' Database
    ' ---------------------------------------------------------------------------------------------------------

    Public Class Database
        Public ReadOnly Property Tables As New Tables

        ''' <summary>Links between tables; the stand-in's definitions have none.</summary>
        Public ReadOnly Property Links As New List(Of TableLink)
    End Class

    Public Class TableLink
        Public Property SourceTable As String = ""
        Public Property DestinationTable As String = ""
        Public Property JoinType As String = ""
        Public Property SourceFields As String = ""
        Public Property DestinationFields As String = ""
    End Class

    Public Class Tables
        Inherits EngineObjects(Of Table)
        Friend Sub New()
            MyBase.New(Function(table) table.Name)
        End Sub
    End Class

    ''' <summary>A table of the report and its logon, which the data source is read with.</summary>
    Public Class Table
        Private ReadOnly document As ReportDocument

        Friend Sub New(ByVal document As ReportDocument)
            Me.document = document
        End Sub

        Friend ReadOnly Property CurrentLogOnInfo As New TableLogOnInfo

        Public Property Name As String = ""
        Public Property Location As String = ""

        ''' <summary>A copy of the table's logon; ApplyLogOnInfo puts a changed one in force.</summary>
        Public ReadOnly Property LogOnInfo As TableLogOnInfo
            Get
                Return CurrentLogOnInfo.Copy()
            End Get
        End Property

        Public Sub ApplyLogOnInfo(ByVal logOnInfo As TableLogOnInfo)
            If logOnInfo Is Nothing Then Throw New EngineException("No logon information.")
            _CurrentLogOnInfo = logOnInfo.Copy()
            If _CurrentLogOnInfo.TableName = "" Then _CurrentLogOnInfo.TableName = Name
        End Sub
    End Class

    ''' <summary>The distinct connections of the report's tables (server and database).</summary>
    Public Class DataSourceConnections
        Inherits Collection(Of ConnectionInfo)

        Friend Sub New(ByVal tables As Tables)
            Dim seen As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            For Each table As Table In tables
                Dim connection As ConnectionInfo = table.CurrentLogOnInfo.ConnectionInfo
                If seen.Add(connection.ServerName & "|" & connection.DatabaseName) Then Add(connection)
            Next
        End Sub
    End Class

    Public Class Subreports
        Inherits EngineObjects(Of ReportDocument)
        Friend Sub New()
            MyBase.New(Function(report) report.Name)
        End Sub
    End Class

End Namespace
