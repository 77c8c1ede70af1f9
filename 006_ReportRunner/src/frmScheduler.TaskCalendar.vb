' Lets the scheduler form show a calendar of the selected task's future run times, open helper
' dialogs for repeat settings and trigger trees, launch a schedule file in a new process, and
' start the task scheduler analysis routines. Nearly every handler reads the row of jnDataView at
' ComboBoxFilterTasks.SelectedIndex, so the combo's index must line up with the view's rows. Modal
' forms are opened through their default instances and disposed after ShowDialog, so the next use
' gets a fresh instance. jnUIImportantOpacity is called with intOpacity before a dialog opens and
' without it once the dialog closes.
Imports DevComponents.DotNetBar.Schedule
Imports System.Data.OleDb
Imports DevComponents.DotNetBar
Imports System.IO
Imports System.Drawing.Printing
Imports System.Threading
Imports System.Net.Mail
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar.Controls
Imports Microsoft.Win32.TaskScheduler
Imports DevComponents.DotNetBar.Rendering

Partial Public Class frmScheduler
    Inherits Office2007Form

    ''' <summary>
    ''' Finds the task whose name is jnTaskNamePrefix plus the trimmed task name of the selected
    ''' row. It collects that task's run times from today through today plus intDays and shows them
    ''' in FormTaskCalendar.
    ''' </summary>
    Private Sub ShowTaskCalendar(ByVal intDays As Integer)

        ' An empty view has no selected row to read, so the method stops here.
        If jnDataView.Count = 0 Then
            jnFunctions.MsgBox("No schedule to display.")
            Exit Sub
        End If

        Dim objTS As New TaskService
        ' Starts as True, so if no task matches the name, the loop ends without a final warning.
        Dim bolEverythignOK As Boolean = True

        For Each objTask In objTS.RootFolder.Tasks

            If Trim(objTask.Name) = jnTaskNamePrefix & Trim(CStr(jnDataView.Item(Me.ComboBoxFilterTasks.SelectedIndex)(columnTaskName))) Then

                ' For example, intDays = 30 asks for every run time in the 30 days from today. If
                ' this returns 250 dates, the prompt below appears.
                Dim arrayDates() As Date = objTask.GetRunTimes(Today, Today + TimeSpan.FromDays(intDays))
                If arrayDates.Count > 200 Then
                    ' The array is passed on unchanged if the user picks OK. Cancel clears the
                    ' flag and leaves the loop before any form is shown.
                    If MsgBox("The number of future schedules has been limited to 200 (multiple days simultaneously may have less)" & vbNewLine & vbNewLine & arrayDates.Count & " schedules were returned." & vbNewLine & vbNewLine & "Show: The current schedule" & vbNewLine & vbNewLine & "Cancel: " & "Show the old day/14 week view and do not update new version", vbOKCancel) = MsgBoxResult.Cancel Then
                        bolEverythignOK = False
                        Exit For
                    End If
                End If

                ' Going over jnLimitTaskScheduleShow only turns on the warning label of the wait
                ' form. The dates are still passed in full.
                If arrayDates.Count > jnLimitTaskScheduleShow Then
                    FormPleaseWait.LabelLimitWarning.Visible = True
                    FormPleaseWait.LabelLimitWarning.Enabled = True
                End If

                ' Set back to True so that passing the prompt counts as success.
                bolEverythignOK = True
                FormPleaseWait.LabelMessage.Text = "Building the schedule calendar..."
                FormPleaseWait.Show()
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                FormTaskCalendar.strTaskDescription = CStr(jnDataView.Item(Me.ComboBoxFilterTasks.SelectedIndex)(columnDescription))

                FormTaskCalendar.jnArraySchedulerDates = arrayDates

                FormTaskCalendar.MonthCalendar1.SelectedView = eCalendarView.Month

                FormTaskCalendar.Text = "Schedule: " & Trim(CStr(jnDataView.Item(Me.ComboBoxFilterTasks.SelectedIndex)(columnTaskTitle)))
                FormTaskCalendar.ShowDialog(Me)
                FormTaskCalendar.Dispose()
                jnUIImportantOpacity(Me)
                ' Only the first task whose name matches is shown.
                Exit For

            End If

        Next

        ' Reached only through the Cancel path above.
        If Not bolEverythignOK Then
            jnFunctions.MsgBox("The calendar for '" & CStr(jnDataView.Item(Me.ComboBoxFilterTasks.SelectedIndex)(columnTaskName)) & "' was not displayed.")
        End If

    End Sub
    Private Sub JnButtonShowSuperBatchTriggerTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonShowSuperBatchTriggerTree.Click

        ' Reading the row can throw, for example when there is no selection. The tree builder is
        ' then not opened.
        Try
            FormTaskBatchTreeBuilder.strMode = "Trigger-Only"
            FormTaskBatchTreeBuilder.strStartingBatchXML = Trim(CStr(jnDataView.Item(Me.ComboBoxFilterTasks.SelectedIndex)(columnBatchFileName)))

        Catch ex As Exception
            jnFunctions.MsgBox("Failed to get scan external task data.")
            Exit Sub
        End Try

        Try
            jnUIImportantOpacity(Me, intOpacity)
            FormTaskBatchTreeBuilder.ShowDialog(Me)
            FormTaskBatchTreeBuilder.Dispose()
        Catch ex As Exception
            jnFunctions.MsgBox("Failed to show internal tree builder." & vbNewLine & ex.Message)
        End Try

        ' Runs whether or not the dialog threw, so the opacity is always restored.
        jnUIImportantOpacity(Me)
    End Sub


    ''' <summary>
    ''' Copies this form's icon and repeat text into the repeats dialog before showing it modally.
    ''' </summary>
    Private Sub LabelRepeat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelRepeat.Click
        jnUIImportantOpacity(Me, intOpacity)
        FormScheduleRepeats.Icon = Me.Icon
        FormScheduleRepeats.LabelResults.Text = Me.LabelRepeat.Text
        FormScheduleRepeats.ShowDialog(Me)
        FormScheduleRepeats.Dispose()

        jnUIImportantOpacity(Me)

        ' Puts focus back on the active control once the dialog has closed.
        jnUIFocusAfterClicking(Me.ActiveControl)
    End Sub

    Private Sub LabelSchedulerVideo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelXShedulerVideo.Click
        DisplayVideo("Scheduler", True)
    End Sub

    Private Sub LabelNetworkWarning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelNetworkWarning.Click
        jnCheckServer()
    End Sub


    ''' <summary>
    ''' Uses the batch file column of the selected row as the schedule path.
    ''' </summary>
    Private Sub JnButtonRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonRun.Click
        If jnDataView.Count = 0 Then
            jnFunctions.MsgBox("No schedule is available to open.")
            Exit Sub
        End If
        Dim strTemp As String = jnDataView.Item(Me.ComboBoxFilterTasks.SelectedIndex)(columnBatchFileName)
        If File.Exists(strTemp) Then
            ' When the file exists and the user confirms, the action is logged and the application
            ' is started again in a new process, with the path as its argument.
            If MsgBox("Open the example schedule '" & strTemp & "'?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim bolTest As Boolean = jnLog("Opening schedule: " & strTemp)

                Dim objTemp As System.Diagnostics.Process
                objTemp = Process.Start(jnApplicationPath(), strTemp)
                Exit Sub
            End If
        Else
            ' If the file is not found, the user is told to create a schedule instead.
            jnReturnErrorExit("No tasks of this type are defined for '" & strTemp & "'." & vbNewLine & vbNewLine & "Use the Create button to create a new schedule.")

        End If

    End Sub

    Private Sub LabelX2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelX2.Click
        DisplayVideo("Scheduler", True)
    End Sub

    Private Sub JnButtonInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonInfo.Click
        ' The trimmed batch file text goes through jnRetrieveFilenameFromUNC. An empty result
        ' shows the fallback message.
        Dim strField As String = jnRetrieveFilenameFromUNC(Trim(Me.TextBoxBatchFile.Text))

        If strField <> "" Then

            jnFunctions.MsgBox(strField)

        Else
            jnFunctions.MsgBox("No Information is available.")

        End If
    End Sub

    Private Sub ButtonItemOpenTS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItemOpenTS.Click
        jnModuleTaskSchedulerOpen.ButtonItemOpenTS_Click(Me, Me, Nothing)
    End Sub
    ''' <summary>
    ''' Runs the analysis and the database write in order, both with the flag set to True.
    ''' </summary>
    Private Sub ButtonItemAnalyzeTS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItemAnalyzeTS.Click
        JnModuleTaskSchedulerAnalyze.AnalyzeMissingAndExtraTasks(Me, True)
        JnModuleTaskSchedulerAnalyze.WriteMissingAndExtraTasksToTaskSchedulerDB(Me, True)
    End Sub

    ''' <summary>
    ''' Calls only the write step, without the flag.
    ''' </summary>
    Private Sub ButtonItemTSDeleteMissingTasks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItemTSDeleteMissingTasks.Click
        JnModuleTaskSchedulerAnalyze.WriteMissingAndExtraTasksToTaskSchedulerDB(Me)
    End Sub

    ''' <summary>
    ''' Calls only the analysis step, without the flag.
    ''' </summary>
    Private Sub ButtonItemRepairDeleteMissingXMLFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItemTSDeleteMissingXMLFiles.Click
        JnModuleTaskSchedulerAnalyze.AnalyzeMissingAndExtraTasks(Me)
    End Sub
End Class
