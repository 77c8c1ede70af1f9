' Closes the Crystal viewer form, either from the close button or through a countdown timer. The
' timer's tick counts down the shared intMinutes and intSeconds fields and shows the remaining
' time in lblStatus. When the count reaches 0 minutes and 1 second, the tick stops the
' auto-refresh timer, plays a close sound and closes the form. jnStopTimers and jnDoClose stop
' timers independently of that countdown.
Imports Report_Runner.General_Tools
Imports Report_Runner.Account_User_Tasks
Imports CodeFluent.Runtime.Utilities
Imports Microsoft.VisualBasic.CompilerServices
Imports CrystalDecisions.CrystalReports.Engine
Imports Report_Runner.General_Reporting_Tasks
Imports Report_Runner.SQL_Server_Tasks
Imports Report_Runner.OLS_Data_Access
Imports Report_Runner.General_Tasks
Imports CodeFluent.Runtime
Imports CodeFluent.Runtime.Binarization
Imports Microsoft.Win32.TaskScheduler

Partial Public Class frmCrystalViewer
    Inherits DevComponents.DotNetBar.Office2007Form


#Region "Declarations"


#End Region

#Region "Methods"

    Private Sub jnStopTimers()

        ' An exception from stopping either timer is logged instead of being raised to the caller.
        Try

            'stop timer
            TimerAutoRefreshReport.Stop()

            'stop timer
            TimerAutoCloseReport.Stop()

        Catch ex As Exception
            LogStatus(General.Sprintf("", ex.Message))
        End Try

    End Sub

#End Region

#Region "Buttons"

    Private Sub JnButtonCloseViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonCloseViewer.Click

        LogStatus("")

        Me.Close()

    End Sub

#End Region

#Region "Methods"

    Private Sub jnDoClose()

        'Verify autorefresh timer is disabled
        If TimerAutoRefreshReport.Enabled Then

            'disable timer
            TimerAutoRefreshReport.Stop()

        End If

        ' The auto-refresh timer is stopped first so that it does not keep ticking against a
        ' disposed form.
        Me.Dispose()

    End Sub

#End Region

#Region "Timers"

    Private Sub TimerAutoCloseReport_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAutoCloseReport.Tick


        ' The form closes on the tick that finds 0 minutes and 1 second left, so the label never
        ' shows zero.
        If intMinutes = 0 And intSeconds = 1 Then

            'stop timer
            TimerAutoRefreshReport.Stop()

            'Play the exit sound.
            Play_System_Sound(jnMedia.Sound_Close_Viewer_Window)

            LogStatus("")

            'close preview - no need to save background
            Me.Close()


        Else

            'decrement seconds
            If intSeconds > 0 Then

                ' When seconds are already 0, a minute is taken instead and seconds wrap to 59, so
                ' 2:00 becomes 1:59.
                intSeconds -= 1

            ElseIf intSeconds <= 0 Then

                'decrement minutes
                intMinutes -= 1

                'reset seconds
                intSeconds = 59

            End If


            'repopulate minutes reference
            Dim strTmpMinutes As String = jnString.FillFormatNumber(intMinutes + 1)


            ' From 60 minutes upward, the label shows intMinutes + 1 instead of seconds. For
            ' example, 60 minutes and 30 seconds displays 61.
            Dim strTmpMilliSeconds As String
            'Verify Intseconds and if less than 10 add a 0
            If intSeconds < 10 Then

                'add a 0 then
                strTmpMilliSeconds = General.Sprintf("0%s", jnString.FillFormatNumber(intSeconds))

            Else

                strTmpMilliSeconds = jnString.FillFormatNumber(intSeconds)

            End If

            'Verify Minutes for Hours
            If intMinutes >= 60 Then


                'Display the Time Off
                lblStatus.Text = SprintfA("", strTmpMinutes, "")


            Else

                'Display the Time Off
                lblStatus.Text = SprintfA("", strTmpMilliSeconds, "")

            End If

            ' Repaints at once so the new countdown text appears during this tick.
            Me.Refresh()

        End If

    End Sub

#End Region

End Class
