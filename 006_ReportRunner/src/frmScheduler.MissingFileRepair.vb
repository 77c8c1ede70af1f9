' Repairs mismatches between the schedule table and the Windows task scheduler, and handles
' several menu buttons on the scheduler form. One routine walks the shared jnDataView for rows
' whose batch XML file is gone, removes the matching scheduled task, then rewrites the whole table
' to the global scheduler data file. The other lists scheduler tasks and removes those with no
' matching row in the view. Both build a report text and pass it to jnLogMostRecentAction, and in
' analysis mode they only report. The remaining handlers change the forecast date limit, open
' knowledge-base articles, or show the lesson dialog for the selected row.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.IO
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls

Imports System.Security.Principal

Imports System.DirectoryServices.AccountManagement
Imports System.DirectoryServices
Imports System.Configuration
Imports System.Threading
Imports System.ServiceProcess
Imports DevComponents.DotNetBar.Schedule
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Text
Imports System.Xml
Imports Microsoft.Win32.TaskScheduler
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports Twilio
Imports System.Net.Mail
Imports System.Web.UI.WebControls
Imports Twilio.Types
Imports System.Environment
Imports DevComponents.TreeGX
Imports Report_Runner.jnFunctions

Partial Public Class frmScheduler
    Inherits DevComponents.DotNetBar.Office2007Form


    Private Sub jnDeleteSchedulesWithMissingXMLFiles(ByVal bAnalysisOnly As Boolean)
        'Logs which schedules were deleted if any.
        'This procedure searches for schedules whose batch files are no longer present and deletes
        'the associated task from the GlobalSchedulerData.xml file as well as the windows scheduler
        'task.
        If bAnalysisOnly = True OrElse (intAllowWindowsService = 1 AndAlso intAllowWindowsSchedulerNoService = 1) Then


            ' The filter is cleared so the loop sees every schedule, not only the rows the user
            ' has filtered to.
            jnDataView.RowFilter = ""
            Dim strLog As String = ""
            If bAnalysisOnly = True Then
                strLog = "jnDeleteSchedulesWithMissingXMLFiles -> tasks to delete." & vbNewLine & "Any reports with missing batch xml files will automatically be deleted for you." & vbNewLine
            Else
                strLog = "jnDeleteSchedulesWithMissingXMLFiles -> tasks deleted." & vbNewLine
            End If
            ' In analysis mode every row with a missing batch file is listed; in delete mode the
            ' loop stops after the first one is removed, so one call deletes at most one schedule.
            For i As Integer = 0 To jnDataView.Count - 1
                Dim strPathToDeleteXML As String = CStr(jnDataView(i)(CSKTWRBatchFile))
                If Not jnFunctions.jnfnDoesFileExists(strPathToDeleteXML) Then
                    strLog = strLog & vbNewLine & "Name: " & CStr(jnDataView(i)(CSKTWRReportName)) & vbNewLine & "File: " & strPathToDeleteXML & vbNewLine
                    If bAnalysisOnly = False Then
                        funDeleteFromTaskScheduler(jnDataView(i))
                        Exit For
                    End If


                End If
            Next
            jnDataView.RowFilter = ""


            Try
                If bAnalysisOnly = False Then
                    ' drMyRow ends up as the view's underlying table, and the new DataTable
                    ' created here is replaced straight away.
                    Dim drMyRow As DataTable = New DataTable
                    jnDataView.RowFilter = ""
                    drMyRow = jnDataView.Table
                    Dim intRetry As Integer = 0
                    ' Up to three attempts are made, waiting one second after each failure; the
                    ' third failure shows a message and leaves the Sub, which skips the refresh
                    ' and the final log.
                    Do
                        intRetry += 1
                        Try
                            Using jnXmlWritingSrteam As System.Xml.XmlTextWriter = New System.Xml.XmlTextWriter(XMLGlobalSchedulerDataFile, System.Text.Encoding.UTF8)
                                jnXmlWritingSrteam.Formatting = System.Xml.Formatting.Indented
                                ' WriteStartDocument(False) writes the XML declaration with
                                ' standalone set to no.
                                jnXmlWritingSrteam.WriteStartDocument(False)
                                drMyRow.WriteXml(jnXmlWritingSrteam)
                            End Using
                            Exit Do
                        Catch ex As Exception
                            jnFunctions.jnLogError("jnWriteXMLError " & XMLGlobalSchedulerDataFile & " Error: " & ex.ToString)
                            jnFunctions.jnWaitSeconds(1)
                            If intRetry >= 3 Then
                                jnFunctions.jnLogError("The schedule data file could not be saved. Please try again.")
                                MessageBoxEx.Show("The schedule data file could not be saved. Please try again.")
                                Exit Sub
                            End If
                        End Try
                    Loop
                    ' Reached only after a successful write.
                    jnFunctions.funFunctionsCompleteRefreshesAndLeaveSelectionUnchanged(Form.ActiveForm)
                End If
            Catch ex As Exception
                MessageBoxEx.Show("jnDeleteSchedulesWithMissingXMLFiles Error: " & ex.ToString)
            End Try

            ' Logged in both modes, so an analysis run records what would have been deleted.
            jnFunctions.jnLogMostRecentAction(strLog)


        End If
    End Sub

    Private Sub jnDeleteTasksWithMissingSchedules(ByVal bAnalysisOnly As Boolean)
        'Logs which tasks were deleted if any.
        'This procedure searches for windows scheduler tasks that have no matching schedule
        'and deletes those tasks.
        If bAnalysisOnly = True OrElse (intAllowWindowsService = 1 AndAlso intAllowWindowsSchedulerNoService = 1) Then
            Dim arTaskList As System.Collections.ArrayList = New ArrayList

            arTaskList = jnTaskSchedulerTasks()
            ' The local variable refers to the same view as the form's field, so filtering here
            ' changes the shared view; that is why the filter is cleared again after the loop.
            Dim jnDataView As System.Data.DataView = New DataView
            jnDataView = Me.jnDataView

            jnDataView.RowFilter = ""
            Dim strRunEvery As String = ""
            If bAnalysisOnly = True Then
                strRunEvery = "jnDeleteTasksWithMissingSchedules -> tasks to delete." & vbNewLine
            Else
                strRunEvery = "jnDeleteTasksWithMissingSchedules -> tasks deleted." & vbNewLine
            End If

            For i As Integer = 0 To arTaskList.Count - 1
                ' The task name is reduced to the form stored in the batch-file column:
                ' funStripCPWFromText with cJNNoLeftSpaces and the default batch extension, then
                ' CStrTaskNamePrefix removed.
                Dim strTaskName As String = jnFunctions.funStripCPWFromText(CStr(arTaskList(i)), cJNNoLeftSpaces, CStrDefaultBatchExtension).Replace(CStrTaskNamePrefix, "")
                ' Single quotes are doubled to escape them in the RowFilter expression, so Q3's
                ' Report becomes 'Q3''s Report'.
                jnDataView.RowFilter = CSKTWRBatchFile & " = '" & strTaskName.Replace("'", "''") & "'"
                If jnDataView.Count <= 0 Then
                    ' The File line uses cJNKeepSpaces, so it shows the stripped task name with
                    ' its spaces kept, unlike the Name line.
                    strRunEvery = strRunEvery & vbNewLine & "Name: " & strTaskName & vbNewLine & "File: " & jnFunctions.funStripCPWFromText(CStr(arTaskList(i)), cJNKeepSpaces, CStrDefaultBatchExtension) & vbNewLine
                    If bAnalysisOnly = False Then
                        ' The prefix is added back because the scheduler task is named with it.
                        jnFunctions.deleteTaskNoRecurse(CStrTaskNamePrefix & strTaskName)
                    End If
                End If
            Next
            jnDataView.RowFilter = ""

            jnFunctions.jnLogMostRecentAction(strRunEvery)

        End If
    End Sub


    Private Sub ButtonItemTwoYears_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' 730 days gives a two-year limit; the next handler passes 365 for one year.
        jnFunctions.changeDateLimitForForeCastOutput(Me, 730)
    End Sub

    Private Sub ButtonItemOneYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        jnFunctions.changeDateLimitForForeCastOutput(Me, 365)
    End Sub

    Private Sub ButtonItemKBScheduleFailed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        jnFunctions.jnKB("363890", True)
    End Sub

    Private Sub ButtonItemKBPermissions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        jnFunctions.jnKB("364422", True)
    End Sub

    Private Sub ButtonItemGoodTriggerTreeOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            frmLesson.strMode = "ScheduleTrigger"
            ' The starting batch XML is the full path of the batch file in the currently selected
            ' row; if that lookup throws, the error is logged and the dialog is not shown.
            frmLesson.strStartingBatchXML = jnGetFullPath(CStr(jnDataView.Item(jnFunctions.funGetCurrentDataRowIndex(Me)).Item(CSKTWRBatchFile)))
        Catch ex As Exception
            jnLogMessage("frmScheduler::ButtonItemGoodTriggerTreeOnly_Click error setting variables")
            Exit Sub
        End Try

        Try
            ' The form is dimmed to intOpacity while the modal lesson dialog is open and set back
            ' to gConstOpacityClearVar afterward, even if showing the dialog throws.
            jnSetVariableObscure(Me, jnFunctions.intOpacity)
            frmLesson.ShowDialog(Me)
            ' frmLesson is disposed after each showing and is reached again through the same name
            ' on the next click.
            frmLesson.Dispose()
        Catch exMessage As Exception
            jnLogMessage("frmScheduler::ButtonItemGoodTriggerTreeOnly_Click error in showdialog " & exMessage.ToString)
        End Try
        jnSetVariableObscure(Me, gConstOpacityClearVar)
    End Sub

    Private Sub ButtonItemBadTriggerTreeOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Same flow as the good-trigger handler, differing only in the mode string passed to
            ' frmLesson.
            frmLesson.strMode = "BadScheduleTrigger"
            frmLesson.strStartingBatchXML = jnGetFullPath(CStr(jnDataView.Item(jnFunctions.funGetCurrentDataRowIndex(Me)).Item(CSKTWRBatchFile)))
        Catch ex As Exception
            jnLogMessage("frmScheduler::ButtonItemGoodTriggerTreeOnly_Click error setting variables")
            Exit Sub
        End Try

        Try
            jnSetVariableObscure(Me, jnFunctions.intOpacity)
            Dim lngResult As System.Windows.Forms.DialogResult
            lngResult = frmLesson.ShowDialog(Me)
            frmLesson.Dispose()
        Catch exMessage As Exception
            jnLogMessage("frmScheduler::ButtonItemGoodTriggerTreeOnly_Click error in showdialog " & exMessage.ToString)
        End Try
        jnSetVariableObscure(Me, gConstOpacityClearVar)
    End Sub


End Class
