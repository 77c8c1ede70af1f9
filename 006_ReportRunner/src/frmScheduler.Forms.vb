' The small windows the scheduler window opens by their default instances (frmScheduler.TaskCalendar.vb): the task calendar
' (the task's run times marked on a month calendar), the wait window shown while it is built, and the repeat
' window that shows the repeat settings.
Imports DevComponents.DotNetBar.Schedule

''' <summary>
''' The caller fills strTaskDescription and jnArraySchedulerDates before showing the window. The
''' Load handler copies them into the label, the bolded dates and the run-time list, so values set
''' after Load do not show.
''' </summary>
Friend Class FormTaskCalendar
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend strTaskDescription As String = ""
    ''' <summary>
    ''' Starts as an empty array, so a window shown without dates lists nothing and skips the
    ''' SetDate call in Load.
    ''' </summary>
    Friend jnArraySchedulerDates As Date() = New Date() {}
    Friend WithEvents MonthCalendar1 As New CalendarView()
    Friend WithEvents LabelDescription As New DevComponents.DotNetBar.LabelX()
    Friend WithEvents ListBoxRunTimes As New ListBox()

    Public Sub New()
        Me.MonthCalendar1.Dock = DockStyle.Top
        Me.MonthCalendar1.CalendarDimensions = New Size(3, 1)
        Me.LabelDescription.Dock = DockStyle.Top
        Me.ListBoxRunTimes.Dock = DockStyle.Fill
        ' Docked controls lay out from the last added back to the first. MonthCalendar1 therefore
        ' takes the top edge, the label sits under it, and the list, added first, fills what is
        ' left.
        Me.Controls.Add(Me.ListBoxRunTimes)
        Me.Controls.Add(Me.LabelDescription)
        Me.Controls.Add(Me.MonthCalendar1)
        Me.ClientSize = New Size(720, 420)
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub

    Private Sub FormTaskCalendar_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.LabelDescription.Text = strTaskDescription
        Me.MonthCalendar1.BoldedDates = jnArraySchedulerDates
        Me.ListBoxRunTimes.Items.Clear()
        For Each dtRun As Date In jnArraySchedulerDates
            ' Each entry is the weekday name, a space, then the short date and time of the current
            ' culture from the "g" format.
            Me.ListBoxRunTimes.Items.Add(dtRun.ToString("dddd") & " " & dtRun.ToString("g"))
        Next
        ' With no dates the calendar keeps its own date. Otherwise it moves to the array's first
        ' element, which is not sorted here, so the first element need not be the earliest.
        If jnArraySchedulerDates.Length > 0 Then Me.MonthCalendar1.SetDate(jnArraySchedulerDates(0))
    End Sub
End Class

Friend Class FormPleaseWait
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents LabelMessage As New DevComponents.DotNetBar.LabelX()
    Friend WithEvents LabelLimitWarning As New DevComponents.DotNetBar.LabelX()

    Public Sub New()
        Me.LabelMessage.Dock = DockStyle.Fill
        Me.LabelLimitWarning.Dock = DockStyle.Bottom
        Me.LabelLimitWarning.Text = "Only the first run times are shown."
        ' Stays hidden until the caller sets Visible, so by default only the message shows.
        Me.LabelLimitWarning.Visible = False
        ' The bottom label is added second, so it docks first and the message fills the space
        ' above it.
        Me.Controls.Add(Me.LabelMessage)
        Me.Controls.Add(Me.LabelLimitWarning)
        Me.ClientSize = New Size(360, 80)
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Please wait"
    End Sub
End Class

Friend Class FormScheduleRepeats
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents LabelResults As New DevComponents.DotNetBar.LabelX()

    Public Sub New()
        Me.LabelResults.Dock = DockStyle.Fill
        Me.Controls.Add(Me.LabelResults)
        Me.ClientSize = New Size(360, 120)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Repeat"
    End Sub
End Class
