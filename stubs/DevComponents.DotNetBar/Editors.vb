' Stands in for the DotNetBar controls: the editors (combo items, date input, input buttons), each a plain WinForms
' control or a holder of what the code sets.
Imports System.ComponentModel
Imports DevComponents.DotNetBar

Namespace DevComponents.Editors

    ''' <summary>An entry of a ComboBoxEx: a text (what the box shows) and an optional image.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class ComboItem
        Inherits Component

        Public Property Text As String = ""
        Public Property Image As Image
        Public Property Visible As Boolean = True

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Enum eDateTimePickerFormat
        [Long]
        [Short]
    End Enum

    ''' <summary>The settings of a small button that an input control can show at its right (held only).</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class InputButtonSettings
        Public Property Visible As Boolean
        Public Property Text As String = ""
        Public Property Image As Image
        Public Property Tooltip As String = ""
        Public Property Shortcut As eShortcut
        Public Property Symbol As String = ""
        Public Property Anchor As AnchorStyles
    End Class

End Namespace

Namespace DevComponents.Editors.DateTimeAdv

    ''' <summary>The month calendar that drops down from a date input; its settings are held only.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class MonthCalendarItem
        Public Property AnnuallyMarkedDates As Date() = New Date() {}
        Public Property MarkedDates As Date() = New Date() {}
        Public Property MonthlyMarkedDates As Date() = New Date() {}
        Public Property WeeklyMarkedDays As DayOfWeek() = New DayOfWeek() {}
        Public Property DisplayMonth As Date
        Public ReadOnly Property BackgroundStyle As New ElementStyle()
        Public ReadOnly Property NavigationBackgroundStyle As New ElementStyle()
    End Class

    ''' <summary>A date and time input: a date picker with the settings of the styled one.</summary>
    Public Class DateTimeInput
        Inherits DateTimePicker

        Private ReadOnly _backgroundStyle As New ElementStyle()
        Private ReadOnly _buttonDropDown As New InputButtonSettings()
        Private ReadOnly _monthCalendar As New MonthCalendarItem()
        Private _format As eDateTimePickerFormat = eDateTimePickerFormat.Short

        Public ReadOnly Property BackgroundStyle As ElementStyle
            Get
                Return _backgroundStyle
            End Get
        End Property

        Public ReadOnly Property ButtonDropDown As InputButtonSettings
            Get
                Return _buttonDropDown
            End Get
        End Property

        Public ReadOnly Property MonthCalendar As MonthCalendarItem
            Get
                Return _monthCalendar
            End Get
        End Property

        Public Property IsPopupCalendarOpen As Boolean

        Public Shadows Property Format As eDateTimePickerFormat
            Get
                Return _format
            End Get
            Set(value As eDateTimePickerFormat)
                _format = value
                MyBase.Format = If(value = eDateTimePickerFormat.Long, DateTimePickerFormat.Long, DateTimePickerFormat.Short)
            End Set
        End Property
    End Class

End Namespace
