' Handles the week, day and month options and the task scheduler launch for the scheduler form.
' Each week handler returns early while Loading() is true and otherwise acts only when its box
' becomes checked. When All Weeks is checked, checking a single week box also checks CheckBoxDays.
' Option Compare Text makes every string comparison in this file case-insensitive.
' OpenTaskScheduler runs a configured command if one is set, and otherwise opens the Windows
' scheduled tasks applet that suits the OS version.
Option Compare Text

Imports Microsoft.Win32
Imports Microsoft.Win32.TaskScheduler
Imports jnGeneral
Imports System.Security.AccessControl
Imports DevComponents.Editors
Imports System.Data.Odbc
Imports SX
Imports Twilio
Imports Report_Runner.clsScheduleHeader
Imports Report_Runner.clsScheduleRecipient
Imports Report_Runner.clsScheduleFile
Imports Report_Runner.clsScheduleReport
Imports Report_Runner.clsScheduleArchive
Imports Report_Runner.clsScheduleTimes
Imports Report_Runner.clsScheduleJava
Imports Report_Runner.clsScheduleCrystal
Imports Report_Runner.clsScheduleTask
Imports Report_Runner.clsScheduleDuplicate
Imports Report_Runner.clsScheduleLogging
Imports Report_Runner.clsScheduleTypes
Imports Report_Runner.clsScheduleTypeProp
Imports Report_Runner.clsScheduleTasks
Imports Report_Runner.clsScheduleTypePropValues
Imports Report_Runner.clsScheduleParameter
Imports Report_Runner.clsScheduleDefinition
Imports Report_Runner.clsScheduleDefinitionTask
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Security
Imports System.Diagnostics
Imports System.Runtime.InteropServices
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports Report_Runner.clsReportRunner
Imports Report_Runner.GeneralModule
Imports System.Math
Imports System.Array
Imports System.ComponentModel
Imports System.DirectoryServices.AccountManagement
Imports System.Net.Mail
Imports System.Web.UI
Imports Chilkat
Imports CodeFluent.Runtime
Imports CodeFluent.Runtime.Cache
Imports CodeFluent.Runtime.Utilities
Imports Newtonsoft.Json

Partial Public Class frmScheduler
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub CheckBoxAllWeeks_CheckedChanged(sender As Object, e As EventArgs)

        ' Skip the handler while the form is being populated, so loading saved values does not
        ' start these cascades.
        If Loading() Then Return
        If CheckBoxAllWeeks.Checked <> True Then Return

        ' Because of Option Compare Text, padded or differently cased input such as "  saturday "
        ' trims to "saturday" and still equals "Saturday" here, so First Week gets checked.
        If Trim(TextBoxDays.Text) <> DayOfWeek.Saturday.ToString Then Return

        CheckBoxFirstWeek.Checked = True


    End Sub

    ''' <summary>
    ''' An empty or one-character entry re-runs the Days and First Week handlers so the checkbox
    ''' rules are applied again. TextBoxDays is passed as the sender, which those handlers do not
    ''' read.
    ''' </summary>
    Private Sub TextBoxDays_Validating(sender As Object, e As CancelEventArgs)
        If Len(Trim(TextBoxDays.Text)) <= 1 Then
            CheckBoxDays_CheckedChanged(TextBoxDays, New EventArgs)
            CheckBoxFirstWeek_CheckedChanged(TextBoxDays, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' The Second, Third, Fourth and Last week handlers follow the same pattern: when All Weeks is
    ''' on, checking any single week also turns on CheckBoxDays. Unchecking a week changes nothing.
    ''' </summary>
    Private Sub CheckBoxFirstWeek_CheckedChanged(sender As Object, e As EventArgs)
        If Loading() Then Return
        If CheckBoxFirstWeek.Checked <> True Then Return
        If CheckBoxAllWeeks.Checked = True Then
            CheckBoxDays.Checked = True
        End If

    End Sub

    Private Sub CheckBoxSecondWeek_CheckedChanged(sender As Object, e As EventArgs)
        If Loading() Then Return
        If CheckBoxSecondWeek.Checked <> True Then Return
        If CheckBoxAllWeeks.Checked = True Then
            CheckBoxDays.Checked = True
        End If

    End Sub

    Private Sub CheckBoxThirdWeek_CheckedChanged(sender As Object, e As EventArgs)
        If Loading() Then Return
        If CheckBoxThirdWeek.Checked <> True Then Return
        If CheckBoxAllWeeks.Checked = True Then
            CheckBoxDays.Checked = True
        End If

    End Sub

    Private Sub CheckBoxFourthWeek_CheckedChanged(sender As Object, e As EventArgs)
        If Loading() Then Return
        If CheckBoxFourthWeek.Checked <> True Then Return
        If CheckBoxAllWeeks.Checked = True Then
            CheckBoxDays.Checked = True
        End If
    End Sub

    Private Sub CheckBoxLastWeek_CheckedChanged(sender As Object, e As EventArgs)
        If Loading() Then Return
        If CheckBoxLastWeek.Checked <> True Then Return
        If CheckBoxAllWeeks.Checked = True Then
            CheckBoxDays.Checked = True
        End If
    End Sub

    Private Sub TextBoxDays_TextChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Each click flips uxAllMonths.Checked, whether or not any month checkbox is set.
    ''' </summary>
    Private Sub ButtonAllMonths_Click(sender As Object, e As EventArgs)

        If CheckBoxJan.Checked Or CheckBoxFeb.Checked Or CheckBoxMar.Checked Or CheckBoxApr.Checked Or CheckBoxMay.Checked Or CheckBoxJun.Checked Or CheckBoxJul.Checked _
            Or CheckBoxAug.Checked Or CheckBoxSep.Checked Or CheckBoxOct.Checked Or CheckBoxNov.Checked Or CheckBoxDec.Checked Then

            uxAllMonths.Checked = Not uxAllMonths.Checked
        Else
            uxAllMonths.Checked = Not uxAllMonths.Checked
        End If
        Dim bt As Boolean = uxAllMonths.Checked
    End Sub

    ''' <summary>
    ''' Each click flips uxAllDays.Checked, whether or not any day checkbox is set.
    ''' </summary>
    Private Sub ButtonAllDays_Click(sender As Object, e As EventArgs)

        If CheckBoxSun.Checked Or CheckBoxMon.Checked Or CheckBoxTues.Checked Or CheckBoxWed.Checked Or CheckBoxThur.Checked Or CheckBoxFri.Checked Or CheckBoxSat.Checked Then

            uxAllDays.Checked = Not uxAllDays.Checked
        Else
            uxAllDays.Checked = Not uxAllDays.Checked
        End If
        Dim bt As Boolean = uxAllDays.Checked
    End Sub

    ''' <summary>
    ''' Reads the command path and arguments from clsMarsTask and trims them. An empty path means no
    ''' custom launcher is configured.
    ''' </summary>
    Private Sub OpenTaskScheduler()
        Dim cp As String = Trim(clsMarsTask.pathCommand)
        Dim cm As String = Trim(clsMarsTask.argsCommand)

        Try

            If cp = "" Then
                ' Windows 2000 opens the "sched" control panel item. XP and every other OS value
                ' open "schedtasks".
                Select Case intOSVersion
                    Case clsMarsScheduler.enOSType.Windows2000
                        Try
                            Dim oRun As Process

                            ' Each control panel launch has its own empty Catch, so a failure
                            ' there is silently ignored and never reaches the error handler below.
                            oRun = Process.Start("control", "sched")
                        Catch : End Try

                    Case clsMarsScheduler.enOSType.WinXP
                        Try
                            Dim oRun As Process

                            oRun = Process.Start("control", "schedtasks")
                        Catch : End Try
                    Case Else
                        Try
                            Dim orun As Process

                            orun = Process.Start("control", "schedtasks")
                        Catch : End Try
                End Select
            Else
                Dim oRun As Process

                ' A custom command has no inner Catch, so a bad path or arguments fall through to
                ' the outer handler and get reported.
                oRun = Process.Start(cp, cm)
            End If


        Catch ex As Exception
            ' Reports the failure with the exception message, the Err number, a fixed location
            ' label, and a line number taken from the stack trace.
            _ErrorHandle(ex.Message, Err.Number, "frmSchedule.OpenTaskScheduler", _GetLineNumber(ex.StackTrace))
        End Try

    End Sub
    Private Sub JnButtonShowTasks_Click(sender As Object, e As EventArgs)
        OpenTaskScheduler()
    End Sub

    ''' <summary>
    ''' Passes the form and the account-based auth type to setAuthentication. The service account
    ''' handler below does the same with UseService.
    ''' </summary>
    Private Sub RadioButtonPassword_Click(sender As Object, e As EventArgs)
        setAuthentication(Me, clsMarsScheduler.enAuthType.UseAccount)
    End Sub

    Private Sub RadioButtonServiceAccount_Click(sender As Object, e As EventArgs)
        setAuthentication(Me, clsMarsScheduler.enAuthType.UseService)
    End Sub

    Private Sub RadioButtonGroup_Click(sender As Object, e As EventArgs)

    End Sub
End Class
