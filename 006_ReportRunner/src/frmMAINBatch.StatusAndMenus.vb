' Code-behind for the batch form's status bar, notification balloon, news and job context menus,
' debug-log ribbon buttons and progress display. The status label's Tag carries a delimited record
' (arguments, target, item type) that the click handler splits to decide whether to open a link or
' file or to start a program with arguments. Job menu items and the Enter key all go through
' DoOneBatchOrDndJobItemAction, differing only in the action resource they pass. The debug buttons
' keep the registry value and ReportRunner.bDebugLogOn in step.
Imports DevComponents.DotNetBar

Partial Public Class frmMAINBatch
    Inherits Office2007RibbonForm

    Private Sub lblBarStatus_Click(sender As System.Object, e As System.EventArgs) Handles lblBarStatus.Click
        ' The Tag record is read three times: field 0 holds the arguments, field 1 the target and
        ' field 2 the trimmed item type.
        Dim strArguments As String = jnString.GetDelimitedField(CStr(Me.lblBarStatus.Tag), 0, My.Resources.strTagDelimiter)
        Dim strFileName As String = jnString.GetDelimitedField(CStr(Me.lblBarStatus.Tag), 1, My.Resources.strTagDelimiter)
        Dim strItemType As String = Trim(jnString.GetDelimitedField(CStr(Me.lblBarStatus.Tag), 2, My.Resources.strTagDelimiter))
        If strItemType = My.Resources.strStatusTagType1 Then
            ' A target whose first four lowercased characters match strLinkPrefix is started
            ' without any file check. Any other target of the first type is started only if the
            ' file exists; otherwise the click does nothing.
            If Strings.Left(LCase(strFileName), 4) = My.Resources.strLinkPrefix Then
                jnProcess.Start(strFileName, False)
                Exit Sub
            End If
            If jnFile.File.Exists(strFileName) Then
                jnProcess.Start(strFileName, False)
                Exit Sub
            End If
        ElseIf strItemType = My.Resources.strStatusTagType2 Then
            ' The second type starts the target with the stored arguments and does not check that
            ' the file exists.
            jnProcess.StartWithArguments(strFileName, strArguments)
        End If

    End Sub
    Private Sub NotifyIcon1_BalloonTipClicked(sender As Object, e As System.EventArgs) Handles NotifyIconBatch.BalloonTipClicked
        Dim strFileName As String = CStr(Me.NotifyIcon1.Tag)
        ' Same link-or-existing-file rule as the status label, applied to the target kept in the
        ' balloon's Tag.
        If Strings.Left(LCase(strFileName), 4) = My.Resources.strLinkPrefix Then
            jnProcess.Start(strFileName, False)
            Exit Sub
        End If
        If jnFile.File.Exists(strFileName) Then
            jnProcess.Start(strFileName, False)
        End If
    End Sub
    Private Sub ShowPreviousToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowPreviousToolStripMenuItem.Click

        ' Previous steps the news record index back by one before reloading. Next reloads without
        ' changing the index here.
        jnNews.intLastJNReportRunnerNewsRecord -= 1

        UpdateDorreZoNews(Me, Me, Nothing)

    End Sub

    Private Sub ShowNextToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowNextToolStripMenuItem.Click

        UpdateDorreZoNews(Me, Me, Nothing)

    End Sub

    Private Sub HideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideToolStripMenuItem.Click

        ' Hiding resets the bar to its not-running state and clears both Text and Tag. A later
        ' click then reads fields from an empty Tag.
        Call MyApplicationTextinfo.SetBarStatusTo_Normal_NotRunning(Me.jnBarNotificationArea)

        Call jnFormTabbedGroup.SetTabbedGroupVisibility(Me.jnBarNotificationArea, False)
        Me.lblBarStatus.Text = ""
        Me.lblBarStatus.Tag = String.Empty

    End Sub

    Private Sub lblBarStatus_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lblBarStatus.MouseUp

        ' The context menu opens only on a right click while the notification area is visible.
        If jnFormTabbedGroup.TabbedGroupIsVisible(Me.jnBarNotificationArea) Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' Y is the form height less the menu height less 43. For example, a 600-high form
                ' with a 100-high menu gives y = 457.
                Me.ContextMenuStrip1.Show(New System.Drawing.Point(e.X, Me.Height - Me.ContextMenuStrip1.Height - 43))
            End If
        End If

    End Sub

    Public Sub jnResetProgressBarTo1()

        ' The bar is reset to 1 and then hidden, so it starts from that value when it is next
        ' shown.
        Me.ProgressBarXBar.Value = 1
        Me.ProgressBarXBar.Hide()

    End Sub

    Private Sub jnDataGridViewXBatchJobList_KeyDown(sender As Object, e As KeyEventArgs) Handles jnDataGridViewXBatchJobList.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key press keeps the grid from handling Enter itself, for example by
            ' moving to the next row, before the job runs.
            e.SuppressKeyPress = True

            Call DoOneBatchOrDndJobItemAction(Me, Me, Nothing, My.Resources.strRunJobKeyAction)

        End If

    End Sub
    Private Sub ButtonItemDebugOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItemDebugOff.Click

        ' The off message is written while logging is still on, so the log records its own
        ' shutdown.
        If ReportRunner.bDebugLogOn Then
            Call ReportRunner.WriteToErrorLogFile(My.Resources.II8)
        End If

        ' Storing the off value in the registry keeps debug logging off for later runs.
        RegKey.SetValueOf(My.Resources.RegKey7, My.Resources.strDebugLogValueName, My.Resources.strDebugLogOffValue)

        ReportRunner.bDebugLogOn = False

        Call ShowFrmBatchDebugLog(My.Resources.strDebugLogOffMessage)

    End Sub
    Private Sub ButtonItemDebugOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItemDebugOn.Click

        ' If the registry already holds the on value, the user is told and nothing is rewritten.
        If Trim(RegKey.GetValueOf(My.Resources.RegKey7, My.Resources.strDebugLogValueName)) = My.Resources.nine Then
            Call ShowFrmBatchDebugLog(My.Resources.strDebugLogAlreadyOnMessage)

            Exit Sub
        End If

        RegKey.SetValueOf(My.Resources.RegKey7, My.Resources.strDebugLogValueName, My.Resources.nine)

        Dim bLogFileVerboseOn As Boolean = LogHandle.VerboseStatus()
        ' After the on value is stored, the log is started with the app version, machine name and
        ' runtime version.
        Dim bDebugLogStarted As Boolean = ReportRunner.WriteToErrorLogFile(My.Resources.strDebugLogOnMessage)
        Dim bVersionLogged As Boolean = ReportRunner.WriteToErrorLogFile(My.Resources.strAppVersionLabel & My.Application.Info.Version.ToString())
        Call ReportRunner.WriteToErrorLogFile(My.Resources.strMachineLabel & Environment.MachineName)
        Call ReportRunner.WriteToErrorLogFile(My.Resources.strRuntimeVersionLabel & Environment.Version.ToString())

        ' Shows the user the product log file name and the folder that holds it.
        Call ShowFrmBatchDebugLog(My.Resources.strListOfLogFiles & ReportRunner.strProductLogFileName & My.Resources.II5 & My.Application.gAppLogFileFolder & My.Resources.strColon)
        Call ShowFrmBatchDebugLog(My.Resources.strDebugLogOnFinishedMessage)

    End Sub

    Private Sub RunToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RunToolStripMenuItem.Click

        Call DoOneBatchOrDndJobItemAction(Me, Me, Nothing, My.Resources.strRunJobMenuAction)

    End Sub

    Private Sub TurnJobOffToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TurnJobOffToolStripMenuItem.Click

        Call DoOneBatchOrDndJobItemAction(Me, Me, Nothing, My.Resources.strTurnJobOffAction)

    End Sub

    Private Sub TurnJobOnToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TurnJobOnToolStripMenuItem.Click

        Call DoOneBatchOrDndJobItemAction(Me, Me, Nothing, My.Resources.strTurnJobOnAction)

    End Sub

    Private Sub FlagJobToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FlagJobToolStripMenuItem.Click

        Call DoOneBatchOrDndJobItemAction(Me, Me, Nothing, My.Resources.strFlagJobAction)

    End Sub

    Private Sub NoteJobToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NoteJobToolStripMenuItem.Click

        Call DoOneBatchOrDndJobItemAction(Me, Me, Nothing, My.Resources.strNoteJobAction)

    End Sub
    Private Sub RibbonTabExit_MouseUp(sender As Object, e As MouseEventArgs) Handles RibbonTabExit.MouseUp

        ' The app exits only if the Exit tab is checked when the mouse is released.
        If Me.RibbonTabExit.Checked Then
            Call ExitFromHere(Me)

        End If

    End Sub

    Public Sub jnRefreshBatchStatusWithPercentage(ByVal strTask As String, ByVal intProgressUpdate As Integer)

        ' For example, task "Load" at 40 gives "Load", then the separator, then "40", then the
        ' suffix.
        Me.lblBarStatus.Text = strTask & My.Resources.strProgressSeparator & intProgressUpdate.ToString() & My.Resources.strProgressSuffix

        ' Refresh repaints the label at once. DoEvents pumps pending messages so the text appears
        ' during long UI-thread work, and it also lets queued clicks run before this call returns.
        Call Me.lblBarStatus.Refresh()
        Call My.Application.DoEvents()
    End Sub
    Public Sub jnRefreshBatchStatusMessageOnly(ByVal strTaskMessage As String)

        Me.lblBarStatus.Text = strTaskMessage

        Call Me.lblBarStatus.Refresh()
        Call My.Application.DoEvents()

    End Sub
    Private Sub jnCheckToClearBatchStatusMessageAndLoadANewsRecord()

        ' The double negative reduces to: the label shows either the success or the failure
        ' message. Any other text is left in place.
        If Not (Me.lblBarStatus.Text <> ReportRunner.strBatchRanSuccessfully And Me.lblBarStatus.Text <> ReportRunner.strBatchRanUnsuccessfully) Then
            Call jnCheckToClearBatchStatusMessage()

        End If

    End Sub


End Class
