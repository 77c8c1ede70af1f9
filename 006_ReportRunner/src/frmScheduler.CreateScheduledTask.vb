' Builds a Windows Task Scheduler task from the settings on the scheduler form and registers it.
' The task runs this same executable, passing the selected report's value as its argument.
' CreateScheduledTask first deletes any task with the same name. It then fills one TaskDefinition
' in order: run level, time limit, description, a single trigger chosen by the schedule radio
' buttons, priority and the exec action. It registers the definition under the chosen account and,
' for non-custom schedules, shows the next run time. Outcomes go through WriteLog, ShowError and
' ShowMessage, and the result comes back as a Boolean.
Imports System.IO
Imports DevComponents.DotNetBar
Imports Microsoft.Win32.TaskScheduler
Imports Singletons

Partial Public Class frmScheduler
    Inherits Office2007Form

#Region "Methods"


#Region "Task Scheduler Functions"

    ''' <summary>
    ''' Returns the registration outcome. On the normal path this is blnSuccess; after a failed
    ''' registration or an exception it is a flag-derived value from an early Return. Nothing is
    ''' written to the scheduler until one of the RegisterTaskDefinition calls runs, so any
    ''' exception before that point leaves no new task behind.
    ''' </summary>
    Private Function CreateScheduledTask() As Boolean

        ' The TaskService is disposed only by the Finally of the Try that starts further down.
        ' Code that runs before that Try, including the delete step, is not covered by it.
        Dim ts As TaskService = New TaskService()
        Dim tdDefinition As TaskDefinition = ts.NewTask()
        ' The same composed name is used to delete the old task, to register the new one and to
        ' find it again in RootFolder.Tasks. All three must therefore see this exact string, which
        ' is why the form text is trimmed here.
        Dim sTKnm As String = StringResources.GetString(354000) & Trim(Me.di_MyTaskName.Text)

        ' The name is logged before anything is changed, so the log records the attempt even if a
        ' later step fails.
        WriteLog(StringResources.GetString(362435) & sTKnm)

        'REMOVE THE TASK IF IT ALREADY EXISTS
        Try
            ' Deleting first lets the later registration start from a clean slate. Any exception
            ' here is swallowed, for example when no task of that name exists, so creation goes
            ' ahead either way.
            ts.RootFolder.DeleteTask(sTKnm, IntConstants.GetFlag(89212) <> 0)
        Catch ex As Exception
        End Try

        ' bRunWithHighestPrivileges is form state set elsewhere. When it is False, the principal
        ' keeps the run level it was created with.
        If bRunWithHighestPrivileges Then

            ' A failure to set the run level is shown and logged, but it does not stop the method.
            ' The task is then built without this setting.
            Try
                tdDefinition.Principal.RunLevel = CType(IntConstants.GetFlag(89216), TaskRunLevel)
            Catch ex As Exception
                ShowError(StringResources.GetString(362458) & ex.Message)
                WriteLog(StringResources.GetString(362732) & ex.Message)
            End Try

        End If

        ' Zero means the limit is left as it came with the new definition. For any other value,
        ' the hours are converted directly; for example, 3 becomes a TimeSpan of three hours.
        If intMaxExecutionTimeHours <> 0 Then

            ' As with the run level, an error here is reported but the task is still created.
            Try
                tdDefinition.Settings.ExecutionTimeLimit = TimeSpan.FromHours(intMaxExecutionTimeHours)
            Catch ex As Exception
                ShowError(StringResources.GetString(362882) & ex.Message)
                WriteLog(StringResources.GetString(363174) & ex.Message)
            End Try

        End If

        Try

            tdDefinition.RegistrationInfo.Author = StringResources.GetString(592)
            ' The description starts with one of two prefixes: strMireNiaCustom for a custom
            ' schedule, or strMireNiaWarning otherwise. A resource separator and the trimmed
            ' description text follow.
            If Me.radioButton_ScheduleCustom.Checked Then
                tdDefinition.RegistrationInfo.Description = strMireNiaCustom & StringResources.GetString(207922) & Trim(Me.di_TaskDescription.Text)
            Else
                tdDefinition.RegistrationInfo.Description = strMireNiaWarning & StringResources.GetString(207922) & Trim(Me.di_TaskDescription.Text)
            End If

            ' The end date stays DateTime.MinValue unless the end-date box is in the required
            ' state. Each trigger branch checks that box again before using the value.
            Dim dtExecutionStartDate As DateTime = DateTime.MinValue
            Dim dtExecutionEndDate As DateTime = DateTime.MinValue

            ' CDate parses the date text, a resource separator and the time text using the current
            ' culture. Text it cannot parse throws, and the outer Catch then reports the error
            ' without registering anything.
            dtExecutionStartDate = CDate(Me.dtInput_ExecutionStartDate.Text & StringResources.GetString(8566) & Me.dtInput_ExecutionStartTime.Text)

            If Me.checkBox_ExecutionEndDate.CheckState = IntConstants.GetFlag(89220) Then    'CHECK THAT END TIME IS PRESENT
                dtExecutionEndDate = CDate(Me.dtInput_ExecutionEndDate.Text & StringResources.GetString(8566) & Me.dtInput_ExecutionEndTime.Text)
            End If

            Dim blnSuccess As Boolean

            ' Exactly one branch of this chain adds a trigger, so the task gets at most one
            ' trigger. Single and custom schedules build the same kind of TimeTrigger; they differ
            ' only in the description prefix and in the message shown at the end.
            If Me.radioButton_ScheduleSingle.Checked Then

                ' A TimeTrigger fires once at StartBoundary, plus any repetitions set below.
                Dim datTrigger As TimeTrigger = New TimeTrigger()

                datTrigger.StartBoundary = dtExecutionStartDate
                If Me.checkBox_ExecutionEndDate.CheckState = IntConstants.GetFlag(89224) Then
                    datTrigger.EndBoundary = dtExecutionEndDate
                End If
                ' The enabled state comes from a flag, not from a control, so every schedule type
                ' sets it the same way.
                datTrigger.Enabled = IntConstants.GetFlag(89228) <> 0

                ' Repetition is set only when RepeatEvery is at least 1. Duration is always the
                ' interval times RepeatFor. For example, RepeatEvery 15 in the unit that matches
                ' the resource string, with RepeatFor 4, gives a 15-minute interval and a
                ' 60-minute duration.
                If Me.numericInput_RepeatEvery.Value >= 1 Then
                    ' Both sides are upper-cased, so the unit match ignores case. Any other unit
                    ' text takes the Else path.
                    If Me.comboBox_RepeatUnit.Text.ToUpper() = UCase(StringResources.GetString(247221)) Then
                        datTrigger.Repetition.Interval = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value))
                        datTrigger.Repetition.Duration = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value * Me.numericInput_RepeatFor.Value))
                    Else
                        ' For the other unit, RepeatEvery is scaled to minutes by a flag factor.
                        ' The interval and the duration each read their own flag, 89240 and 89244,
                        ' so the two factors are set independently.
                        datTrigger.Repetition.Interval = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value * IntConstants.GetFlag(89240)))
                        datTrigger.Repetition.Duration = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value * IntConstants.GetFlag(89244) * Me.numericInput_RepeatFor.Value))
                    End If
                End If

                tdDefinition.Triggers.Add(datTrigger)

            ElseIf Me.radioButton_ScheduleDay.Checked Then

                ' The day mask and interval given to the constructor are fixed by flags. The day
                ' mask is then replaced by the checkbox logic below, so the ticked days decide the
                ' final value.
                Dim dayTrigger As WeeklyTrigger = New WeeklyTrigger(CType(IntConstants.GetFlag(89248), DaysOfTheWeek), CShort(IntConstants.GetFlag(89252)))

                dayTrigger.StartBoundary = dtExecutionStartDate
                If Me.checkBox_ExecutionEndDate.CheckState = IntConstants.GetFlag(89256) Then
                    dayTrigger.EndBoundary = dtExecutionEndDate
                End If
                dayTrigger.Enabled = IntConstants.GetFlag(89260) <> 0

                If Me.numericInput_RepeatEvery.Value >= 1 Then
                    If Me.comboBox_RepeatUnit.Text.ToUpper() = UCase(StringResources.GetString(247221)) Then
                        dayTrigger.Repetition.Interval = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value))
                        dayTrigger.Repetition.Duration = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value * Me.numericInput_RepeatFor.Value))
                    Else
                        dayTrigger.Repetition.Interval = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value * IntConstants.GetFlag(89272)))
                        dayTrigger.Repetition.Duration = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value * IntConstants.GetFlag(89276) * Me.numericInput_RepeatFor.Value))
                    End If
                End If

                ' The day mask is rebuilt in a set order. It starts from a flag value; if Sunday
                ' is ticked, Sunday replaces that value instead of being ORed; each later ticked
                ' day is ORed in. For example, with Monday and Friday ticked and Sunday not, the
                ' result is the starting value OR Monday OR Friday.
                dayTrigger.DaysOfWeek = CType(IntConstants.GetFlag(89280), DaysOfTheWeek)
                If Me.checkBox_DayFrequencySunday.Checked Then
                    dayTrigger.DaysOfWeek = CType(IntConstants.GetFlag(89284), DaysOfTheWeek)
                End If
                If Me.checkBox_DayFrequencyMonday.Checked Then
                    dayTrigger.DaysOfWeek = dayTrigger.DaysOfWeek Or CType(IntConstants.GetFlag(89288), DaysOfTheWeek)
                End If
                If Me.checkBox_DayFrequencyTuesday.Checked Then
                    dayTrigger.DaysOfWeek = dayTrigger.DaysOfWeek Or CType(IntConstants.GetFlag(89292), DaysOfTheWeek)
                End If
                If Me.checkBox_DayFrequencyWednesday.Checked Then
                    dayTrigger.DaysOfWeek = dayTrigger.DaysOfWeek Or CType(IntConstants.GetFlag(89296), DaysOfTheWeek)
                End If
                If Me.checkBox_DayFrequencyThursday.Checked Then
                    dayTrigger.DaysOfWeek = dayTrigger.DaysOfWeek Or CType(IntConstants.GetFlag(89300), DaysOfTheWeek)
                End If
                If Me.checkBox_DayFrequencyFriday.Checked Then
                    dayTrigger.DaysOfWeek = dayTrigger.DaysOfWeek Or CType(IntConstants.GetFlag(89304), DaysOfTheWeek)
                End If
                If Me.checkBox_DayFrequencySaturday.Checked Then
                    dayTrigger.DaysOfWeek = dayTrigger.DaysOfWeek Or CType(IntConstants.GetFlag(89308), DaysOfTheWeek)
                End If

                tdDefinition.Triggers.Add(dayTrigger)

            ElseIf Me.radioButton_ScheduleWeek.Checked Then

                ' This branch follows the same steps as the daily one and reads the same weekday
                ' checkboxes. The schedules differ only in the flag values passed to the
                ' constructor and used for the masks.
                Dim weekTrigger As WeeklyTrigger = New WeeklyTrigger(CType(IntConstants.GetFlag(89312), DaysOfTheWeek), CShort(IntConstants.GetFlag(89316)))

                weekTrigger.StartBoundary = dtExecutionStartDate
                If Me.checkBox_ExecutionEndDate.CheckState = IntConstants.GetFlag(89320) Then
                    weekTrigger.EndBoundary = dtExecutionEndDate
                End If
                weekTrigger.Enabled = IntConstants.GetFlag(89324) <> 0

                If Me.numericInput_RepeatEvery.Value >= 1 Then
                    If Me.comboBox_RepeatUnit.Text.ToUpper() = UCase(StringResources.GetString(247221)) Then
                        weekTrigger.Repetition.Interval = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value))
                        weekTrigger.Repetition.Duration = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value * Me.numericInput_RepeatFor.Value))
                    Else
                        weekTrigger.Repetition.Interval = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value * IntConstants.GetFlag(89336)))
                        weekTrigger.Repetition.Duration = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value * IntConstants.GetFlag(89340) * Me.numericInput_RepeatFor.Value))
                    End If
                End If

                ' Same mask rule as the daily branch: a starting flag value, Sunday replacing it
                ' if ticked, and the other ticked days ORed in.
                weekTrigger.DaysOfWeek = CType(IntConstants.GetFlag(89344), DaysOfTheWeek)
                If Me.checkBox_DayFrequencySunday.Checked Then
                    weekTrigger.DaysOfWeek = CType(IntConstants.GetFlag(89348), DaysOfTheWeek)
                End If
                If Me.checkBox_DayFrequencyMonday.Checked Then
                    weekTrigger.DaysOfWeek = weekTrigger.DaysOfWeek Or CType(IntConstants.GetFlag(89352), DaysOfTheWeek)
                End If
                If Me.checkBox_DayFrequencyTuesday.Checked Then
                    weekTrigger.DaysOfWeek = weekTrigger.DaysOfWeek Or CType(IntConstants.GetFlag(89356), DaysOfTheWeek)
                End If
                If Me.checkBox_DayFrequencyWednesday.Checked Then
                    weekTrigger.DaysOfWeek = weekTrigger.DaysOfWeek Or CType(IntConstants.GetFlag(89360), DaysOfTheWeek)
                End If
                If Me.checkBox_DayFrequencyThursday.Checked Then
                    weekTrigger.DaysOfWeek = weekTrigger.DaysOfWeek Or CType(IntConstants.GetFlag(89364), DaysOfTheWeek)
                End If
                If Me.checkBox_DayFrequencyFriday.Checked Then
                    weekTrigger.DaysOfWeek = weekTrigger.DaysOfWeek Or CType(IntConstants.GetFlag(89368), DaysOfTheWeek)
                End If
                If Me.checkBox_DayFrequencySaturday.Checked Then
                    weekTrigger.DaysOfWeek = weekTrigger.DaysOfWeek Or CType(IntConstants.GetFlag(89372), DaysOfTheWeek)
                End If

                tdDefinition.Triggers.Add(weekTrigger)

            ElseIf Me.radioButton_ScheduleMonth.Checked Then

                ' The length of the trimmed monthly-days text chooses the trigger type. Text
                ' longer than the flag threshold gives a day-of-month MonthlyTrigger. Otherwise a
                ' MonthlyDOWTrigger is built from the weekday and week-of-month checkboxes.
                If Len(Trim(Me.di_MonthlyDays.Text)) > IntConstants.GetFlag(89376) Then

                    ' The day and month values given to the constructor are flag defaults.
                    ' MonthsOfYear is always replaced below. DaysOfMonth is replaced only when the
                    ' cleaned text is long enough.
                    Dim monthTrigger As MonthlyTrigger = New MonthlyTrigger(IntConstants.GetFlag(89380), CType(IntConstants.GetFlag(89384), MonthsOfTheYear))

                    monthTrigger.StartBoundary = dtExecutionStartDate
                    If Me.checkBox_ExecutionEndDate.CheckState = IntConstants.GetFlag(89388) Then
                        monthTrigger.EndBoundary = dtExecutionEndDate
                    End If
                    monthTrigger.Enabled = IntConstants.GetFlag(89392) <> 0

                    If Me.numericInput_RepeatEvery.Value >= 1 Then
                        If Me.comboBox_RepeatUnit.Text.ToUpper() = UCase(StringResources.GetString(247221)) Then
                            monthTrigger.Repetition.Interval = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value))
                            monthTrigger.Repetition.Duration = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value * Me.numericInput_RepeatFor.Value))
                        Else
                            monthTrigger.Repetition.Interval = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value * IntConstants.GetFlag(89404)))
                            monthTrigger.Repetition.Duration = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value * IntConstants.GetFlag(89408) * Me.numericInput_RepeatFor.Value))
                        End If
                    End If

                    ' The days text is turned into a delimited list of numbers. The steps run in
                    ' this order: strip a trailing marker, replace a lone special token, remove
                    ' several tokens, and convert one separator to the delimiter that
                    ' GetDelimitedValue and CountOccurrences read.
                    Dim strDaysOfMonth As String = Trim(Me.di_MonthlyDays.Text)

                    ' When the text ends with the resource marker, TrimEnd removes every trailing
                    ' copy of the flag character, not just one.
                    If Strings.Right(Trim(strDaysOfMonth), IntConstants.GetFlag(89412)) = StringResources.GetString(15098) Then
                        strDaysOfMonth = strDaysOfMonth.TrimEnd(ChrW(IntConstants.GetFlag(89428)))
                    End If

                    ' A text made up only of the 2195 token is logged and replaced with a resource
                    ' string, so the parsing below still has something to work on.
                    If Trim(strDaysOfMonth) = StringResources.GetString(2195) Then
                        WriteLog(StringResources.GetString(363356))
                        strDaysOfMonth = StringResources.GetString(363433)
                    End If

                    ' Upper-casing starts at the next line, so every later Replace, and the value
                    ' parsed from it, works on upper-case text. The 8566 separator is removed both
                    ' before and after the delimiter conversion.
                    strDaysOfMonth = Replace(strDaysOfMonth, StringResources.GetString(8566), "")
                    strDaysOfMonth = Replace(strDaysOfMonth.ToUpper(), StringResources.GetString(363442), "")
                    strDaysOfMonth = Replace(strDaysOfMonth.ToUpper(), StringResources.GetString(363449), "")
                    strDaysOfMonth = Replace(strDaysOfMonth.ToUpper(), StringResources.GetString(2195), "")
                    strDaysOfMonth = Replace(strDaysOfMonth.ToUpper(), StringResources.GetString(363454), "")
                    ' After this step, resource 1301 is the only separator between numbers. Both
                    ' array branches below split on it.
                    strDaysOfMonth = Replace(strDaysOfMonth, StringResources.GetString(15098), StringResources.GetString(1301))
                    strDaysOfMonth = Replace(strDaysOfMonth, StringResources.GetString(8566), "")

                    ' When the cleaned text is too short, neither branch runs. DaysOfMonth then
                    ' keeps the constructor's value.
                    If Len(strDaysOfMonth) > IntConstants.GetFlag(89436) Then
                        ' Shorter text fills a fixed array. Dim takes an upper bound, so the array
                        ' holds that flag value plus one element. A delimiter is appended so the
                        ' last number is followed by one like the others.
                        If Len(Trim(strDaysOfMonth)) <= IntConstants.GetFlag(89440) Then
                            Dim arrDays(IntConstants.GetFlag(89444)) As Integer
                            Dim intCounter As Integer = IntConstants.GetFlag(89452)
                            Dim intDay As Integer = IntConstants.GetFlag(89456)

                            strDaysOfMonth = strDaysOfMonth & StringResources.GetString(1301)

                            ' Each array index is read as the field at that index plus a flag
                            ' offset. CInt throws on a non-numeric piece, and the outer Catch then
                            ' reports it.
                            For intCounter = IntConstants.GetFlag(89464) To arrDays.Count() - IntConstants.GetFlag(89460)
                                intDay = CInt(GetDelimitedValue(strDaysOfMonth, intCounter + IntConstants.GetFlag(89468), StringResources.GetString(1301)))
                                arrDays(intCounter) = intDay
                            Next

                            monthTrigger.DaysOfMonth = arrDays
                        Else
                            ' Longer text sizes its array from the delimiter count. Because Dim
                            ' takes an upper bound, the length is the count minus the flag value
                            ' plus one. This branch does not append a trailing delimiter.
                            Dim arrDaysList(CountOccurrences(strDaysOfMonth, StringResources.GetString(1301)) - IntConstants.GetFlag(89476)) As Integer
                            Dim intIndex As Integer = IntConstants.GetFlag(89484)
                            Dim intDayValue As Integer = IntConstants.GetFlag(89488)

                            For intIndex = IntConstants.GetFlag(89496) To arrDaysList.Count() - IntConstants.GetFlag(89492)
                                intDayValue = CInt(GetDelimitedValue(strDaysOfMonth, intIndex + IntConstants.GetFlag(89500), StringResources.GetString(1301)))
                                arrDaysList(intIndex) = intDayValue
                            Next

                            monthTrigger.DaysOfMonth = arrDaysList
                        End If
                    End If

                    ' The month mask follows the same rule as the weekday mask. It starts from a
                    ' flag value; January, if ticked, replaces that value; every other ticked
                    ' month is ORed in.
                    monthTrigger.MonthsOfYear = CType(IntConstants.GetFlag(89508), MonthsOfTheYear)
                    If Me.checkBox_MonthFrequencyJanuary.Checked Then
                        monthTrigger.MonthsOfYear = CType(IntConstants.GetFlag(89512), MonthsOfTheYear)
                    End If
                    If Me.checkBox_MonthFrequencyFebruary.Checked Then
                        monthTrigger.MonthsOfYear = monthTrigger.MonthsOfYear Or CType(IntConstants.GetFlag(89516), MonthsOfTheYear)
                    End If
                    If Me.checkBox_MonthFrequencyMarch.Checked Then
                        monthTrigger.MonthsOfYear = monthTrigger.MonthsOfYear Or CType(IntConstants.GetFlag(89520), MonthsOfTheYear)
                    End If
                    If Me.checkBox_MonthFrequencyApril.Checked Then
                        monthTrigger.MonthsOfYear = monthTrigger.MonthsOfYear Or CType(IntConstants.GetFlag(89524), MonthsOfTheYear)
                    End If
                    If Me.checkBox_MonthFrequencyMay.Checked Then
                        monthTrigger.MonthsOfYear = monthTrigger.MonthsOfYear Or CType(IntConstants.GetFlag(89528), MonthsOfTheYear)
                    End If
                    If Me.checkBox_MonthFrequencyJune.Checked Then
                        monthTrigger.MonthsOfYear = monthTrigger.MonthsOfYear Or CType(IntConstants.GetFlag(89532), MonthsOfTheYear)
                    End If
                    If Me.checkBox_MonthFrequencyJuly.Checked Then
                        monthTrigger.MonthsOfYear = monthTrigger.MonthsOfYear Or CType(IntConstants.GetFlag(89536), MonthsOfTheYear)
                    End If
                    If Me.checkBox_MonthFrequencyAugust.Checked Then
                        monthTrigger.MonthsOfYear = monthTrigger.MonthsOfYear Or CType(IntConstants.GetFlag(89540), MonthsOfTheYear)
                    End If
                    If Me.checkBox_MonthFrequencySeptember.Checked Then
                        monthTrigger.MonthsOfYear = monthTrigger.MonthsOfYear Or CType(IntConstants.GetFlag(89544), MonthsOfTheYear)
                    End If
                    If Me.checkBox_MonthFrequencyOctober.Checked Then
                        monthTrigger.MonthsOfYear = monthTrigger.MonthsOfYear Or CType(IntConstants.GetFlag(89548), MonthsOfTheYear)
                    End If
                    If Me.checkBox_MonthFrequencyNovember.Checked Then
                        monthTrigger.MonthsOfYear = monthTrigger.MonthsOfYear Or CType(IntConstants.GetFlag(89552), MonthsOfTheYear)
                    End If
                    If Me.checkBox_MonthFrequencyDecember.Checked Then
                        monthTrigger.MonthsOfYear = monthTrigger.MonthsOfYear Or CType(IntConstants.GetFlag(89556), MonthsOfTheYear)
                    End If

                    ' This check reads the original control text, not the cleaned string. The 2195
                    ' token is stripped from the cleaned string during parsing, so this is the
                    ' only place where it changes the trigger.
                    If Me.di_MonthlyDays.Text.ToUpper().Contains(StringResources.GetString(2195)) Then
                        WriteLog(StringResources.GetString(363459))
                        monthTrigger.RunOnLastDayOfMonth = IntConstants.GetFlag(89560) <> 0
                    End If

                    tdDefinition.Triggers.Add(monthTrigger)

                Else

                    ' The weekday mask and the month mask given to the constructor are overwritten
                    ' below. The week value is overwritten only when at least one week box is
                    ' ticked.
                    Dim monthDOWTrigger As MonthlyDOWTrigger = New MonthlyDOWTrigger(CType(IntConstants.GetFlag(89564), DaysOfTheWeek), CType(IntConstants.GetFlag(89568), MonthsOfTheYear), CType(IntConstants.GetFlag(89572), WhichWeek))

                    monthDOWTrigger.StartBoundary = dtExecutionStartDate
                    If Me.checkBox_ExecutionEndDate.CheckState = IntConstants.GetFlag(89576) Then
                        monthDOWTrigger.EndBoundary = dtExecutionEndDate
                    End If
                    monthDOWTrigger.Enabled = IntConstants.GetFlag(89580) <> 0

                    If Me.numericInput_RepeatEvery.Value >= 1 Then
                        If Me.comboBox_RepeatUnit.Text.ToUpper() = UCase(StringResources.GetString(247221)) Then
                            monthDOWTrigger.Repetition.Interval = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value))
                            monthDOWTrigger.Repetition.Duration = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value * Me.numericInput_RepeatFor.Value))
                        Else
                            monthDOWTrigger.Repetition.Interval = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value * IntConstants.GetFlag(89592)))
                            monthDOWTrigger.Repetition.Duration = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value * IntConstants.GetFlag(89596) * Me.numericInput_RepeatFor.Value))
                        End If
                    End If

                    ' Same weekday-mask rule as the weekly triggers, applied to the day-of-week
                    ' monthly trigger.
                    monthDOWTrigger.DaysOfWeek = CType(IntConstants.GetFlag(89600), DaysOfTheWeek)
                    If Me.checkBox_DayFrequencySunday.Checked Then
                        monthDOWTrigger.DaysOfWeek = CType(IntConstants.GetFlag(89604), DaysOfTheWeek)
                    End If
                    If Me.checkBox_DayFrequencyMonday.Checked Then
                        monthDOWTrigger.DaysOfWeek = monthDOWTrigger.DaysOfWeek Or CType(IntConstants.GetFlag(89608), DaysOfTheWeek)
                    End If
                    If Me.checkBox_DayFrequencyTuesday.Checked Then
                        monthDOWTrigger.DaysOfWeek = monthDOWTrigger.DaysOfWeek Or CType(IntConstants.GetFlag(89612), DaysOfTheWeek)
                    End If
                    If Me.checkBox_DayFrequencyWednesday.Checked Then
                        monthDOWTrigger.DaysOfWeek = monthDOWTrigger.DaysOfWeek Or CType(IntConstants.GetFlag(89616), DaysOfTheWeek)
                    End If
                    If Me.checkBox_DayFrequencyThursday.Checked Then
                        monthDOWTrigger.DaysOfWeek = monthDOWTrigger.DaysOfWeek Or CType(IntConstants.GetFlag(89620), DaysOfTheWeek)
                    End If
                    If Me.checkBox_DayFrequencyFriday.Checked Then
                        monthDOWTrigger.DaysOfWeek = monthDOWTrigger.DaysOfWeek Or CType(IntConstants.GetFlag(89624), DaysOfTheWeek)
                    End If
                    If Me.checkBox_DayFrequencySaturday.Checked Then
                        monthDOWTrigger.DaysOfWeek = monthDOWTrigger.DaysOfWeek Or CType(IntConstants.GetFlag(89628), DaysOfTheWeek)
                    End If

                    'Weeks of the month  -- WhichWeek-  Specifies that the trigger should fire only in the specified week.

                    Dim wwWeeks As WhichWeek = CType(0, WhichWeek)
                    If Me.checkBox_MonthlyWeekOne.Checked Then
                        ' Each ticked week is ORed in, so several weeks can be combined.
                        ' With none ticked, the value from the constructor stays.
                        wwWeeks = wwWeeks Or CType(IntConstants.GetFlag(89632), WhichWeek)
                    End If
                    If Me.checkBox_MonthlyWeekTwo.Checked Then
                        wwWeeks = wwWeeks Or CType(IntConstants.GetFlag(89636), WhichWeek)
                    End If
                    If Me.checkBox_MonthlyWeekThree.Checked Then
                        wwWeeks = wwWeeks Or CType(IntConstants.GetFlag(89640), WhichWeek)
                    End If
                    If Me.checkBox_MonthlyWeekFour.Checked Then
                        wwWeeks = wwWeeks Or CType(IntConstants.GetFlag(89644), WhichWeek)
                    End If
                    If Me.checkBox_MonthlyWeekFive.Checked Then
                        wwWeeks = wwWeeks Or CType(IntConstants.GetFlag(89648), WhichWeek)
                    End If
                    If wwWeeks <> CType(0, WhichWeek) Then
                        monthDOWTrigger.WeeksOfMonth = wwWeeks
                    End If

                    ' Same month-mask rule as the day-of-month trigger.
                    monthDOWTrigger.MonthsOfYear = CType(IntConstants.GetFlag(89652), MonthsOfTheYear)
                    If Me.checkBox_MonthFrequencyJanuary.Checked Then
                        monthDOWTrigger.MonthsOfYear = CType(IntConstants.GetFlag(89656), MonthsOfTheYear)
                    End If
                    If Me.checkBox_MonthFrequencyFebruary.Checked Then
                        monthDOWTrigger.MonthsOfYear = monthDOWTrigger.MonthsOfYear Or CType(IntConstants.GetFlag(89660), MonthsOfTheYear)
                    End If
                    If Me.checkBox_MonthFrequencyMarch.Checked Then
                        monthDOWTrigger.MonthsOfYear = monthDOWTrigger.MonthsOfYear Or CType(IntConstants.GetFlag(89664), MonthsOfTheYear)
                    End If
                    If Me.checkBox_MonthFrequencyApril.Checked Then
                        monthDOWTrigger.MonthsOfYear = monthDOWTrigger.MonthsOfYear Or CType(IntConstants.GetFlag(89668), MonthsOfTheYear)
                    End If
                    If Me.checkBox_MonthFrequencyMay.Checked Then
                        monthDOWTrigger.MonthsOfYear = monthDOWTrigger.MonthsOfYear Or CType(IntConstants.GetFlag(89672), MonthsOfTheYear)
                    End If
                    If Me.checkBox_MonthFrequencyJune.Checked Then
                        monthDOWTrigger.MonthsOfYear = monthDOWTrigger.MonthsOfYear Or CType(IntConstants.GetFlag(89676), MonthsOfTheYear)
                    End If
                    If Me.checkBox_MonthFrequencyJuly.Checked Then
                        monthDOWTrigger.MonthsOfYear = monthDOWTrigger.MonthsOfYear Or CType(IntConstants.GetFlag(89680), MonthsOfTheYear)
                    End If
                    If Me.checkBox_MonthFrequencyAugust.Checked Then
                        monthDOWTrigger.MonthsOfYear = monthDOWTrigger.MonthsOfYear Or CType(IntConstants.GetFlag(89684), MonthsOfTheYear)
                    End If
                    If Me.checkBox_MonthFrequencySeptember.Checked Then
                        monthDOWTrigger.MonthsOfYear = monthDOWTrigger.MonthsOfYear Or CType(IntConstants.GetFlag(89688), MonthsOfTheYear)
                    End If
                    If Me.checkBox_MonthFrequencyOctober.Checked Then
                        monthDOWTrigger.MonthsOfYear = monthDOWTrigger.MonthsOfYear Or CType(IntConstants.GetFlag(89692), MonthsOfTheYear)
                    End If
                    If Me.checkBox_MonthFrequencyNovember.Checked Then
                        monthDOWTrigger.MonthsOfYear = monthDOWTrigger.MonthsOfYear Or CType(IntConstants.GetFlag(89696), MonthsOfTheYear)
                    End If
                    If Me.checkBox_MonthFrequencyDecember.Checked Then
                        monthDOWTrigger.MonthsOfYear = monthDOWTrigger.MonthsOfYear Or CType(IntConstants.GetFlag(89700), MonthsOfTheYear)
                    End If

                    tdDefinition.Triggers.Add(monthDOWTrigger)

                End If

            ElseIf Me.radioButton_ScheduleCustom.Checked Then

                ' A custom schedule uses a plain TimeTrigger with the same start, end and
                ' repetition rules as the single-run branch.
                Dim customTrigger As TimeTrigger = New TimeTrigger()

                customTrigger.StartBoundary = dtExecutionStartDate
                If Me.checkBox_ExecutionEndDate.CheckState = IntConstants.GetFlag(89704) Then
                    customTrigger.EndBoundary = dtExecutionEndDate
                End If
                customTrigger.Enabled = IntConstants.GetFlag(89708) <> 0

                If Me.numericInput_RepeatEvery.Value >= 1 Then
                    If Me.comboBox_RepeatUnit.Text.ToUpper() = UCase(StringResources.GetString(247221)) Then
                        customTrigger.Repetition.Interval = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value))
                        customTrigger.Repetition.Duration = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value * Me.numericInput_RepeatFor.Value))
                    Else
                        customTrigger.Repetition.Interval = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value * IntConstants.GetFlag(89720)))
                        customTrigger.Repetition.Duration = TimeSpan.FromMinutes(CDbl(Me.numericInput_RepeatEvery.Value * IntConstants.GetFlag(89724) * Me.numericInput_RepeatFor.Value))
                    End If
                End If

                tdDefinition.Triggers.Add(customTrigger)

            End If

            ' A failure to set the priority is only logged. It is not shown to the user and does
            ' not stop registration.
            Try
                If Me.checkBox_HighPriority.Checked Then
                    WriteLog(StringResources.GetString(363560))
                    tdDefinition.Settings.Priority = CType(IntConstants.GetFlag(89728), ProcessPriorityClass)
                Else
                    WriteLog(StringResources.GetString(363631))
                    tdDefinition.Settings.Priority = CType(IntConstants.GetFlag(89732), ProcessPriorityClass)
                End If
            Catch ex As Exception
                WriteLog(StringResources.GetString(363714))
            End Try

            ' The log records the report value and the user ID before the action is added, so a
            ' failed registration can be traced to its inputs.
            WriteLog(StringResources.GetString(363811) & CStr(jnDataView.Item(Me.comboBox_Report.SelectedIndex)(StringResources.GetString(361641))) & StringResources.GetString(267560) & Trim(Me.di_SchedulerUserID.Text) & StringResources.GetString(26850))

            ' The action runs this executable with the selected report row's column value as its
            ' argument, in the executable's own folder. The row is looked up by the combo box's
            ' SelectedIndex, so the combo items and jnDataView rows must stay in the same order.
            tdDefinition.Actions.Add(New ExecAction(Application.ExecutablePath, CStr(jnDataView.Item(Me.comboBox_Report.SelectedIndex)(StringResources.GetString(361641))), Path.GetDirectoryName(Application.ExecutablePath)))

            ' This is the default result. On the run-as-user path it is kept unless registration
            ' fails and the method returns early.
            blnSuccess = IntConstants.GetFlag(89760) <> 0

            ' The password is passed only when it is non-blank. Without one, the call passes
            ' Nothing and uses a different logon-type flag.
            If Me.radioButton_RunAsUser.Checked Then

                Try
                    If Trim(Me.di_SchedulerPassword.Text) <> "" Then
                        ts.RootFolder.RegisterTaskDefinition(sTKnm, tdDefinition, CType(IntConstants.GetFlag(89768), TaskCreation), Trim(Me.di_SchedulerUserID.Text), Trim(Me.di_SchedulerPassword.Text), CType(IntConstants.GetFlag(89772), TaskLogonType), Nothing)
                    Else
                        ts.RootFolder.RegisterTaskDefinition(sTKnm, tdDefinition, CType(IntConstants.GetFlag(89776), TaskCreation), Trim(Me.di_SchedulerUserID.Text), Nothing, CType(IntConstants.GetFlag(89780), TaskLogonType), Nothing)
                    End If

                    ' The entered ID and password are stored in g only after registration
                    ' succeeds. They are stored untrimmed, although the trimmed values were used
                    ' to register.
                    g.gSaveSchedulerID = Me.di_SchedulerUserID.Text
                    g.gSaveSchedulerPW = Me.di_SchedulerPassword.Text

                Catch ex As Exception

                    ' The message depends on whether a password was entered. The early Return
                    ' still passes through the Finally, which disposes the TaskService.
                    If Trim(Me.di_SchedulerPassword.Text) = "" Then
                        ShowMessage(StringResources.GetString(363844))
                    Else
                        ShowMessage(StringResources.GetString(364138) & ex.Message & StringResources.GetString(364241))
                    End If

                    WriteLog(StringResources.GetString(364551) & ex.Message)
                    Return IntConstants.GetFlag(89788) <> 0
                End Try

            End If

            ' The current-user path makes up to three attempts in order: the entered user ID, then
            ' a fixed resource account name, then no user. Each later attempt runs only if
            ' blnSuccess is still False after the one before it.
            If Me.radioButton_RunAsCurrentUser.Checked Then

                Try
                    ' This call passes the user ID untrimmed, unlike the other registration calls.
                    ts.RootFolder.RegisterTaskDefinition(sTKnm, tdDefinition, CType(IntConstants.GetFlag(89792), TaskCreation), Me.di_SchedulerUserID.Text, Nothing, CType(IntConstants.GetFlag(89796), TaskLogonType), Nothing)
                    blnSuccess = IntConstants.GetFlag(89800) <> 0
                Catch ex As Exception
                    WriteLog(StringResources.GetString(364630) & Trim(Me.di_SchedulerUserID.Text) & StringResources.GetString(364705))
                    blnSuccess = IntConstants.GetFlag(89804) <> 0
                End Try

                If Not blnSuccess Then
                    Try
                        ' The second attempt uses a fixed account name from resources. A success
                        ' here is shown to the user so they know which account the task now runs
                        ' under.
                        ts.RootFolder.RegisterTaskDefinition(sTKnm, tdDefinition, CType(IntConstants.GetFlag(89808), TaskCreation), StringResources.GetString(364722), Nothing, CType(IntConstants.GetFlag(89812), TaskLogonType), Nothing)
                        ShowMessage(StringResources.GetString(364735) & Trim(Me.di_SchedulerUserID.Text) & StringResources.GetString(364804))
                        blnSuccess = IntConstants.GetFlag(89816) <> 0
                    Catch ex As Exception
                        WriteLog(StringResources.GetString(364948))
                        blnSuccess = IntConstants.GetFlag(89820) <> 0
                    End Try
                End If

                If Not blnSuccess Then
                    Try
                        ' The last attempt passes Nothing for the user. Only a failure here
                        ' returns early, after logging and showing a message.
                        ts.RootFolder.RegisterTaskDefinition(sTKnm, tdDefinition, CType(IntConstants.GetFlag(89824), TaskCreation), Nothing, Nothing, CType(IntConstants.GetFlag(89828), TaskLogonType), Nothing)
                        ShowMessage(StringResources.GetString(364735) & Trim(Me.di_SchedulerUserID.Text) & StringResources.GetString(365067))
                        blnSuccess = IntConstants.GetFlag(89832) <> 0
                    Catch ex As Exception
                        WriteLog(StringResources.GetString(365166))
                        blnSuccess = IntConstants.GetFlag(89836) <> 0
                        WriteLog(StringResources.GetString(364551) & ex.Message)
                        ShowMessage(StringResources.GetString(365263))
                        Return IntConstants.GetFlag(89840) <> 0
                    End Try
                End If

            End If

            ' Custom schedules only confirm the task name. The other schedule types look up the
            ' registered task to show its next run time.
            If Me.radioButton_ScheduleCustom.Checked Then

                ShowMessage(StringResources.GetString(365717) & sTKnm & StringResources.GetString(365788))

            Else

                ' The task is found again by its trimmed name. Only the first match is used,
                ' because the loop exits there.
                For Each oTaskX As Microsoft.Win32.TaskScheduler.Task In ts.RootFolder.Tasks

                    If Trim(oTaskX.Name) = sTKnm Then

                        ' Run times from now until a fixed number of days ahead, capped in
                        ' count. If no run time falls in that window, nothing is shown.
                        Dim RTSchedule As DateTime() = oTaskX.GetRunTimes(Now, Now.Add(TimeSpan.FromDays(IntConstants.GetIntFactor(89848))), CUInt(IntConstants.GetFlag(89856)))

                        ' Length must exceed both flag indices so that both elements exist. The
                        ' date comes from one element and the time from the other, so the two can
                        ' come from different run times if the indices differ.
                        If RTSchedule.Length > IntConstants.GetFlag(89872) AndAlso RTSchedule.Length > IntConstants.GetFlag(89884) Then
                            ShowMessage(StringResources.GetString(366254) & RTSchedule(IntConstants.GetFlag(89872)).ToShortDateString() & StringResources.GetString(366375) & RTSchedule(IntConstants.GetFlag(89884)).ToShortTimeString() & StringResources.GetString(366384))
                        End If
                        Exit For

                    End If

                Next

            End If

            ' This return is reached on every success path, and also when neither account radio
            ' button led to an early return.
            Return blnSuccess

        Catch ex As Exception

            ' The exception message is upper-cased and checked against three resource phrases.
            ' When any of them matches, an extra hint is added to both the log entry and the error
            ' shown.
            If ex.Message.ToUpper().Contains(UCase(StringResources.GetString(366534))) Or ex.Message.ToUpper().Contains(UCase(StringResources.GetString(366543))) Or ex.Message.ToUpper().Contains(UCase(StringResources.GetString(366560))) Then
                WriteLog(StringResources.GetString(364551) & ex.Message & StringResources.GetString(366571))
                ShowError(StringResources.GetString(364551) & ex.Message & StringResources.GetString(366903))
            Else
                WriteLog(StringResources.GetString(364551) & ex.Message)
                ShowError(StringResources.GetString(364551) & ex.Message)
            End If

            ' Every exception from the main block ends here with a flag-derived result, after
            ' being logged and shown.
            Return IntConstants.GetFlag(89892) <> 0

        Finally
            ' Runs on every exit from the main Try, including the early Returns after failed
            ' registration, so the scheduler connection is released.
            ts.Dispose()
        End Try

    End Function

#End Region


#End Region

End Class
