Imports System.IO

' The members of frmMonitor that its code calls and that its other files do not hold, written from what their
' callers pass and expect.
Partial Public Class frmMonitor
    Inherits DevComponents.DotNetBar.Office2007Form

    ' The Processes tab counts the program's processes from 0 up, one at a time.
    Private Const ReportRunnerExecutablesCount As Integer = 0
    Private Const ReportRunnerExecutablesCountIncrement As Integer = 1
    ' The batch grid's first column holds a run's folder, named by the run's date and time.
    Private Const c_iBatchLogRunDateTimeColumn As Integer = 0
    ' The rule logs are listed newest name first.
    Private Const IsBatchSortOrderDescending As Boolean = True

    Private bFrmMonitorIsLoading As Boolean
    Private bVersionUpdateAvailable As Boolean

    ''' <summary>How many batch logs were written on one day, and when the last of them was.</summary>
    Private Structure LogFilesDetails
        Friend iFileCount As Integer
        Friend dtMostRecentExecutionDateTime As Date
    End Structure

    ''' <summary>The folder of the viewer's session logs, which the refresh lists on each tick.</summary>
    Private Class SessionLogsFolder
        Friend DirectoryPath As String
    End Class

    Private ReadOnly Property FolderBrowserSessionLogs0 As SessionLogsFolder
        Get
            Return New SessionLogsFolder With {.DirectoryPath = strViewerLogFileDirectory}
        End Get
    End Property

#Region " Load and reload "

    ''' <summary>Empties the batch, event-server and viewer lists, so that each tab reads its log folder.</summary>
    Private Sub Initializedata()
        aArrayListGoodBadBatch.Clear()
        aArrayListGoodBadEventServer.Clear()
        aArrayListGoodBadViewer.Clear()
    End Sub

    ''' <summary>OK: reads the batch log folder again.</summary>
    Private Sub LoadReportRunnerData()
        bArrayListGoodBadBatchLoaded = False
        doThreadLoadGrid(Me, Nothing)
    End Sub

    ''' <summary>Reads the batch log folder again: empties the folder list and runs the Batch tab's load.</summary>
    Private Sub doThreadLoadGrid(ByVal sender As Object, ByVal e As EventArgs)
        jnListViewBatch.Items.Clear()
        SuperTabItem3Batch_Click(sender, e)
    End Sub

    ''' <summary>Redraws the Batch tab's folder list and fills its grid from the batch list.</summary>
    Private Sub RefreshJnListView(ByVal frm As frmMonitor)
        frm.jnListViewBatch.Refresh()
        frm.LoadTheBatchGrid()
    End Sub

    Private Sub SetVersionUpdateAvailable(ByVal bAvailable As Boolean)
        bVersionUpdateAvailable = bAvailable
    End Sub

    ''' <summary>Sizes the event-server grid's columns to what they show.</summary>
    Private Sub SetEventServerGrid(ByVal frm As frmMonitor)
        frm.DataGridViewX2EventServer.AutoResizeColumns()
    End Sub

#End Region

#Region " Batch logs "

    ''' <summary>Whether the batch log folder is there.</summary>
    Private ReadOnly Property booBatchFileExists As Boolean
        Get
            Return jnDirectoryExists(strBatchLogFileDirectory)
        End Get
    End Property

    Private ReadOnly Property tLogFilesDetailsToday As LogFilesDetails
        Get
            Return GetLogFilesDetails(Today)
        End Get
    End Property

    Private ReadOnly Property tLogFilesDetailsYesterday As LogFilesDetails
        Get
            Return GetLogFilesDetails(Today.AddDays(-1))
        End Get
    End Property

    ''' <summary>
    ''' The batch logs (.txt and .rar files in the batch log folder and its run folders) written on the day dtDay.
    ''' </summary>
    Private Function GetLogFilesDetails(ByVal dtDay As Date) As LogFilesDetails
        Dim tDetails As New LogFilesDetails
        If Not jnDirectoryExists(strBatchLogFileDirectory) Then Return tDetails
        For Each strFile As String In Directory.GetFiles(strBatchLogFileDirectory, "*", SearchOption.AllDirectories)
            Dim dtWritten As Date = File.GetLastWriteTime(strFile)
            If dtWritten.Date = dtDay AndAlso IsBatchLogFile(strFile) Then
                tDetails.iFileCount += 1
                If dtWritten > tDetails.dtMostRecentExecutionDateTime Then tDetails.dtMostRecentExecutionDateTime = dtWritten
            End If
        Next
        Return tDetails
    End Function

    Private Function IsBatchLogFile(ByVal strFile As String) As Boolean
        Dim strExtension As String = LCase(Path.GetExtension(strFile))
        Return strExtension = ".txt" OrElse strExtension = ".rar"
    End Function

    ''' <summary>
    ''' Lists the batch log folder strParameters(0) into aArrayList in groups of three: a folder's name, the log folder
    ''' in upper case, and the text shown for the folder. Group 0 is the log folder itself, shown with the counts of
    ''' today's and yesterday's logs (strParameters(3) and (1)). Then comes one group a run folder (a folder that
    ''' holds .txt or .rar logs) of this month, or of the previous month while CheckBoxPreviousMonth is checked, shown
    ''' with its logs. False when the log folder is missing.
    ''' </summary>
    Private Function GetSubDirectoriesIntoString(ByVal strParameters() As String, ByVal aArrayList As ArrayList) As Boolean
        Dim strDirectory As String = strParameters(0)
        aArrayList.AddRange(New String() {"", UCase(strDirectory), Trim(strParameters(3) & "  " & strParameters(1))})
        If Not jnDirectoryExists(strDirectory) Then Return False
        Dim dtMonth As Date = Today.AddDays(1 - Today.Day)
        If CheckBoxPreviousMonth.Checked Then dtMonth = dtMonth.AddMonths(-1)
        For Each strRun As String In Directory.GetDirectories(strDirectory)
            Dim dtRun As Date = Directory.GetLastWriteTime(strRun)
            Dim aLogs() As String = Directory.GetFiles(strRun).Where(AddressOf IsBatchLogFile).Select(AddressOf Path.GetFileName).ToArray()
            If aLogs.Length > 0 AndAlso dtRun.Year = dtMonth.Year AndAlso dtRun.Month = dtMonth.Month Then
                aArrayList.AddRange(New String() {Path.GetFileName(strRun), UCase(strDirectory), Path.GetFileName(strRun) & ": " & String.Join(", ", aLogs)})
            End If
        Next
        Return True
    End Function

    Private Function UserProcessEnvironmentVariable(ByVal strName As String) As String
        Return Environment.GetEnvironmentVariable(strName)
    End Function

#End Region

#Region " Clipboard "

    Private Function PopulateFormProcessesHeader() As String
        Return "Processes on " & Environment.MachineName & ", " & Now.ToString() & vbCrLf
    End Function

    Private Function PopulateFormTaskScheduler() As String
        Return "Scheduled tasks on " & Environment.MachineName & ", " & Now.ToString() & vbCrLf
    End Function

    Private Function PopulateClipboardProcessService(ByVal strHeader As String) As String
        Return strHeader & TextBoxReportRunnerInfo.Text
    End Function

    Private Function PopulateClipboardTaskScheduler(ByVal strHeader As String) As String
        Return strHeader & TextBoxSchedulerAll.Text
    End Function

    Private Function PopulateClipboardTaskSchedulerUpcomingRuns(ByVal strHeader As String) As String
        Return strHeader & TextBoxUpcomingRuns.Text
    End Function

    Private Function PopulateClipboardTaskSchedulerMissedRunsAndFailures(ByVal strHeader As String) As String
        Return strHeader & TextBoxMissedRunsAndFailures.Text
    End Function

#End Region

#Region " Refresh and Log tab "

    ''' <summary>
    ''' The share of physical memory (in percent) that is free, as GetMemoryInfo last read it: for iProcessID 0 the
    ''' whole machine's, otherwise what that process leaves free.
    ''' </summary>
    Private Function ProcessPhysicalMemoryUsed(ByVal frm As frmMonitor, ByVal iProcessID As Integer) As Integer
        If iProcessID = 0 Then Return frm._PercentFreePhysicalMemory
        Return CInt(100 - Process.GetProcessById(iProcessID).WorkingSet64 / frm._TotalPhysicalMemory * 100)
    End Function

    ''' <summary>Reads the Viewer tab's logs again while that tab is shown.</summary>
    Private Sub UpdateViewer()
        If SuperTabControlEventServer.SelectedTab Is SuperTabItemViewer Then SuperTabItemViewer_Click(Me, Nothing)
    End Sub

    ''' <summary>Shows when the window last refreshed.</summary>
    Private Sub ProcessStatusReporting(ByVal frm As frmMonitor)
        frm.LabelTimeOfLastUpdate.Text = "Time of last update: " & Format(Now, "Medium Time")
    End Sub

    ''' <summary>The errors the window has traced, as the Log tab shows them.</summary>
    Private ReadOnly Property FormatLog As String
        Get
            Return TextBoxLog.Text
        End Get
    End Property

    ''' <summary>Shows strLog in the Log tab, and shows or hides that tab.</summary>
    Private Sub _ShowHideLog(ByVal strLog As String, ByVal bShow As Boolean)
        TextBoxLog.Text = strLog
        SuperTabItem2Log.Visible = bShow
    End Sub

    ''' <summary>Writes an error to the Log tab, with the time and where it happened.</summary>
    Private Sub jnTraceError(ByVal ex As Exception, ByVal strWhere As String)
        TextBoxLog.AppendText(Now.ToString() & "  " & strWhere & ": " & ex.Message & vbCrLf)
    End Sub

    Private Sub ReportError(ByVal ex As Exception)
        jnTraceError(ex, SuperTabItem1Processes.Text)
    End Sub

#End Region

End Class
