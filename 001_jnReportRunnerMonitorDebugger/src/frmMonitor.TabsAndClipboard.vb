' Handles the monitor form's tab clicks and buttons for the Processes and Batch Files tabs and for
' the clipboard group. Each copy button builds a text report by passing the result of a Populate…
' collector into a matching formatter, puts it on the clipboard, and shows any exception in a
' message box. The tab click handlers return early while bFrmMonitorIsLoading is True. The Batch
' tab handler reads log-file counts from tLogFilesDetailsToday and tLogFilesDetailsYesterday,
' fills the batch list view once (guarded by bArrayListGoodBadBatchLoaded), and then refreshes the
' list view on every click.
Imports System.IO
Imports Microsoft.Win32.TaskScheduler.TaskService

Partial Public Class frmMonitor
    Inherits DevComponents.DotNetBar.Office2007Form

#Region " Declarations "

#End Region

#Region " Processes tab "

#Region " SuperTabItem1Processes_Click "

    Private Sub SuperTabItem1Processes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SuperTabItem1Processes.Click

        ' Returning while loading means the process list is rebuilt only by clicks after the form
        ' has loaded, and every such click rebuilds it.
        If Me.bFrmMonitorIsLoading = True Then Return

        ListProcessInformation()

    End Sub

#End Region

#End Region

#Region " GroupBoxClipboard "

#Region " JnButtonCopyProcessInfo_Click  "

    Private Sub JnButtonCopyProcessInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonCopyProcessInfo.Click

        Try

            ' PopulateFormProcessesHeader is evaluated first, and its result is what
            ' PopulateClipboardProcessService turns into the clipboard text.
            Clipboard.SetText(PopulateClipboardProcessService(PopulateFormProcessesHeader))

        Catch ex As Exception

            ' Any exception from building the text or from setting the clipboard is reported here
            ' instead of leaving the handler.
            Dim dialogResult As MsgBoxResult = MsgBox("An exception has occured: " & ex.Message, MsgBoxStyle.Exclamation)

        End Try

    End Sub

#End Region

#Region " JnButtonCopyTaskSchedulerAll_Click  "

    Private Sub JnButtonCopyTaskSchedulerAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonCopyTaskSchedulerAll.Click

        Try

            ' The full-list, upcoming-runs and misses-and-failures copies all start from the same
            ' PopulateFormTaskScheduler result; only the formatter differs.
            Clipboard.SetText(PopulateClipboardTaskScheduler(PopulateFormTaskScheduler))

        Catch ex As Exception

            Dim dialogResult As MsgBoxResult = MsgBox("An exception has occured: " & ex.Message, MsgBoxStyle.Exclamation)

        End Try

    End Sub

#End Region

#Region " JnButtonCopyUpcomingRuns_Click "

    Private Sub JnButtonCopyUpcomingRuns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonCopyUpcomingRuns.Click

        Try

            Clipboard.SetText(PopulateClipboardTaskSchedulerUpcomingRuns(PopulateFormTaskScheduler))

        Catch ex As Exception

            Dim dialogResult As MsgBoxResult = MsgBox("An exception has occured: " & ex.Message, MsgBoxStyle.Exclamation)

        End Try

    End Sub

#End Region

#Region " TextBoxCopyMissedRunsAndFailures_TextChanged  "

    ''' <summary>
    ''' Despite its name, this runs on the Click event of the misses-and-failures copy button.
    ''' </summary>
    Private Sub TextBoxCopyMissedRunsAndFailures_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonCopyMissesAndFailures.Click

        Try

            ' Each copy replaces the whole clipboard contents.
            Clipboard.SetText(PopulateClipboardTaskSchedulerMissedRunsAndFailures(PopulateFormTaskScheduler))

        Catch ex As Exception

            Dim dialogResult As MsgBoxResult = MsgBox("An exception has occured: " & ex.Message, MsgBoxStyle.Exclamation)

        End Try

    End Sub

#End Region

#End Region

#Region " Batch Files tab "

#Region " JnButtonOpenBatchBackups_Click "

    Private Sub JnButtonOpenBatchBackups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonOpenBatchBackups.Click

        ' The folder path is read from the button's Tag, so the Tag must hold a path before the
        ' button is clicked.
        Process.Start(CStr(Me.JnButtonOpenBatchBackups.Tag))

    End Sub

#End Region

#Region " JnButtonOpenViewerBackups_Click "

    Private Sub JnButtonOpenViewerBackups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonOpenViewerBackups.Click

        Process.Start(CStr(Me.JnButtonOpenViewerBackups.Tag))

    End Sub

#End Region

    Private Sub JnButtonControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonControl1.Click

        ' Opens a fixed web address through the shell's default handler.
        Process.Start("https://www.vendor.example/")

    End Sub

#Region " SuperTabItem3Batch_Click "

    Private Sub SuperTabItem3Batch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SuperTabItem3Batch.Click

        Dim strPreviousDayLogFilesExists As String = ""
        Dim strTodayLogFilesExists As String = ""

        ' This check runs before the loading guard, so on the named computer the rerun and
        ' reprocess controls become visible even during load; on other machines their visibility
        ' is left unchanged.
        If UCase(Me.UserProcessEnvironmentVariable("COMPUTERNAME")) = "DEVMACHINE01" Then

            Me.JnButtonReprocessFile.Visible = True

            Me.JnCheckBoxQuietReruns.Visible = True

            Me.btnRerunTodayErrorFiles.Visible = True

            Me.btnRerunYesterdayErrorFiles.Visible = True

        End If

        If Me.bFrmMonitorIsLoading = True Then Return
        Dim dtMostRecentExecutionDateTime As DateTime
        ' booBatchFileExists picks the normal or the red icon, and shows or hides the log-count
        ' labels, their open buttons and the next-run label together.
        If Me.booBatchFileExists = True Then
            Me.SuperTabItem3Batch.Icon = My.Resources.Icon_Blue_gradient_32x32
            Me.LabelTimeOfLastUpdate.Text = "Time of last update: " & Format(Now, "Medium Time")
            Me.LabelTimeOfLastUpdate.Visible = False
            Me.LabelTodayLogFilesCount.Visible = True
            Me.JnButtonOpenTodayLogFiles.Visible = True
            Me.LabelYesterdayLogFilesCount.Visible = True
            Me.JnButtonOpenYesterdayLogFiles.Visible = True

            Me.LabelNextAutomaticReportRunsOn.Visible = True

        Else
            Me.SuperTabItem3Batch.Icon = My.Resources.Delete_icon_red_16x16
            Me.LabelTimeOfLastUpdate.Text = ""
            Me.LabelTimeOfLastUpdate.Visible = False
            Me.LabelTodayLogFilesCount.Visible = False
            Me.JnButtonOpenTodayLogFiles.Visible = False
            Me.LabelYesterdayLogFilesCount.Visible = False
            Me.JnButtonOpenYesterdayLogFiles.Visible = False

            Me.LabelNextAutomaticReportRunsOn.Visible = False

        End If

        Dim strMostRecentExecutionDateTime As String
        Dim strBatchLogFileExistsToolTip As String

        ' The count drives the wording: 1 gives the singular sentence and 3 gives "3 log files
        ' exist for today". Zero leaves strTodayLogFilesExists empty, and that empty string is
        ' what gets passed on below.
        If Me.tLogFilesDetailsToday.iFileCount > 0 Then
            If Me.tLogFilesDetailsToday.iFileCount = 1 Then
                strTodayLogFilesExists = "1 log file exists for today"
            Else
                strTodayLogFilesExists = Me.tLogFilesDetailsToday.iFileCount & " log files exist for today"
            End If

            dtMostRecentExecutionDateTime = Me.tLogFilesDetailsToday.dtMostRecentExecutionDateTime
            ' Built from the day number, the suffix from getDayNbrSuffix, MonthName and the Medium
            ' Time format; for day 5 of month 3 it starts with "5", then the suffix, then " " and
            ' MonthName(3), a comma and the time.
            strMostRecentExecutionDateTime = dtMostRecentExecutionDateTime.Day & getDayNbrSuffix(dtMostRecentExecutionDateTime.Day) & " " & MonthName(dtMostRecentExecutionDateTime.Month) & ", " & Format(dtMostRecentExecutionDateTime, "Medium Time")
            strBatchLogFileExistsToolTip = "Most recent log file execution on " & strMostRecentExecutionDateTime
            Me.LabelTodayLogFilesCount.Text = strTodayLogFilesExists
            Me.LabelTodayLogFilesCount.ToolTipText = strBatchLogFileExistsToolTip
        Else
            Me.LabelTodayLogFilesCount.Text = "No log files exist for today"
        End If
        strMostRecentExecutionDateTime = ""
        strBatchLogFileExistsToolTip = ""

        ' Same wording rules as for today, applied to yesterday's details.
        If Me.tLogFilesDetailsYesterday.iFileCount > 0 Then

            If Me.tLogFilesDetailsYesterday.iFileCount = 1 Then
                strPreviousDayLogFilesExists = "1 log file exists for yesterday"
            Else
                strPreviousDayLogFilesExists = Me.tLogFilesDetailsYesterday.iFileCount & " log files exist for yesterday"
            End If

            dtMostRecentExecutionDateTime = Me.tLogFilesDetailsYesterday.dtMostRecentExecutionDateTime

            strMostRecentExecutionDateTime = dtMostRecentExecutionDateTime.Day & getDayNbrSuffix(dtMostRecentExecutionDateTime.Day) & " " & MonthName(dtMostRecentExecutionDateTime.Month) & ", " & Format(dtMostRecentExecutionDateTime, "Medium Time")

            strBatchLogFileExistsToolTip = "Most recent log file execution on " & strMostRecentExecutionDateTime

            Me.LabelYesterdayLogFilesCount.Text = strPreviousDayLogFilesExists
            Me.LabelYesterdayLogFilesCount.ToolTipText = strBatchLogFileExistsToolTip

        Else

            Me.LabelYesterdayLogFilesCount.Text = "No log files exist for yesterday"

        End If

        ' The list is filled only once: the flag is set before the loop, so later clicks skip this
        ' block even if filling stopped partway.
        If Not bArrayListGoodBadBatchLoaded Then

            Call ArrayClearAllItems(aArrayListGoodBadBatch)

            ' Four elements (indexes 0 to 3): the log directory, yesterday's count sentence, a
            ' fixed "xxx" string, and today's count sentence; the sentences are empty when no
            ' files exist.
            Dim strStoredProcedureParameters(3) As String
            strStoredProcedureParameters(0) = strBatchLogFileDirectory
            strStoredProcedureParameters(1) = strPreviousDayLogFilesExists
            strStoredProcedureParameters(2) = "xxx"
            strStoredProcedureParameters(3) = strTodayLogFilesExists

            ' GetSubDirectoriesIntoString fills aArrayListGoodBadBatch; its Boolean result is not
            ' checked, so the loop works from whatever entries were added.
            Dim bGetSubDirectoriesIntoString As Boolean = GetSubDirectoriesIntoString(strStoredProcedureParameters, aArrayListGoodBadBatch)

            Dim iValidateXmlRowIndex As Integer
            Me.jnListViewBatch.Freeze()
            Me.jnListViewBatch.Items.Add("Batch .rar and .txt files")
            Me.jnListViewBatch.Items.Add("")
            bArrayListGoodBadBatchLoaded = True
            ' Entries are read in groups of three: index i is a folder name under the log
            ' directory, i+1 is compared with the upper-cased directory, and i+2 is the text
            ' shown. With 6 entries the loop visits i = 0 and i = 3.
            For iValidateXmlRowIndex = 0 To aArrayListGoodBadBatch.Count - 1 Step 3

                Me.jnListViewBatch.Items.Add(CStr(aArrayListGoodBadBatch(iValidateXmlRowIndex + 2)))

                ' DoEvents lets pending window messages run between entries, so other events can
                ' fire while the list is filling.
                Application.DoEvents()

                Dim strItemText As String = ""
                ' Combining with an empty string, then trimming spaces and double quotes,
                ' normalises the stored directory; the result is written back to
                ' strBatchLogFileDirectory on every pass.
                strBatchLogFileDirectory = Path.Combine(strBatchLogFileDirectory, "").Trim(" "c, Chr(34))
                If Not jnDirectoryExists(Path.Combine(strBatchLogFileDirectory, CStr(aArrayListGoodBadBatch(iValidateXmlRowIndex)))) Then
                    strItemText = UCase(strBatchLogFileDirectory)

                    ' If the group's second entry differs from the upper-cased directory, a
                    ' generic missing-folder line is added; otherwise the folder name picks the
                    ' today or yesterday tooltip.
                    If Not strItemText = CStr(aArrayListGoodBadBatch(iValidateXmlRowIndex + 1)) Then

                        jnListViewBatch.Items.Add("jnError | missing folder")

                    Else

                        ' Only an exact "Today" match gets the today tooltip; any other folder
                        ' name gets the yesterday one.
                        If CStr(aArrayListGoodBadBatch(iValidateXmlRowIndex)) = "Today" Then

                            ' The item text is the upper-cased directory directly followed by the
                            ' lower-cased folder name, with no separator inserted.
                            jnListViewBatch.Items.Add("jnError | " & UCase(strBatchLogFileDirectory) & LCase(CStr(aArrayListGoodBadBatch(iValidateXmlRowIndex))))

                            ' The tooltip goes on the last item, which is the one just added.
                            jnListViewBatch.Items(jnListViewBatch.Items.Count - 1).ToolTipText = "Missing today's logfiles folder."

                        Else

                            jnListViewBatch.Items.Add("jnError | " & UCase(strBatchLogFileDirectory) & LCase(CStr(aArrayListGoodBadBatch(iValidateXmlRowIndex))))

                            jnListViewBatch.Items(jnListViewBatch.Items.Count - 1).ToolTipText = "Missing yesteday's logfiles folder."

                        End If

                    End If

                End If

            Next

            ' Pairs with the Freeze call made before the items were added.
            Me.jnListViewBatch.Unfreeze()

        End If

        ' Runs on every click that passes the loading guard, whether or not the list was just
        ' filled.
        RefreshJnListView(Me)

        ' Resets the cursor at the end of the handler.
        Me.Cursor = Cursors.Default

    End Sub

#End Region

#End Region

End Class
