' Fills and drives the Batch tab of the monitor form. LoadTheBatchGrid turns the shared list
' aArrayListGoodBadBatch into grid rows, filters them by the non-zero checkbox and sorts them
' newest first by run date. The refresh and previous-month handlers clear
' bArrayListGoodBadBatchLoaded and call doThreadLoadGrid, while the checkbox handler only redraws
' from the list already held. The other handlers open log folders under strBatchLogFileDirectory,
' and the Event Server tab click fills aArrayListGoodBadEventServer before building its own grid.
Imports DevComponents.DotNetBar

Partial Public Class frmMonitor
    Inherits Office2007Form

    Private Sub LoadTheBatchGrid()
        ' Hiding the grid and suspending layout before clearing keeps it from repainting for each
        ' added row; both are undone after the sort.
        ProgressBarBatch.Value = 0
        DataGridViewBatch.Visible = False
        DataGridViewBatch.SuspendLayout()
        DataGridViewBatch.Rows.Clear()

        Dim FileRuleLogs As String = ""
        Dim MailRuleLogs As String = ""
        Dim SQLRuleLogs As String = ""
        Dim ReportRuleLogs As String = ""

        Dim BadColour As Boolean = False
        ' Maximum is the list count and the loop sets Value to iType + 1, so Value never passes
        ' Maximum; with 7 entries it steps 1, 4, 7.
        ProgressBarBatch.Maximum = aArrayListGoodBadBatch.Count()
        ' The list holds groups of three (folder, log folder, text shown), as the Batch tab reads
        ' it; the first entry of each group is read, and group 0, the log folder itself, is
        ' skipped below.
        For iType = 0 To aArrayListGoodBadBatch.Count() - 1 Step 3
            ProgressBarBatch.Value = iType + 1
            ProgressBarBatch.Refresh()

            LabelMonitorRunBatchStatus.Text = "" & ProgressBarBatch.Value & "" & ProgressBarBatch.Maximum
            ' DoEvents lets the bar repaint mid-loop, but it also lets other events run while the
            ' grid is half filled.
            Application.DoEvents()

            FileRuleLogs = ""
            MailRuleLogs = ""
            SQLRuleLogs = ""
            ReportRuleLogs = ""

            If iType <> 0 Then
                FileRuleLogs = GetDelimitedField(CStr(aArrayListGoodBadBatch(iType)), 0, "")
                MailRuleLogs = GetDelimitedField(CStr(aArrayListGoodBadBatch(iType)), 1, "")
                SQLRuleLogs = GetDelimitedField(CStr(aArrayListGoodBadBatch(iType)), 2, "")
                ReportRuleLogs = GetDelimitedField(CStr(aArrayListGoodBadBatch(iType)), 3, "")

                ' With the box ticked, only entries whose third field is non-empty become rows;
                ' unticked, every entry after group 0 is added.
                If Me.CheckBoxBatchNonZeroOnly.Checked = True Then
                    If (SQLRuleLogs = "") = True Then
                        BadColour = False
                    Else
                        BadColour = True
                    End If
                Else
                    BadColour = True
                End If

                Dim stringRow() As String = {FileRuleLogs, MailRuleLogs, SQLRuleLogs, ReportRuleLogs}

                If BadColour = True Then
                    Dim iNewRow As Integer = DataGridViewBatch.Rows.Add(stringRow)
                End If
                stringRow = Nothing
            End If

        Next iType

        ' The sort runs once, after all rows are in, so the newest run date ends up at the top.
        DataGridViewBatch.Sort(DataGridViewBatch.Columns(c_iBatchLogRunDateTimeColumn), System.ComponentModel.ListSortDirection.Descending)
        DataGridViewBatch.ResumeLayout()

        DataGridViewBatch.Visible = True

        LabelMonitorRunBatchStatus.Text = "Last Batch Statuses"

    End Sub

    Private Sub SuperTabItemBackups_Click(sender As Object, e As EventArgs) Handles SuperTabItemBackups.Click
        SetVersionUpdateAvailable(False)
    End Sub

    Private Sub JnButtonOpenViewerLogDirectory_Click(sender As Object, e As EventArgs) Handles JnButtonOpenViewerLogDirectory.Click
        OpenLogDirectory(strViewerLogFileDirectory)
    End Sub

    Private Sub JnButtonOpenBatchLogDirectory_Click(sender As Object, e As EventArgs) Handles JnButtonOpenBatchLogDirectory.Click
        OpenLogDirectory(strBatchLogFileDirectory)
    End Sub


    Private Sub CheckBoxBatchNonZeroOnly_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxBatchNonZeroOnly.CheckedChanged
        ' Disabling the box during the reload stops a second toggle, delivered through DoEvents,
        ' from restarting the fill midway.
        Me.CheckBoxBatchNonZeroOnly.Enabled = False
        LoadTheBatchGrid()
        Me.CheckBoxBatchNonZeroOnly.Enabled = True
    End Sub

    Private Sub JnButtonRefreshBatch_Click(sender As Object, e As EventArgs) Handles JnButtonRefreshBatch.Click
        ' The loaded flag is cleared before the reload call, the same flag the Event Server tab
        ' checks before rebuilding its list.
        bArrayListGoodBadBatchLoaded = False
        doThreadLoadGrid(Me, Nothing)
    End Sub

    Private Sub CheckBoxPreviousMonth_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPreviousMonth.CheckedChanged
        bArrayListGoodBadBatchLoaded = False
        doThreadLoadGrid(Me, Nothing)
    End Sub

    Private Sub DataGridViewX1_DoubleClick(sender As Object, e As EventArgs) Handles DataGridViewBatch.DoubleClick
        Dim ORow As DataGridViewRow = DataGridViewBatch.CurrentRow
        If ORow Is Nothing Then Exit Sub

        ' CStr turns a Nothing cell into an empty string, so a missing run date falls through to
        ' the message; otherwise the trimmed cell text names a subfolder of the batch log
        ' directory.
        If CStr(DataGridViewBatch.Rows(ORow.Index).Cells(c_iBatchLogRunDateTimeColumn).Value) <> "" Then
            OpenLogDirectory(IO.Path.Combine(strBatchLogFileDirectory, Trim(CStr(DataGridViewBatch.Rows(ORow.Index).Cells(c_iBatchLogRunDateTimeColumn).Value))))
        Else
            Dim mRes = MsgBox("Sorry, that bactch can't be opened (deleted?)", MsgBoxStyle.OkOnly)
        End If

    End Sub

    Private Sub ButtonItemFileRuleLogs_Click(sender As Object, e As EventArgs) Handles ButtonItemFileRuleLogs.Click
        ' These three buttons open the same subfolders that the Event Server tab reads.
        OpenLogDirectory(strBatchLogFileDirectory + "\12")
    End Sub

    Private Sub ButtonItemMailRuleLogs_Click(sender As Object, e As EventArgs) Handles ButtonItemMailRuleLogs.Click
        OpenLogDirectory(strBatchLogFileDirectory + "\13")
    End Sub

    Private Sub ButtonItemSQLRuleLogs_Click(sender As Object, e As EventArgs) Handles ButtonItemSQLRuleLogs.Click
        OpenLogDirectory(strBatchLogFileDirectory + "\14")
    End Sub


    Private Sub SuperTabItemEventServer_Click(sender As Object, e As EventArgs) Handles SuperTabItemEventServer.Click
        SetVersionUpdateAvailable(False)

        Me.CheckBoxEventServerNonZeroOnly.Enabled = False
        JnTextBoxMonitorReportEventsRuleLog.Text = ""

        ' The list is rebuilt only while the flag is False. Each LoadGridBackEnd call appends to
        ' the same list in the order 12, 13, 14, so the grid calls that follow see entries from
        ' all three folders.
        If bArrayListGoodBadEventServerLoaded = False Then
            aArrayListGoodBadEventServer.Clear()

            Dim bGoodChangedFlag As Boolean = LoadGridBackEnd(strBatchLogFileDirectory + "\12", "ei", aArrayListGoodBadEventServer, IsBatchSortOrderDescending, "\12")
            Dim bBadChangedFlag As Boolean = LoadGridBackEnd(strBatchLogFileDirectory + "\13", "ei", aArrayListGoodBadEventServer, IsBatchSortOrderDescending, "\13")
            Dim bNeitherGoodOrBadChangedFlag As Boolean = LoadGridBackEnd(strBatchLogFileDirectory + "\14", "ei", aArrayListGoodBadEventServer, IsBatchSortOrderDescending, "\14")

        End If

        LoadTheEventServerGrid()
        SetEventServerGrid(Me)
        CheckBoxEventServerNonZeroOnly.Enabled = True
    End Sub
End Class
