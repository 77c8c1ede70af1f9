Module jnDates

    Public Function jnDaysLeft(ByVal dtDateIn As Date) As Integer
        'Will determine how many (whole) days left between "Now" and the date passed in.
        Dim iDaysLeft As Integer                'FULL days left in the trial period.                                                    
        Dim tspTimeSpan As TimeSpan                   'To get the timespan between "Now" and the date from the database. The time span should be between 0 and 7.

        ' Now minus the given date, so past dates give a positive span and future dates a
        ' negative one.
        tspTimeSpan = Date.Now.Subtract(dtDateIn)
        ' Int rounds down, not toward zero. A date 3.5 days ahead gives -4, not -3.
        iDaysLeft = CType(Int(tspTimeSpan.TotalDays), Integer)

        ' Subtracting ONE_DAY and then flipping the sign makes future dates come out positive.
        iDaysLeft = (iDaysLeft - ONE_DAY) * MINUS_ONE
        jnDaysLeft = iDaysLeft

    End Function

    Public Function jnDaysSince(ByVal dtDateIn As Date) As Integer
        'Will determine how many (whole) days have passed between the date passed in and "Now".
        Dim iDaysLeft As Integer
        Dim tspTimeSpan As TimeSpan                   'To get the timespan between the date from the database and "Now".

        tspTimeSpan = Date.Now.Subtract(dtDateIn)
        iDaysLeft = CType(Int(tspTimeSpan.TotalDays), Integer)

        iDaysLeft = (iDaysLeft)
        jnDaysSince = iDaysLeft

    End Function

    ''' <summary>
    ''' Any result below SEVEN_DAYS counts as expired, which includes dates already past since
    ''' those give negative days left.
    ''' </summary>
    Public Function jnExpired(ByVal dtDateIn As Date) As Boolean
        'Received the date a subscription expires. If "Now" is within 7 days then the subscription has expired.
        If jnDaysLeft(dtDateIn) < SEVEN_DAYS Then
            jnExpired = CType([ON], Boolean)
        Else
            jnExpired = CType(OFF, Boolean)
        End If

    End Function

    ''' <summary>
    ''' FORMATS THE CURRENT DATE AND TIME AS YYYYMMDD SO THAT INSERTS CAN BE DONE FROM 
    ''' FREE TEXT SEARCH RECORDSETS (CRYSTAL TABLES) INTO THE RAW DATE TABLES.
    ''' </summary>
    Friend Function GetCurrentDateFormattedAs_YYYYMMDD() As String
        ' Uses the local clock and the invariant culture's Gregorian calendar.
        Return Date.Now.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture)
    End Function

End Module
