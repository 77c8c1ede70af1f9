' Stand-in for the report engine (namespace CrystalDecisions.Shared, as the code imports it): the shared value
' types - parameter fields and values, table logon, export options and the enumerations the code names. Written
' from its callers in 006_ReportRunner; it holds and gives back what is set. Only the members that code calls.
Imports System.Collections.ObjectModel

Namespace CrystalDecisions.Shared

    Public Enum ExportFormatType
        NoFormat = 0
        CrystalReport
        RichText
        WordForWindows
        Excel
        PortableDocFormat
        HTML32
        HTML40
        ExcelRecord
        Text
        CharacterSeparatedValues
        TabSeperatedText
        EditableRTF
        Xml
        RPTR
    End Enum

    Public Enum ExportDestinationType
        NoDestination = 0
        DiskFile
    End Enum

    Public Enum OpenReportMethod
        OpenReportByDefault = 0
        OpenReportByTempCopy
    End Enum

    Public Enum ReportObjectKind
        FieldObject = 0
        TextObject
        FieldHeadingObject
        SubreportObject
        BlobFieldObject
        BoxObject
        ChartObject
        CrossTabObject
        FlashObject
        GraphicObject
        LineObject
        MapObject
        OlapGridObject
        PictureObject
    End Enum

    Public Enum DiscreteOrRangeKind
        DiscreteValue = 0
        RangeValue
        DiscreteAndRangeValue
    End Enum

    ''' <summary>The kind of value a parameter takes; 0 is a field whose kind was never set.</summary>
    Public Enum ParameterValueKind
        NumberParameter = 1
        CurrencyParameter
        BooleanParameter
        DateParameter
        StringParameter
        DateTimeParameter
        TimeParameter
    End Enum

    Public Enum PaperOrientation
        DefaultPaperOrientation = 0
        Portrait
        Landscape
    End Enum

    Public Enum PaperSize
        DefaultPaperSize = 0
        PaperLetter
        PaperA4
    End Enum

    Public Enum FieldValueType
        StringField = 0
        NumberField
        CurrencyField
        BooleanField
        DateField
        DateTimeField
        TimeField
    End Enum

    ' ---------------------------------------------------------------------------------------------------------
    ' Parameter values
    ' ---------------------------------------------------------------------------------------------------------

    Public MustInherit Class ParameterValue
        Public Property Description As String = ""
    End Class

    Public Class ParameterDiscreteValue
        Inherits ParameterValue
        Public Property Value As Object
    End Class

    Public Class ParameterRangeValue
        Inherits ParameterValue
        Public Property StartValue As Object
        Public Property EndValue As Object
    End Class

    Public Class ParameterValues
        Inherits Collection(Of ParameterValue)

        ''' <summary>Adds a plain value as a discrete value.</summary>
        Friend Sub AddValue(ByVal value As Object)
            Add(New ParameterDiscreteValue With {.Value = value})
        End Sub

        Friend Function Copy() As ParameterValues
            Dim result As New ParameterValues
            ' the values are copied: a caller may reuse one value object for every parameter it sets
            For Each value As ParameterValue In Me
                If TypeOf value Is ParameterRangeValue Then
                    Dim range As ParameterRangeValue = DirectCast(value, ParameterRangeValue)
                    result.Add(New ParameterRangeValue With {.StartValue = range.StartValue, .EndValue = range.EndValue, .Description = range.Description})
                ElseIf TypeOf value Is ParameterDiscreteValue Then
                    result.Add(New ParameterDiscreteValue With {.Value = DirectCast(value, ParameterDiscreteValue).Value, .Description = value.Description})
                Else
                    result.Add(value)
                End If
            Next
            Return result
        End Function
    End Class

    ''' <summary>One parameter of a report: its kind, its default (pick-list) values and its current values.</summary>
    Public Class ParameterField
        Public Property Name As String = ""
        Public Property PromptText As String = ""
        Public Property ReportName As String = ""
        Public Property ValueType As ParameterValueKind = ParameterValueKind.StringParameter
        Public Property DiscreteOrRangeKind As DiscreteOrRangeKind = DiscreteOrRangeKind.DiscreteValue
        Public Property EnableAllowMultipleValue As Boolean
        Public Property CurrentValues As New ParameterValues
        Public Property DefaultValues As New ParameterValues

        Public Property ParameterFieldName As String
            Get
                Return Name
            End Get
            Set(ByVal value As String)
                Name = value
            End Set
        End Property

        Friend ReadOnly Property HasCurrentValue As Boolean
            Get
                Return CurrentValues.Count > 0
            End Get
        End Property
    End Class

    Public Class ParameterFields
        Inherits Collection(Of ParameterField)

        Public Sub New()
        End Sub

        Friend Sub New(ByVal fields As IList(Of ParameterField))
            MyBase.New(fields)
        End Sub

        ''' <summary>The parameter of that name, of the main report before those of its subreports.</summary>
        Default Public Overloads ReadOnly Property Item(ByVal name As String) As ParameterField
            Get
                Dim found As ParameterField = Nothing
                For Each field As ParameterField In Me
                    If String.Equals(field.Name, name, StringComparison.OrdinalIgnoreCase) AndAlso (found Is Nothing OrElse field.ReportName = "") Then found = field
                Next
                If found Is Nothing Then Throw New ArgumentException("Invalid field name: " & name)
                Return found
            End Get
        End Property
    End Class

    ' ---------------------------------------------------------------------------------------------------------
    ' Logon
    ' ---------------------------------------------------------------------------------------------------------

    ''' <summary>Named logon properties of a connection (for example FILEPATH for an XML source).</summary>
    Public Class NameValuePairs2
        Private ReadOnly values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public Sub [Set](ByVal name As String, ByVal value As Object)
            values(name) = value
        End Sub

        Friend Function LookupValue(ByVal name As String) As Object
            Dim value As Object = Nothing
            values.TryGetValue(name, value)
            Return value
        End Function

        Friend Function Copy() As NameValuePairs2
            Dim result As New NameValuePairs2
            For Each pair In values
                result.values(pair.Key) = pair.Value
            Next
            Return result
        End Function
    End Class

    Public Class ConnectionInfo
        Public Property ServerName As String = ""
        Public Property DatabaseName As String = ""
        Public Property UserID As String = ""
        Public Property Password As String = ""
        Public Property IntegratedSecurity As Boolean
        Public Property LogonProperties As New NameValuePairs2

        ''' <summary>The kind of data source the table is read from (ODBC, XML, or empty for saved rows).</summary>
        Public Property Type As String = ""

        Friend Function Copy() As ConnectionInfo
            Return New ConnectionInfo With {.ServerName = ServerName, .DatabaseName = DatabaseName, .UserID = UserID,
                                            .Password = Password, .IntegratedSecurity = IntegratedSecurity, .Type = Type,
                                            .LogonProperties = LogonProperties.Copy()}
        End Function
    End Class

    Public Class TableLogOnInfo
        Public Property TableName As String = ""
        Public Property ReportName As String = ""
        Public Property ConnectionInfo As New ConnectionInfo

        Friend Function Copy() As TableLogOnInfo
            Return New TableLogOnInfo With {.TableName = TableName, .ReportName = ReportName, .ConnectionInfo = ConnectionInfo.Copy()}
        End Function
    End Class

    ' ---------------------------------------------------------------------------------------------------------
    ' Export options
    ' ---------------------------------------------------------------------------------------------------------

    Public Class ExportOptions
        Public Property ExportFormatType As ExportFormatType = ExportFormatType.NoFormat
        Public Property ExportDestinationType As ExportDestinationType = ExportDestinationType.NoDestination
        Public Property DestinationOptions As Object
        Public Property FormatOptions As Object
    End Class

    Public Class DiskFileDestinationOptions
        Public Property DiskFileName As String = ""
    End Class

    ''' <summary>Separator and quote of a character-separated export (defaults: comma and double quote).</summary>
    Public Class CharacterSeparatedValuesFormatOptions
        Public Property SeparatorText As String = ","
        Public Property Delimiter As String = """"
    End Class

End Namespace
