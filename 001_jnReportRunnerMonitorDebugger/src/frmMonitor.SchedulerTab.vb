' Builds three plain-text reports from the Windows Task Scheduler when the scheduler tab is
' clicked, while the log tab is hidden. The first pass lists every task with its description, last
' result, missed runs and sampled future run times. The second pass covers only tasks whose first
' trigger is enabled, with their upcoming runs. The third pass covers enabled tasks that failed or
' missed runs. Each task sits in its own Try, so one bad task adds an error block and the loop
' goes on; a failure of a whole pass shows a message box and the next pass still runs.
Option Strict Off
Option Explicit On

Imports DevComponents.DotNetBar
Imports System.Diagnostics.Process
Imports System.ComponentModel
Imports Microsoft.Win32.TaskScheduler
Imports jnWindowsControlsLibrary46

Partial Public Class frmMonitor
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub SuperTabItem2Scheduler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SuperTabItem2Scheduler.Click
        _ShowHideLog(FormatLog, False)
        Me.SuperTabItem2Log.Visible = False
        ' Processes pending messages so the tab changes are painted before the scheduler
        ' enumeration, which runs on the UI thread.
        Application.DoEvents()
        ' One TaskService serves all three passes and is disposed inside the third pass.
        Dim tS As TaskService = New TaskService()
        Dim td As Microsoft.Win32.TaskScheduler.TaskDefinition = tS.NewTask()
        Dim s As String = ""
        s = ""
        s = ""
        Try
            s = s & "Tasks: " & tS.RootFolder.AllTasks.LongCount.ToString & vbNewLine
            For Each t As Microsoft.Win32.TaskScheduler.Task In tS.RootFolder.AllTasks
                Try
                    s = s & "Task: " & t.Name.Trim & vbNewLine
                    ' Triggers(0) throws for a task with no triggers, so the inner Catch reports
                    ' such a task as an error block.
                    s = s & "Trigger enabled: " & t.Definition.Triggers(0).Enabled.ToString & vbNewLine
                    Try
                        If t.Definition.RegistrationInfo.Description IsNot Nothing Then
                            s = s & ": " & t.Definition.RegistrationInfo.Description.Trim & vbNewLine
                        Else
                            s = s & ": Last task result not found."
                        End If
                    Catch ex As Exception
                        s = s & "Scheduled Task error: " & ex.ToString
                    End Try
                    s = s & "Last run: " & t.LastRunTime.ToString & ": " & t.LastTaskResult.ToString & vbNewLine
                    s = s & "Missed runs: " & t.NumberOfMissedRuns.ToString & vbNewLine
                    s = s & "Next run times:" & vbNewLine
                    ' Asks for run times from now across 1461 days, which is four years, capped at
                    ' 4096 entries.
                    Dim dts() As DateTime = t.GetRunTimes(Date.Now, Date.Now + TimeSpan.FromDays(1461), 4096)
                    Dim i As Integer = dts.Count - 1
                    ' Samples at most three entries, at indexes 0, 400 and 800, each labelled with
                    ' its index plus 400. For example, 500 run times give indexes 0 and 400,
                    ' labelled 400 and 800. With no run times i is -1, so no lines are written.
                    For itemp As Integer = 0 To i Step 400
                        s = s & "    " & (itemp + 400).ToString & ": " & dts(itemp).ToShortDateString & " " & dts(itemp).ToShortTimeString & vbNewLine
                        If itemp = 800 Then Exit For
                    Next
                    s = s & vbNewLine
                Catch ex As Exception
                    s = s & vbNewLine
                    s = s & "----------" & vbNewLine
                    s = s & "Task error: " & ex.ToString & vbNewLine
                    s = s & "----------" & vbNewLine
                    s = s & vbNewLine
                End Try
            Next
            Me.TextBoxSchedulerAll.Text = s
        Catch ex As Exception
            MsgBox("Scheduler Error:" & ex.ToString)
        End Try
        s = ""
        Try
            Dim p As Integer = 0
            For Each t As Microsoft.Win32.TaskScheduler.Task In tS.RootFolder.AllTasks
                Try
                    ' Boolean.ToString yields "True", so this tests whether the first trigger is
                    ' enabled.
                    If String.Equals(t.Definition.Triggers(0).Enabled.ToString, "True") Then
                        p += 1
                        s = s & "Task: " & t.Name.Trim & vbNewLine
                        s = s & "Trigger enabled: " & t.Definition.Triggers(0).Enabled.ToString & vbNewLine
                        s = s & "Next run times:" & vbNewLine
                        Dim dts() As DateTime = t.GetRunTimes(Date.Now, Date.Now + TimeSpan.FromDays(1461), 4096)
                        Dim i As Integer = dts.Count - 1
                        For itemp As Integer = 0 To i Step 400
                            s = s & "    " & (itemp + 400).ToString & ": " & dts(itemp).ToShortDateString & " " & dts(itemp).ToShortTimeString & vbNewLine
                            If itemp = 800 Then Exit For
                        Next
                        s = s & vbNewLine
                    End If
                Catch ex As Exception
                    s = s & vbNewLine
                    s = s & "----------" & vbNewLine
                    s = s & "Task error: " & ex.ToString & vbNewLine
                    s = s & "----------" & vbNewLine
                    s = s & vbNewLine
                End Try
            Next
            ' The count is prepended only after the loop, because p is known only then. Tasks that
            ' raised errors are not counted.
            s = "Tasks: " & p.ToString & vbNewLine & s
            Me.TextBoxUpcomingRuns.Text = s
        Catch ex As Exception
            MsgBox("Scheduler Error:" & ex.ToString)
        End Try
        s = ""
        Try
            Dim failed As Integer = 0
            For Each t As Microsoft.Win32.TaskScheduler.Task In tS.RootFolder.AllTasks
                Try
                    ' And and Or evaluate every operand. A task qualifies when its first trigger
                    ' is enabled and either its last result is non-zero or it has missed runs.
                    If String.Equals(t.Definition.Triggers(0).Enabled.ToString, "True") And (t.LastTaskResult <> 0 Or t.NumberOfMissedRuns > 0) Then
                        failed += 1
                        s = s & "Task: " & t.Name.Trim & vbNewLine
                        s = s & "Trigger enabled: " & t.Definition.Triggers(0).Enabled.ToString & vbNewLine
                        s = s & "Last run: " & t.LastRunTime.ToString & ": " & t.LastTaskResult.ToString & vbNewLine
                        s = s & "Missed runs: " & t.NumberOfMissedRuns.ToString & vbNewLine
                        s = s & vbNewLine
                    End If
                Catch ex As Exception
                    s = s & vbNewLine
                    s = s & "----------" & vbNewLine
                    s = s & "Task error: " & ex.ToString & vbNewLine
                    s = s & "----------" & vbNewLine
                    s = s & vbNewLine
                End Try
            Next
            tS.Dispose()
            ' The count covers qualifying tasks only, not error blocks.
            s = "Tasks: " & failed.ToString & vbNewLine & s
            Me.TextBoxMissedRunsAndFailures.Text = s
        Catch ex As Exception
            MsgBox("Scheduler Error:" & ex.ToString)
        End Try
        ' Reached after all three passes whether or not they failed, because each pass catches its
        ' own exceptions.
        Me.SuperTabItem2Log.Visible = True
    End Sub

End Class
