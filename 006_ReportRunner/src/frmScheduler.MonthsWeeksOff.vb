' Drives three groups of scheduler checkboxes: months, weeks of the month and days of the week.
' MonthsOff and WeeksOff clear their group and set its Enabled state to the flag, while DaysOn
' checks every day box and sets Enabled the same way. Each of these three routines first tests one
' lead box and does nothing when that box already matches the target. MonthsSet checks or unchecks
' all twelve month boxes and leaves their Enabled state as it is.
Partial Public Class frmScheduler
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Scheduler Interface Events"

    ''' <summary>
    ''' The lead box is Check_MonthsElection, and the block runs unless it is unchecked and its
    ''' Enabled already equals bShow. For example, with bShow False, an unchecked and disabled
    ''' Election box means no change. A checked Election box, or one that is still enabled, means
    ''' the whole group is cleared and disabled.
    ''' </summary>
    Private Sub MonthsOff(ByVal bShow As Boolean)
        If Not (Check_MonthsElection.Checked = False And Check_MonthsElection.Enabled = bShow) Then
            Check_MonthsPerform.Checked = False
            Check_MonthsElection.Checked = False
            Check_MonthsJanuary.Checked = False
            Check_MonthsFebruary.Checked = False
            Check_MonthsMarch.Checked = False
            Check_MonthsApril.Checked = False
            Check_MonthsMay.Checked = False
            Check_MonthsJune.Checked = False
            Check_MonthsJuly.Checked = False
            Check_MonthsAugust.Checked = False
            Check_MonthsSeptember.Checked = False
            Check_MonthsOctober.Checked = False
            Check_MonthsNovember.Checked = False
            Check_MonthsDecember.Checked = False
            ' Check_MonthsQuarterLast and Check_MonthssemiAnnually only get Enabled set here.
            ' Their Checked values stay as they were.
            Check_MonthsQuarterLast.Enabled = bShow
            Check_MonthssemiAnnually.Enabled = bShow
            Check_MonthsPerform.Enabled = bShow
            Check_MonthsElection.Enabled = bShow
            Check_MonthsJanuary.Enabled = bShow
            Check_MonthsFebruary.Enabled = bShow
            Check_MonthsMarch.Enabled = bShow
            Check_MonthsApril.Enabled = bShow
            Check_MonthsMay.Enabled = bShow
            Check_MonthsJune.Enabled = bShow
            Check_MonthsJuly.Enabled = bShow
            Check_MonthsAugust.Enabled = bShow
            Check_MonthsSeptember.Enabled = bShow
            Check_MonthsOctober.Enabled = bShow
            Check_MonthsNovember.Enabled = bShow
            Check_MonthsDecember.Enabled = bShow
        End If
    End Sub

    ''' <summary>
    ''' Unlike MonthsOff there is no guard, so all twelve calls run on every use. The value goes to
    ''' Dynamic.SetCheckChecked, and Enabled is not touched.
    ''' </summary>
    Private Sub MonthsSet(ByVal bValue As Boolean)
        Dynamic.SetCheckChecked(Check_MonthsJanuary, bValue)
        Dynamic.SetCheckChecked(Check_MonthsFebruary, bValue)
        Dynamic.SetCheckChecked(Check_MonthsMarch, bValue)
        Dynamic.SetCheckChecked(Check_MonthsApril, bValue)
        Dynamic.SetCheckChecked(Check_MonthsMay, bValue)
        Dynamic.SetCheckChecked(Check_MonthsJune, bValue)
        Dynamic.SetCheckChecked(Check_MonthsJuly, bValue)
        Dynamic.SetCheckChecked(Check_MonthsAugust, bValue)
        Dynamic.SetCheckChecked(Check_MonthsSeptember, bValue)
        Dynamic.SetCheckChecked(Check_MonthsOctober, bValue)
        Dynamic.SetCheckChecked(Check_MonthsNovember, bValue)
        Dynamic.SetCheckChecked(Check_MonthsDecember, bValue)
    End Sub
    Private Sub WeeksOff(ByVal bShow As Boolean)
        ' Check_WeeksOn is the lead box, and the test works the same way as in MonthsOff.
        If Not (Check_WeeksOn.Checked = False And Check_WeeksOn.Enabled = bShow) Then
            Check_WeeksOn.Checked = False
            Check_WeeksFirst.Checked = False
            Check_WeeksSecond.Checked = False
            Check_WeeksThird.Checked = False
            Check_WeeksFourth.Checked = False
            Check_WeeksLast.Checked = False
            Check_WeeksLastDay.Checked = False
            Check_WeeksOn.Enabled = bShow
            Check_WeeksFirst.Enabled = bShow
            Check_WeeksSecond.Enabled = bShow
            Check_WeeksThird.Enabled = bShow
            Check_WeeksFourth.Enabled = bShow
            Check_WeeksLast.Enabled = bShow
            Check_WeeksLastDay.Enabled = bShow
        End If
    End Sub
    Private Sub DaysOn(ByVal bShow As Boolean)
        ' Here the target is checked rather than cleared, so work is skipped only when
        ' Check_DaysOn is already checked and its Enabled equals bShow. Check_DaysOn1 is set along
        ' with the rest but is not part of that test.
        If Not (Check_DaysOn.Checked = True And Check_DaysOn.Enabled = bShow) Then
            Check_DaysOn1.Checked = True
            Check_DaysOn.Checked = True
            Check_DaysSunday.Checked = True
            Check_DaysMonday.Checked = True
            Check_DaysTuesday.Checked = True
            Check_DaysWednesday.Checked = True
            Check_DaysThursday.Checked = True
            Check_DaysFriday.Checked = True
            Check_DaysSaturday.Checked = True
            Check_DaysOn1.Enabled = bShow
            Check_DaysOn.Enabled = bShow
            Check_DaysSunday.Enabled = bShow
            Check_DaysMonday.Enabled = bShow
            Check_DaysTuesday.Enabled = bShow
            Check_DaysWednesday.Enabled = bShow
            Check_DaysThursday.Enabled = bShow
            Check_DaysFriday.Enabled = bShow
            Check_DaysSaturday.Enabled = bShow
        End If
    End Sub
#End Region

End Class
