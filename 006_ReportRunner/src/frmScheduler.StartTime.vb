' Computes a schedule's next start time from the option text in TextBoxNext, the exact weekly
' option in LabelNextTime, the site name found in LabelError and the current day of the week. The
' result is either a fixed minute offset from Now or one based on the number in LabelInterval. It
' is written as text to both LabelStart and LabelStop. Branch order decides the outcome: Daily is
' tested before Weekly, then the Sunday 7pm option, then Monthly, and within each branch the first
' site name matched wins. A failure, such as a non-numeric LabelInterval, is logged and reported
' on LabelReportName instead of updating the labels.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Web.HttpUtility
Imports CrystalDecisions.ReportAppServer.ClientDoc
Imports CrystalDecisions.ReportAppServer.DataDefModel
Imports System.Net.Http
Imports System.Runtime.CompilerServices

Partial Public Class frmScheduler
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Reads only control text and the clock and takes nothing from sender or e, so calling it
    ''' directly gives the same result as a click.
    ''' </summary>
    Private Sub LabelStart_Click(sender As Object, e As EventArgs)

        ' Every branch below assigns this Date, so its default of 1/1/0001 12:00:00 AM is never
        ' displayed.
        Dim TimeStart As Date
        ' LabelInterval.Text is converted to a number implicitly in the Daily branch and in every
        ' fallback, so a non-numeric value throws inside this Try and lands in the Catch below.
        Try

            'The Below Code is Used To Determine the Start Time of the Schedule
            If TextBoxNext.Text.Contains("Daily") Then
                'If Option is Specified as Every Day
                TimeStart = DateAdd(DateInterval.Minute, LabelInterval.Text, Now)
                ' Daily adds LabelInterval exactly, without the extra minute the fallbacks add: an
                ' interval of 30 at 10:00 gives a start of 10:30.
                LabelStart.Text = TimeStart.ToString
                ' LabelStop always receives the same text as LabelStart, so both show the computed
                ' start.
                LabelStop.Text = LabelStart.Text

            ElseIf TextBoxNext.Text.Contains("Weekly") And Not (LabelNextTime.Text = "Weekly (Sunday 7pm)" And TextBoxNext.Text.Contains("Weekly (Sunday 7pm)")) Or
                LabelNextTime.Text = "Weekly (Sun-Thu 8am)" And TextBoxNext.Text.Contains("Weekly (Sun-Thu 8am)") Then

                ' Any TextBoxNext text containing "Weekly" lands here, except the Sunday 7pm
                ' option, which has its own branch below. Wednesday has no Case of its own, so on
                ' Wednesdays TimeStart takes the fallback interval.
                Select Case Now.DayOfWeek

                    ' Within each day the site checks run in order and the first Contains match
                    ' wins. For example, text naming both Site Alpha and a Ridgeview site gets the
                    ' Site Alpha offset. Contains is case-sensitive.
                    Case DayOfWeek.Sunday
                        If LabelError.Text.Contains("Site Alpha") Then
                            TimeStart = DateAdd(DateInterval.Minute, 5, Now)
                        ElseIf LabelError.Text.Contains("Ridgeview Harbor Clinic") Then
                            TimeStart = DateAdd(DateInterval.Minute, 15, Now)
                        ElseIf LabelError.Text.Contains("Coastal") Or LabelError.Text.Contains("Summit Wellness Center") Then
                            ' Or evaluates both Contains calls, and either site name gives a 3
                            ' minute offset.
                            TimeStart = DateAdd(DateInterval.Minute, 3, Now)

                        Else
                            ' On Sunday only Harbor Clinic has its own Ridgeview check, so the
                            ' other Ridgeview sites reach this 5 minute default.
                            TimeStart = DateAdd(DateInterval.Minute, 5, Now)
                        End If

                    ' Monday, Tuesday, Thursday, Friday and Saturday each test the same six site
                    ' names in the same order, each day with its own offsets. For example, Site
                    ' Alpha on Monday starts 57 minutes from Now.
                    Case DayOfWeek.Monday
                        If LabelError.Text.Contains("Site Alpha") Then
                            TimeStart = DateAdd(DateInterval.Minute, 57, Now)

                        ElseIf LabelError.Text.Contains("Ridgeview Harbor Clinic") Then
                            TimeStart = DateAdd(DateInterval.Minute, 1, Now)
                        ElseIf LabelError.Text.Contains("Ridgeview Main") Then
                            TimeStart = DateAdd(DateInterval.Minute, 4, Now)

                        ElseIf LabelError.Text.Contains("Ridgeview Eastside") Then
                            TimeStart = DateAdd(DateInterval.Minute, 30, Now)
                        ElseIf LabelError.Text.Contains("Ridgeview Beacon") Then
                            TimeStart = DateAdd(DateInterval.Minute, 35, Now)
                        ElseIf LabelError.Text.Contains("Ridgeview Oakmont") Then
                            TimeStart = DateAdd(DateInterval.Minute, 4, Now)
                        Else
                            ' Sites matching none of the names get a per-day default: 10 minutes
                            ' on Monday, 30 on Tuesday, 45 on Thursday, 50 on Friday and 30 on
                            ' Saturday.
                            TimeStart = DateAdd(DateInterval.Minute, 10, Now)
                        End If

                    ' Worked example: on a Tuesday at 09:00, with LabelError containing Ridgeview
                    ' Main, TimeStart becomes 09:26.
                    Case DayOfWeek.Tuesday
                        If LabelError.Text.Contains("Site Alpha") Then
                            TimeStart = DateAdd(DateInterval.Minute, 5, Now)
                        ElseIf LabelError.Text.Contains("Ridgeview Harbor Clinic") Then
                            TimeStart = DateAdd(DateInterval.Minute, 8, Now)
                        ElseIf LabelError.Text.Contains("Ridgeview Main") Then
                            TimeStart = DateAdd(DateInterval.Minute, 26, Now)

                        ElseIf LabelError.Text.Contains("Ridgeview Eastside") Then
                            TimeStart = DateAdd(DateInterval.Minute, 12, Now)
                        ElseIf LabelError.Text.Contains("Ridgeview Beacon") Then
                            TimeStart = DateAdd(DateInterval.Minute, 18, Now)
                        ElseIf LabelError.Text.Contains("Ridgeview Oakmont") Then
                            TimeStart = DateAdd(DateInterval.Minute, 24, Now)
                        Else
                            TimeStart = DateAdd(DateInterval.Minute, 30, Now)
                        End If

                    Case DayOfWeek.Thursday
                        If LabelError.Text.Contains("Site Alpha") Then
                            TimeStart = DateAdd(DateInterval.Minute, 12, Now)
                        ElseIf LabelError.Text.Contains("Ridgeview Harbor Clinic") Then
                            TimeStart = DateAdd(DateInterval.Minute, 19, Now)
                        ElseIf LabelError.Text.Contains("Ridgeview Main") Then
                            TimeStart = DateAdd(DateInterval.Minute, 20, Now)
                        ElseIf LabelError.Text.Contains("Ridgeview Eastside") Then
                            TimeStart = DateAdd(DateInterval.Minute, 23, Now)
                        ElseIf LabelError.Text.Contains("Ridgeview Beacon") Then
                            TimeStart = DateAdd(DateInterval.Minute, 1, Now)
                        ElseIf LabelError.Text.Contains("Ridgeview Oakmont") Then
                            TimeStart = DateAdd(DateInterval.Minute, 52, Now)
                        Else
                            TimeStart = DateAdd(DateInterval.Minute, 45, Now)
                        End If

                    Case DayOfWeek.Friday
                        If LabelError.Text.Contains("Site Alpha") Then
                            TimeStart = DateAdd(DateInterval.Minute, 6, Now)
                        ElseIf LabelError.Text.Contains("Ridgeview Harbor Clinic") Then
                            TimeStart = DateAdd(DateInterval.Minute, 10, Now)
                        ElseIf LabelError.Text.Contains("Ridgeview Main") Then
                            TimeStart = DateAdd(DateInterval.Minute, 20, Now)
                        ElseIf LabelError.Text.Contains("Ridgeview Eastside") Then
                            TimeStart = DateAdd(DateInterval.Minute, 28, Now)
                        ElseIf LabelError.Text.Contains("Ridgeview Beacon") Then
                            TimeStart = DateAdd(DateInterval.Minute, 36, Now)
                        ElseIf LabelError.Text.Contains("Ridgeview Oakmont") Then
                            TimeStart = DateAdd(DateInterval.Minute, 41, Now)
                        Else
                            TimeStart = DateAdd(DateInterval.Minute, 50, Now)
                        End If

                    Case DayOfWeek.Saturday
                        If LabelError.Text.Contains("Site Alpha") Then
                            TimeStart = DateAdd(DateInterval.Minute, 15, Now)
                        ElseIf LabelError.Text.Contains("Ridgeview Harbor Clinic") Then
                            TimeStart = DateAdd(DateInterval.Minute, 3, Now)
                        ElseIf LabelError.Text.Contains("Ridgeview Main") Then
                            TimeStart = DateAdd(DateInterval.Minute, 4, Now)
                        ElseIf LabelError.Text.Contains("Ridgeview Eastside") Then
                            TimeStart = DateAdd(DateInterval.Minute, 10, Now)
                        ElseIf LabelError.Text.Contains("Ridgeview Beacon") Then
                            TimeStart = DateAdd(DateInterval.Minute, 20, Now)
                        ElseIf LabelError.Text.Contains("Ridgeview Oakmont") Then
                            TimeStart = DateAdd(DateInterval.Minute, 21, Now)
                        Else
                            TimeStart = DateAdd(DateInterval.Minute, 30, Now)
                        End If

                    Case Else
                        ' The offset is LabelInterval plus one minute: an interval of 60 at 14:00
                        ' gives 15:01.
                        TimeStart = DateAdd(DateInterval.Minute, LabelInterval.Text + 1, Now)
                End Select
            ElseIf LabelNextTime.Text = "Weekly (Sunday 7pm)" And TextBoxNext.Text.Contains("Weekly (Sunday 7pm)") Then
                'If Option is Specified as Sunday
                If LabelError.Text.Contains("Site Alpha") Then
                    ' This branch needs LabelNextTime to equal the Sunday 7pm text exactly and
                    ' TextBoxNext to contain it. If only TextBoxNext contains it, the day-of-week
                    ' branch above runs instead. Site Alpha is tested first, so it keeps 15
                    ' minutes even when a Ridgeview name is also present.
                    TimeStart = DateAdd(DateInterval.Minute, 15, Now)
                ElseIf LabelError.Text.Contains("Ridgeview ") Then
                    ' Matching "Ridgeview " with its trailing space covers every Ridgeview site
                    ' named in the weekly branch, so all of them share one 20 minute offset here.
                    TimeStart = DateAdd(DateInterval.Minute, 20, Now)
                ElseIf LabelError.Text.Contains("Lakeshore") Then

                    TimeStart = DateAdd(DateInterval.Minute, 20, Now)

                Else
                    ' Any other site on the Sunday 7pm option starts 10 minutes from Now.
                    TimeStart = DateAdd(DateInterval.Minute, 10, Now)

                End If
            ElseIf TextBoxNext.Text.Contains("Monthly") Then
                'If Option is Specified as First of Each Month
                If LabelError.Text.Contains("First Of Each Month") Then
                    ' The time is set to 15 minutes when LabelError contains "First Of Each Month". Any
                    ' other Monthly group uses the fallback interval.
                    TimeStart = DateAdd(DateInterval.Minute, 15, Now)
                Else
                    ' Daily and Weekly are tested first, so text naming either of them together
                    ' with Monthly never reaches this branch.
                    TimeStart = DateAdd(DateInterval.Minute, LabelInterval.Text + 1, Now)
                End If

            Else
                'Used If there is an Error Finding Start Time
                TimeStart = DateAdd(DateInterval.Minute, LabelInterval.Text + 1, Now)
            End If
            ' Reached by every branch unless an exception was thrown. ToString uses the current
            ' culture, so the label's date and time layout follows the machine's regional
            ' settings.
            LabelStart.Text = TimeStart.ToString
            LabelStop.Text = LabelStart.Text

        Catch ex As Exception
            ' The exception is logged with the application version and this form's name.
            ' LabelStart and LabelStop keep whatever they showed before the click.
            ExceptionLogger.LogException(ex, Application.ProductVersion, Me.Name)
            ' The message goes to LabelReportName with ex.Message wrapped in Exception markers. It
            ' does not go to LabelError, which this method reads as site text.
            DisplayForm.DisplayLabel(LabelReportName, "Label Start Click is Generating an Error <Exception>" & ex.Message & "</Exception>")
        End Try

    End Sub
End Class
