' Stand-in for the report engine (CrystalDecisions.CrystalReports.Engine, as the code imports it): the layout of a
' loaded report as areas, sections and report objects. The stand-in lays every report out the same plain way: a
' report header with the title, a page header with one heading a column, a details section with one field a
' column, a report footer with one subreport object a subreport, and a page footer. Only the members the code calls.
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDefinition
        Private ReadOnly document As ReportDocument

        Friend Sub New(ByVal document As ReportDocument)
            Me.document = document
        End Sub

        Private builtAreas As Areas

        ''' <summary>Lays the report out again on next use (after a load, or when the columns are known).</summary>
        Friend Sub Reset()
            builtAreas = Nothing
        End Sub

        Public ReadOnly Property Areas As Areas
            Get
                If builtAreas Is Nothing Then builtAreas = BuildAreas()
                Return builtAreas
            End Get
        End Property

        Public ReadOnly Property Sections As Sections
            Get
                Return New Sections(Areas.SelectMany(Function(area) area.Sections))
            End Get
        End Property

        Public ReadOnly Property ReportObjects As ReportObjects
            Get
                Return New ReportObjects(Areas.SelectMany(Function(area) area.Sections).SelectMany(Function(section) section.ReportObjects))
            End Get
        End Property

        ''' <summary>
        ''' Builds one fixed five-area layout from the document's columns, first table and
        ''' subreports, placing column n at (n - 1) × 1440 twips, one inch apart; the real engine
        ''' instead reads the areas, sections and objects as they were designed in the report file.
        ''' </summary>
        Private Function BuildAreas() As Areas
            Dim header As New Section("ReportHeaderSection1")
            header.Add(New TextObject With {.Name = "TitleText", .Text = ReportOutput.Title(document)})
            Dim pageHeader As New Section("PageHeaderSection1")
            Dim details As New Section("DetailSection1")
            Dim tableName As String = If(document.Database.Tables.Count > 0, document.Database.Tables(0).Name, "")
            For index As Integer = 0 To document.Columns.Count - 1
                Dim column As ReportColumn = document.Columns(index)
                Dim fieldName As String = "Field" & (index + 1).ToString()
                pageHeader.Add(New FieldHeadingObject With {.Name = "Heading" & (index + 1).ToString(), .Text = column.Name, .FieldObjectName = fieldName, .Left = index * 1440})
                details.Add(New FieldObject With {.Name = fieldName, .Left = index * 1440, .DataSource = New DatabaseFieldDefinition With {.Name = column.Name, .TableName = tableName, .ValueType = column.ValueType}})
            Next
            Dim footer As New Section("ReportFooterSection1")
            For Each subreport As ReportDocument In document.Subreports
                footer.Add(New SubreportObject(document) With {.Name = "Subreport" & subreport.Name, .SubreportName = subreport.Name})
            Next
            Dim areas As New Areas
            areas.Add(New Area("ReportHeaderArea1", header))
            areas.Add(New Area("PageHeaderArea1", pageHeader))
            areas.Add(New Area("DetailArea1", details))
            areas.Add(New Area("ReportFooterArea1", footer))
            areas.Add(New Area("PageFooterArea1", New Section("PageFooterSection1")))
            Return areas
        End Function
    End Class

    Public Class Area
        Friend Sub New(ByVal name As String, ByVal section As Section)
            Me.Name = name
            Sections = New Sections({section})
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Sections As Sections
    End Class

    Public Class Areas
        Inherits EngineObjects(Of Area)
        Friend Sub New()
            MyBase.New(Function(area) area.Name)
        End Sub
    End Class

    Public Class Section
        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property ReportObjects As New ReportObjects(Enumerable.Empty(Of ReportObject)())

        Friend Sub Add(ByVal item As ReportObject)
            item.SectionName = Name
            ReportObjects.Add(item)
        End Sub
    End Class

    Public Class Sections
        Inherits EngineObjects(Of Section)
        Friend Sub New(ByVal items As IEnumerable(Of Section))
            MyBase.New(Function(section) section.Name, items)
        End Sub
    End Class

    Public Class ReportObjects
        Inherits EngineObjects(Of ReportObject)
        Friend Sub New(ByVal items As IEnumerable(Of ReportObject))
            MyBase.New(Function(item) item.Name, items)
        End Sub
    End Class

    ''' <summary>An object of a section. Positions and sizes are in twips, as the stand-in lays the page out.</summary>
    Public MustInherit Class ReportObject
        Protected Sub New(ByVal kind As ReportObjectKind)
            Me.Kind = kind
        End Sub

        Public ReadOnly Property Kind As ReportObjectKind
        Public Property Name As String = ""
        Friend SectionName As String = ""
        Public Property Left As Integer
        Public Property Top As Integer
        Public Property Width As Integer = 1440
        Public Property Height As Integer = 225
        Public ReadOnly Property ObjectFormat As New ObjectFormat
        Public ReadOnly Property Border As New Border
    End Class

    Public Class ObjectFormat
        ''' <summary>
        ''' Alignment and line styles are plain strings in this stub; the real engine types these
        ''' properties as enums of CrystalDecisions.Shared, such as Alignment and LineStyle.
        ''' </summary>
        Public Property HorizontalAlignment As String = "LeftAlign"
        Public Property EnableCanGrow As Boolean
        Public Property EnableCloseAtPageBreak As Boolean = True
        Public Property EnableKeepTogether As Boolean = True
        Public Property EnableSuppress As Boolean
        Public Property CssClass As String = ""
    End Class

    Public Class Border
        Public Property BackgroundColor As Color = Color.White
        Public Property BorderColor As Color = Color.Black
        Public Property LeftLineStyle As String = "NoLine"
        Public Property TopLineStyle As String = "NoLine"
        Public Property RightLineStyle As String = "NoLine"
        Public Property BottomLineStyle As String = "NoLine"
        Public Property HasDropShadow As Boolean
    End Class

    ''' <summary>Text in the stand-in's font: a fixed-width font of 9 points.</summary>
    Public Class TextObject
        Inherits ReportObject

        Public Sub New()
            MyBase.New(ReportObjectKind.TextObject)
        End Sub

        Protected Sub New(ByVal kind As ReportObjectKind)
            MyBase.New(kind)
        End Sub

        Friend Shared ReadOnly TextFont As New Font(FontFamily.GenericMonospace, 9)

        Public Property Text As String = ""
        Public Property Color As Color = Color.Black
        ''' <summary>
        ''' Settable in this stub; in the real engine the Font of a text or field object is
        ''' read-only and a new font is set through ApplyFont.
        ''' </summary>
        Public Property Font As Font = TextFont
    End Class

    Public Class FieldHeadingObject
        Inherits TextObject

        Public Sub New()
            MyBase.New(ReportObjectKind.FieldHeadingObject)
        End Sub

        Public Property FieldObjectName As String = ""
    End Class

    Public Class FieldObject
        Inherits ReportObject

        Public Sub New()
            MyBase.New(ReportObjectKind.FieldObject)
        End Sub

        Public Property DataSource As FieldDefinition
        Public Property Color As Color = Color.Black
        Public Property Font As Font = TextObject.TextFont
        Public ReadOnly Property FieldFormat As New FieldFormat
    End Class

    ''' <summary>How the stand-in writes values: dates yyyy-MM-dd HH:mm:ss, numbers with a point and no grouping.</summary>
    Public Class FieldFormat
        Public ReadOnly Property BooleanFormat As New BooleanFieldFormat
        Public ReadOnly Property CommonFormat As New CommonFieldFormat
        Public ReadOnly Property DateFormat As New DateFieldFormat
        Public ReadOnly Property DateTimeFormat As New DateTimeFieldFormat
        Public ReadOnly Property NumericFormat As New NumericFieldFormat
        Public ReadOnly Property TimeFormat As New TimeFieldFormat
    End Class

    Public Class BooleanFieldFormat
        Public Property OutputType As String = "TrueOrFalse"
    End Class

    Public Class CommonFieldFormat
        Public Property EnableSuppressIfDuplicated As Boolean
        Public Property EnableUseSystemDefaults As Boolean
    End Class

    Public Class DateFieldFormat
        Public Property DayFormat As String = "dd"
        Public Property MonthFormat As String = "MM"
        Public Property YearFormat As String = "yyyy"
    End Class

    Public Class TimeFieldFormat
        Public Property TimeBase As String = "24Hour"
        Public Property AMPMFormat As String = ""
        Public Property HourFormat As String = "HH"
        Public Property MinuteFormat As String = "mm"
        Public Property SecondFormat As String = "ss"
        Public Property AMString As String = "AM"
        Public Property PMString As String = "PM"
        Public Property HourMinuteSeparator As String = ":"
        Public Property MinuteSecondSeparator As String = ":"
    End Class

    Public Class DateTimeFieldFormat
        Public ReadOnly Property DateFormat As New DateFieldFormat
        Public ReadOnly Property TimeFormat As New TimeFieldFormat
        Public Property DateTimeSeparator As String = " "
    End Class

    Public Class NumericFieldFormat
        Public Property CurrencySymbolFormat As String = "NoSymbol"
        Public Property NegativeFormat As String = "LeadingMinus"
        Public Property DecimalPlaces As Integer = -1
        Public Property RoundingFormat As String = "NoRounding"
    End Class

    ' The object kinds below never occur in the stand-in's layout; they are here because the code reads them.

    Public Class DrawingObject
        Inherits ReportObject

        Protected Sub New(ByVal kind As ReportObjectKind)
            MyBase.New(kind)
        End Sub

        Public Property Bottom As Integer
        Public Property Right As Integer
        Public Property EndSectionName As String = ""
        Public Property EnableExtendToBottomOfSection As Boolean
        Public Property LineColor As Color = Color.Black
        Public Property LineStyle As String = "SingleLine"
        Public Property LineThickness As Integer = 20
    End Class

    Public Class BoxObject
        Inherits DrawingObject

        Public Sub New()
            MyBase.New(ReportObjectKind.BoxObject)
        End Sub

        Public Property FillColor As Color = Color.White
    End Class

    Public Class LineObject
        Inherits DrawingObject

        Public Sub New()
            MyBase.New(ReportObjectKind.LineObject)
        End Sub
    End Class

    Public Class BlobFieldObject
        Inherits ReportObject
        Public Sub New()
            MyBase.New(ReportObjectKind.BlobFieldObject)
        End Sub
    End Class

    Public Class ChartObject
        Inherits ReportObject
        Public Sub New()
            MyBase.New(ReportObjectKind.ChartObject)
        End Sub
    End Class

    Public Class CrossTabObject
        Inherits ReportObject
        Public Sub New()
            MyBase.New(ReportObjectKind.CrossTabObject)
        End Sub
    End Class

    Public Class FlashObject
        Inherits ReportObject
        Public Sub New()
            MyBase.New(ReportObjectKind.FlashObject)
        End Sub
    End Class

    Public Class GraphicObject
        Inherits ReportObject
        Public Sub New()
            MyBase.New(ReportObjectKind.GraphicObject)
        End Sub
    End Class

    Public Class MapObject
        Inherits ReportObject
        Public Sub New()
            MyBase.New(ReportObjectKind.MapObject)
        End Sub
    End Class

    Public Class OlapGridObject
        Inherits ReportObject
        Public Sub New()
            MyBase.New(ReportObjectKind.OlapGridObject)
        End Sub
    End Class

    Public Class PictureObject
        Inherits ReportObject
        Public Sub New()
            MyBase.New(ReportObjectKind.PictureObject)
        End Sub
    End Class

    Public Class SubreportObject
        Inherits ReportObject
        Private ReadOnly document As ReportDocument

        Friend Sub New(ByVal document As ReportDocument)
            MyBase.New(ReportObjectKind.SubreportObject)
            Me.document = document
        End Sub

        Public Property SubreportName As String = ""

        Public Function OpenSubreport(ByVal subreportName As String) As ReportDocument
            Return document.OpenSubreport(subreportName)
        End Function
    End Class

End Namespace
