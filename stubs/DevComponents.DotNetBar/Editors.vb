' Stands in for the DotNetBar controls: the editors (combo items, date input, input buttons), each a plain WinForms
' control or a holder of what the code sets.
Imports System.ComponentModel
Imports DevComponents.DotNetBar

Namespace DevComponents.Editors

    ''' <summary>An entry of a ComboBoxEx: a text (what the box shows) and an optional image.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class ComboItem
        Inherits Component

        Public Sub New()
        End Sub

        Public Sub New(text As String)
            Me.Text = text
        End Sub

        Public Property Text As String = ""
        Public Property Image As Image
        Public Property Tag As Object
        Public Property Value As Object
        Public Property Visible As Boolean = True
        Public Property ForeColor As Color
        Public Property FontStyle As FontStyle
        Public Property TextAlignment As StringAlignment
        Public Property TextLineAlignment As StringAlignment

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Enum eDateTimePickerFormat
        [Long]
        [Short]
        ShortTime
        LongTime
        Custom
    End Enum

    ''' <summary>The small button that a text box can show at its right; its click raises the control's button event.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class InputButtonSettings

        Private _visible As Boolean
        Private _text As String = ""
        Private _image As Image
        Friend Changed As Action

        Public Property Shortcut As eShortcut
        Public Property Symbol As String = ""
        Public Property Anchor As AnchorStyles
        Public Property Tooltip As String = ""

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property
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
        Public ReadOnly Property CommandsBackgroundStyle As New ElementStyle()
    End Class

    ''' <summary>A date and time input: a date picker with the settings of the styled one.</summary>
    Public Class DateTimeInput
        Inherits DateTimePicker

        Private ReadOnly _backgroundStyle As New ElementStyle()
        Private ReadOnly _buttonDropDown As New InputButtonSettings() With {.Visible = True}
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
        Public Property Style As eDotNetBarStyle

        Public Shadows Property Format As eDateTimePickerFormat
            Get
                Return _format
            End Get
            Set(value As eDateTimePickerFormat)
                _format = value
                Select Case value
                    Case eDateTimePickerFormat.Long : MyBase.Format = DateTimePickerFormat.Long
                    Case eDateTimePickerFormat.Short : MyBase.Format = DateTimePickerFormat.Short
                    Case eDateTimePickerFormat.Custom : MyBase.Format = DateTimePickerFormat.Custom
                    Case eDateTimePickerFormat.ShortTime
                        MyBase.Format = DateTimePickerFormat.Custom
                        CustomFormat = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortTimePattern
                    Case Else : MyBase.Format = DateTimePickerFormat.Time
                End Select
            End Set
        End Property
    End Class

End Namespace
