' Resets and toggles the scheduler form's day, month and week checkboxes. ClearAllSchedulerValues
' blanks every selection along with the weekday text. DaysOff shows or hides the day-picking
' group. DaysSet and WeeksSet check or uncheck a whole group at once.
Partial Public Class frmScheduler
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Methods"
#Region "Weeks And Weeksday"

    ''' <summary>
    ''' CheckState is reset before Checked, so a box left in the indeterminate third state also ends
    ''' unchecked, not only those whose Checked flag was true.
    ''' </summary>
    Private Sub ClearAllSchedulerValues()
        chkDaySun.CheckState = CheckState.Unchecked
        chkDayMon.CheckState = CheckState.Unchecked
        chkDayTue.CheckState = CheckState.Unchecked
        chkDayWed.CheckState = CheckState.Unchecked
        chkDayThu.CheckState = CheckState.Unchecked
        chkDayFri.CheckState = CheckState.Unchecked
        chkDaySat.CheckState = CheckState.Unchecked

        chkMonthsJan.CheckState = CheckState.Unchecked
        chkMonthsFeb.CheckState = CheckState.Unchecked
        chkMonthsMar.CheckState = CheckState.Unchecked
        chkMonthsApr.CheckState = CheckState.Unchecked
        chkMonthsMay.CheckState = CheckState.Unchecked
        chkMonthsJun.CheckState = CheckState.Unchecked
        chkMonthsJul.CheckState = CheckState.Unchecked
        chkMonthsAug.CheckState = CheckState.Unchecked
        chkMonthsSep.CheckState = CheckState.Unchecked
        chkMonthsOct.CheckState = CheckState.Unchecked
        chkMonthsNov.CheckState = CheckState.Unchecked
        chkMonthsDec.CheckState = CheckState.Unchecked

        chkWeek1.CheckState = CheckState.Unchecked
        chkWeek2.CheckState = CheckState.Unchecked
        chkWeek3.CheckState = CheckState.Unchecked
        chkWeek4.CheckState = CheckState.Unchecked
        chkWeek5.CheckState = CheckState.Unchecked
        chkWeekLast.CheckState = CheckState.Unchecked

        chkDaySun.Checked = False
        chkDayMon.Checked = False
        chkDayTue.Checked = False
        chkDayWed.Checked = False
        chkDayThu.Checked = False
        chkDayFri.Checked = False
        chkDaySat.Checked = False

        chkMonthsJan.Checked = False
        chkMonthsFeb.Checked = False
        chkMonthsMar.Checked = False
        chkMonthsApr.Checked = False
        chkMonthsMay.Checked = False
        chkMonthsJun.Checked = False
        chkMonthsJul.Checked = False
        chkMonthsAug.Checked = False
        chkMonthsSep.Checked = False
        chkMonthsOct.Checked = False
        chkMonthsNov.Checked = False
        chkMonthsDec.Checked = False

        chkWeek1.Checked = False
        chkWeek2.Checked = False
        chkWeek3.Checked = False
        chkWeek4.Checked = False
        chkWeek5.Checked = False
        chkWeekLast.Checked = False

        ' The weekday summary text is cleared here too; DaysSet and WeeksSet leave it untouched.
        txtWeekdays.Text = ""
    End Sub

    ''' <summary>
    ''' The guard tests only chkAllDays and assumes the other day controls follow it. The method
    ''' does nothing when that box is already enabled and its visibility already equals bShow. For
    ''' example, with bShow True and chkAllDays enabled but hidden, the body runs and enables and
    ''' shows all nine controls.
    ''' </summary>
    Private Sub DaysOff(ByVal bShow As Boolean)
        If Not (chkAllDays.Enabled = True And chkAllDays.Visible = bShow) Then
            ' Every control is enabled even when bShow is False, so a hidden group comes back
            ' enabled the next time it is shown.
            lblDays.Enabled = True
            chkAllDays.Enabled = True
            chkDaySun.Enabled = True
            chkDayMon.Enabled = True
            chkDayTue.Enabled = True
            chkDayWed.Enabled = True
            chkDayThu.Enabled = True
            chkDayFri.Enabled = True
            chkDaySat.Enabled = True

            lblDays.Visible = bShow
            chkAllDays.Visible = bShow
            chkDaySun.Visible = bShow
            chkDayMon.Visible = bShow
            chkDayTue.Visible = bShow
            chkDayWed.Visible = bShow
            chkDayThu.Visible = bShow
            chkDayFri.Visible = bShow
            chkDaySat.Visible = bShow
        End If
    End Sub

    ''' <summary>
    ''' This covers only the seven weekday boxes; chkAllDays and the month boxes keep their state.
    ''' </summary>
    Private Sub DaysSet(ByVal bValue As Boolean)
        chkDaySun.Checked = bValue
        chkDayMon.Checked = bValue
        chkDayTue.Checked = bValue
        chkDayWed.Checked = bValue
        chkDayThu.Checked = bValue
        chkDayFri.Checked = bValue
        chkDaySat.Checked = bValue
    End Sub

    ''' <summary>
    ''' This sets all six week boxes, including chkWeekLast, to the same value.
    ''' </summary>
    Private Sub WeeksSet(ByVal bValue As Boolean)
        chkWeek1.Checked = bValue
        chkWeek2.Checked = bValue
        chkWeek3.Checked = bValue
        chkWeek4.Checked = bValue
        chkWeek5.Checked = bValue
        chkWeekLast.Checked = bValue
    End Sub

#End Region
#End Region


End Class
