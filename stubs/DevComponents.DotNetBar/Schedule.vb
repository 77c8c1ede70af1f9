' Stands in for the DotNetBar controls: the schedule calendar view, here a plain month calendar.
Namespace DevComponents.DotNetBar.Schedule

    Public Enum eCalendarView
        None
        Month
    End Enum

    ''' <summary>A calendar of appointments; shows a month calendar and holds the chosen view.</summary>
    Public Class CalendarView
        Inherits MonthCalendar

        Public Property SelectedView As eCalendarView = eCalendarView.Month
    End Class

End Namespace
