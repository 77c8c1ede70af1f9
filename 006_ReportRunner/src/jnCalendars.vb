Option Compare Text

Imports Report_Runner.jnIO

Module jnCalendars
    ''' <summary>
    ''' Returns True when the current minute falls in any of three calendars. Checks run in order
    ''' and the first match stops the rest.
    ''' </summary>
    Friend Function jnDoNotRunToday(strBatchFileName As String) As Boolean
        Dim blnReturn As Boolean = False

        AppendToLogFile("Check if batch should not run today (via calendars)")
        Dim strCalendarStartDateTimeIs, strCalendarEndDateTimeIs, strCalendarStartDateTimeCalendarValue, strCalendarEndDateTimeCalendarValue As String
        Dim dtsTemp As Date = Date.Now
        Dim dtsTemp2 As Date = Date.Now

        dtsTemp = Date.Now
        ' Seconds are dropped, so 14:27:45 is checked as 14:27. The day is added separately below.
        dtsTemp2 = DateAdd(DateInterval.Minute, dtsTemp.Minute, DateAdd(DateInterval.Hour, dtsTemp.Hour, DateAdd(DateInterval.Month, dtsTemp.Month - 1, DateAdd(DateInterval.Year, dtsTemp.Year - 1, CDate("1/1/1970")))))

        'getting if system datetime is between the two options from the calendars
        strCalendarStartDateTimeIs = FormatDateTime(DateAdd(DateInterval.Day, dtsTemp.Day - 1, dtsTemp2), DateFormat.GeneralDate)
        ' Date.Now is read again, so the end value can be one minute after the start if the clock
        ' rolls over between the reads.
        dtsTemp = Date.Now
        dtsTemp2 = DateAdd(DateInterval.Minute, dtsTemp.Minute, DateAdd(DateInterval.Hour, dtsTemp.Hour, DateAdd(DateInterval.Month, dtsTemp.Month - 1, DateAdd(DateInterval.Year, dtsTemp.Year - 1, CDate("1/1/1970")))))
        strCalendarEndDateTimeIs = FormatDateTime(DateAdd(DateInterval.Day, dtsTemp.Day - 1, dtsTemp2), DateFormat.GeneralDate)

        AppendToLogFile("The system date/time is: " & strCalendarStartDateTimeIs & " - " & strCalendarEndDateTimeIs)
        Dim strCalendarName As String = GetRegValue("Org\Report_Runner\Batches\" & strBatchFileName, "JNDoNotRunTodayCalendar")
        ' An empty calendar name skips that check.
        If strCalendarName <> "" Then
            If DateInCalendar(strCalendarName, strCalendarStartDateTimeIs, strCalendarEndDateTimeIs) = True Then
                AppendToLogFile("Date/time entered via calendar check")
                blnReturn = True
                ' Jumping to End_Sub still writes the closing log line.
                GoTo End_Sub
            End If
        End If
        Dim strHolidayCalendarName As String = GetHolidayCalendarName()
        If strHolidayCalendarName <> "" Then
            If DateInCalendar(strHolidayCalendarName, strCalendarStartDateTimeIs, strCalendarEndDateTimeIs) = True Then
                AppendToLogFile("Date/time entered via a holiday")
                blnReturn = True
                GoTo End_Sub
            End If
        End If

        Dim strCalendarTask As String = GetTaskCalendarV2(strBatchFileName)
        If strCalendarTask <> "" Then
            If DateInCalendar(strCalendarTask, strCalendarStartDateTimeIs, strCalendarEndDateTimeIs) = True Then
                AppendToLogFile("Date/time entered via calendar check V2")
                blnReturn = True
                GoTo End_Sub
            End If
        End If

End_Sub:

        AppendToLogFile("End check if batch should not run today (via calendars)")
        Return blnReturn
    End Function
End Module
