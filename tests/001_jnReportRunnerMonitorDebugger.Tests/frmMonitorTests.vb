Imports System.IO
Imports System.Xml.Linq
Imports Microsoft.Win32.TaskScheduler
Imports Xunit

' Every test opens the window on log folders it makes; they share those folders, so they run one at a time.

<Collection("frmMonitor")>
Public Class StartAndRefreshTests

    ''' <summary>
    ''' Each label must read a fixed prefix followed by the whole folder path the helper uses, while
    ''' each watcher is checked only by how its path ends.
    ''' </summary>
    <Fact>
    Public Sub TheWindowFindsItsLogFoldersBesideTheProgramAndWatchesThem()
        ' Using disposes the Monitor even when an assertion throws, before the next test of the
        ' collection works in the same log folders.
        Using m As New Monitor()
            Assert.Equal("s11130" & Monitor.BatchDirectory, m.Control(Of Label)("LabelBatchLogFileDirectory").Text)
            Assert.Equal("s11185" & Monitor.ViewerDirectory, m.Control(Of Label)("LabelViewerLogFileDirectory").Text)
            Assert.EndsWith("s10990", m.Control(Of FileSystemWatcher)("FileSystemWatcherBatch").Path)
            Assert.EndsWith("s11059", m.Control(Of FileSystemWatcher)("FileSystemWatcherViewer").Path)
        End Using
    End Sub

    <Fact>
    Public Sub TheRefreshWritesWhatItCannotReadToTheLogTab()
        ' The memory figures come from kernel32, which Mono does not have: each refresh traces that and goes on.
        Using m As New Monitor()
            Dim log As TextBox = m.Control(Of TextBox)("TextBoxLog")
            ' Opening the window has already written to the Log tab, so the count below is taken
            ' after that first entry.
            Assert.Contains("s9669", log.Text)
            ' Blank lines are left out of the count, so a trailing line break in the box cannot
            ' change it: with 3 non-blank lines before the tick, exactly 4 must follow.
            Dim iLines As Integer = log.Lines.Count(Function(l) l <> "")
            m.Handle("TimerUpdate_Tick")
            Assert.Equal(iLines + 1, log.Lines.Count(Function(l) l <> ""))
        End Using
    End Sub

    <Fact>
    Public Sub ARefreshWithThePleaseWaitFlagSetButNoPleaseWaitWindowGoesOn()
        ' The flag is a non-public Shared field of jnPleaseWait, reached by reflection; being
        ' Shared, it stays set for every later test in the process unless it is reset.
        Dim flag As Reflection.FieldInfo = GetType(frmMonitor).Assembly.GetType("jnReportRunnerMonitorDebugger.jnPleaseWait").GetField("PleaseWaitVisible", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)
        Using m As New Monitor()
            Dim log As TextBox = m.Control(Of TextBox)("TextBoxLog")
            Dim iLines As Integer = log.Lines.Count(Function(l) l <> "")
            flag.SetValue(Nothing, True)
            ' Finally puts the flag back to False even when the tick throws, so the other tests
            ' never run with it set.
            Try
                m.Handle("TimerUpdate_Tick")
            Finally
                flag.SetValue(Nothing, False)
            End Try
            ' With the flag set, a tick still adds exactly one traced line, just as a plain
            ' refresh does.
            Assert.Equal(iLines + 1, log.Lines.Count(Function(l) l <> ""))
        End Using
    End Sub

    <Fact>
    Public Sub TheSliderSetsTheRefreshIntervalInSeconds()
        Using m As New Monitor()
            ' The slider counts seconds and the timer milliseconds: a value of 12 gives 12 × 1000
            ' = 12000.
            m.Control(Of TrackBar)("Slider1TimerValue").Value = 12
            Assert.Equal(12000, m.Control(Of Timer)("TimerUpdate").Interval)
        End Using
    End Sub

    <Fact>
    Public Sub TheServicesAndEventViewerButtonsSayWhatComesThenStartTheirPrograms()
        Using m As New Monitor()
            ' Each click must open exactly one message box, which is answered before the program
            ' is started.
            Assert.Equal(1, Monitor.AnsweringMessageBoxes(Sub() m.Click("JnButtonServices")))
            Assert.Equal(1, Monitor.AnsweringMessageBoxes(Sub() m.Click("JnButtonEventViewer")))
            ' Both launches are checked with Contains, so the order in which the two programs were
            ' recorded does not matter.
            Dim started As String = Monitor.StartedPrograms(2)
            Assert.Contains("s11538", started)
            Assert.Contains("s11876", started)
        End Using
    End Sub

End Class

<Collection("frmMonitor")>
Public Class ProcessesAndSchedulerTests

    <Fact>
    Public Sub TheProcessesTabListsTheProgramsProcessesButNotTheCacheEngineAndCopiesThem()
        Dim programs As New List(Of Process)
        ' Two copies of the same sleeping program, one under each name, so the process list holds
        ' processes by those names for 60 seconds.
        For Each strName As String In {"ReportRunnerMonitorTest", "ReportRunnerCacheEngine"}
            Dim strCopy As String = Path.Combine(Monitor.FakeBin, strName)
            ' CreateDirectory does nothing when the folder already exists, so repeating it on each
            ' pass is harmless.
            Directory.CreateDirectory(Monitor.FakeBin)
            ' Overwrite is True so a copy left from an earlier run is replaced rather than making
            ' the copy fail.
            File.Copy("/bin/sleep", strCopy, True)
            programs.Add(Process.Start(strCopy, "60"))
        Next
        ' Finally kills both sleeping processes even when an assertion fails, so none outlives the
        ' test.
        Try
            Using m As New Monitor()
                m.Handle("SuperTabItem1Processes_Click")
                Dim info As String = m.Control(Of TextBox)("TextBoxReportRunnerInfo").Text
                ' A process line starts after a line break with its id and a space; the space
                ' keeps id 123 from matching a line for 1234.
                Assert.Contains(vbCrLf & programs(0).Id & " ", info)
                Assert.DoesNotContain(vbCrLf & programs(1).Id & " ", info)
                ' other programs of the machine may match too: of the test's own two, only the first is counted
                Assert.Equal(1, programs.Where(Function(p) info.Contains(vbCrLf & p.Id & " ")).Count())
                ' Only the lower bound matters here: the counter must see at least the one test
                ' process, and others on the machine may add to it.
                Assert.InRange(m.Field(Of Integer)("_TotalReportRunnerProcessesRunning"), 1, Integer.MaxValue)
                ' the command line comes from WMI, which Mono does not have: the failure goes to the Log tab
                Assert.Contains("Processes: ", m.Control(Of TextBox)("TextBoxLog").Text)
                m.Click("JnButtonCopyProcessInfo")
                ' The clipboard holds a heading followed by exactly the text of the tab.
                Assert.StartsWith("Processes on ", Clipboard.GetText())
                Assert.EndsWith(info, Clipboard.GetText())
            End Using
        Finally
            programs.ForEach(Sub(p) p.Kill())
        End Try
    End Sub

    <Fact>
    Public Sub TheSchedulerTabListsAllEnabledAndFailedTasksAndCopiesEachList()
        ' The store is emptied first, so tasks left from an earlier run cannot change the counts
        ' asserted below.
        Dim strStore As String = Path.Combine(Path.GetTempPath(), "p001-monitor-tests-tasks")
        If Directory.Exists(strStore) Then Directory.Delete(strStore, True)
        ' The variable is set before TaskService is created; the tasks registered below are then
        ' read back as XML files from this folder.
        Environment.SetEnvironmentVariable("TASK_SCHEDULER_FOLDER", strStore)
        Using ts As New TaskService()
            For Each strTask As String In {"Nightly", "Archive", "Sales"}
                Dim definition As TaskDefinition = ts.NewTask()
                ' Only Archive's one trigger is disabled, which is what keeps it out of the
                ' upcoming runs below.
                definition.Triggers.Add(New WeeklyTrigger()).Enabled = (strTask <> "Archive")
                ' The description is what the full list shows after the task, as in ": Archive
                ' batch".
                definition.RegistrationInfo.Description = strTask & " batch"
                ts.RootFolder.RegisterTaskDefinition(strTask, definition)
            Next
        End Using
        ' Nightly and Archive ran well last time, Sales ended with an error
        For Each strTask As String In {"Nightly", "Archive", "Sales"}
            Dim task As XElement = XElement.Load(Path.Combine(strStore, strTask & ".xml"))
            ' The result is written into the saved task files after registration and before the
            ' window opens, so the window reads Sales as the one failure.
            task.Element("Status").SetAttributeValue("LastTaskResult", If(strTask = "Sales", 1, 0))
            task.Save(Path.Combine(strStore, strTask & ".xml"))
        Next

        Using m As New Monitor()
            m.Handle("SuperTabItem2Scheduler_Click")
            Dim all As String = m.Control(Of TextBox)("TextBoxSchedulerAll").Text
            Dim upcoming As String = m.Control(Of TextBox)("TextBoxUpcomingRuns").Text
            Dim failed As String = m.Control(Of TextBox)("TextBoxMissedRunsAndFailures").Text
            ' All three tasks are listed; Archive drops out of the upcoming list and only Sales is
            ' counted as failed.
            Assert.StartsWith("Tasks: 3", all)
            Assert.Contains(": Archive batch", all)
            Assert.StartsWith("Tasks: 2", upcoming)
            Assert.DoesNotContain("Task: Archive", upcoming)
            Assert.Contains("    400: ", upcoming)
            Assert.StartsWith("Tasks: 1" & vbCrLf & "Task: Sales", failed)
            Assert.True(m.Control(Of DevComponents.DotNetBar.SuperTabItem)("SuperTabItem2Log").Visible)

            ' Each pair names a copy button and the list it must copy, so one loop checks all
            ' three buttons.
            For Each pair As String() In {({"JnButtonCopyTaskSchedulerAll", all}), ({"JnButtonCopyUpcomingRuns", upcoming}), ({"JnButtonCopyMissesAndFailures", failed})}
                m.Click(pair(0))
                Assert.StartsWith("Scheduled tasks on ", Clipboard.GetText())
                Assert.EndsWith(pair(1), Clipboard.GetText())
            Next
        End Using
    End Sub

End Class

<Collection("frmMonitor")>
Public Class BatchTabTests

    ''' <summary>
    ''' Run folders begin with the date in this form, so today's runs are named from it.
    ''' </summary>
    Private Shared ReadOnly strToday As String = Today.ToString("yyyy-MM-dd")
    ''' <summary>
    ''' Going back Today.Day days always lands on the last day of the previous month: on 15 March
    ''' that is 29 February in a leap year, at 09:00; on 1 March it is the last day of February.
    ''' </summary>
    Private Shared ReadOnly dtLastMonth As Date = Today.AddDays(-Today.Day).AddHours(9)

    Private Shared Function Run(ByVal strName As String) As String
        ' Every run folder sits directly inside the batch log folder.
        Return Path.Combine(Monitor.BatchDirectory, strName)
    End Function

    ''' <summary>
    ''' Two runs today (Nightly with a .txt and a .rar, Sales with a .txt), one Nightly run dated
    ''' last month, and a rule log folder "12" that holds a .ei file.
    ''' </summary>
    Private Shared Sub MakeRuns()
        Monitor.WriteLog(Run(strToday & " 0930 Nightly"), "Nightly.txt", "ran")
        Monitor.WriteLog(Run(strToday & " 0930 Nightly"), "Nightly.rar", "x")
        Monitor.WriteLog(Run(strToday & " 1400 Sales"), "Sales.txt", "ran")
        Monitor.WriteLog(Run(dtLastMonth.ToString("yyyy-MM-dd") & " 0900 Nightly"), "Nightly.txt", "ran", dtLastMonth)
        Monitor.WriteLog(Run("12"), "Orders.ei", "0")
    End Sub

    <Fact>
    Public Sub TheBatchTabCountsTodaysAndYesterdaysLogs()
        ' Yesterday at 09:30, which is the time the tooltip must show.
        Dim dtYesterday As Date = Today.AddDays(-1).AddHours(9.5)
        Using m As New Monitor(prepare:=Sub()
                                            MakeRuns()
                                            Monitor.WriteLog(Run("yesterday 0930 Nightly"), "Nightly.txt", "ran", dtYesterday)
                                        End Sub)
            m.Handle("SuperTabItem3Batch_Click")
            Dim today As ToolStripStatusLabel = m.Control(Of ToolStripStatusLabel)("LabelTodayLogFilesCount")
            Dim yesterday As ToolStripStatusLabel = m.Control(Of ToolStripStatusLabel)("LabelYesterdayLogFilesCount")
            ' Today's count of 3 is Nightly.txt, Nightly.rar and Sales.txt; the Orders.ei written
            ' by MakeRuns is not counted.
            Assert.Equal("3 log files exist for today", today.Text)
            Assert.Equal("1 log file exists for yesterday", yesterday.Text)
            ' The tooltip starts with the day of the month and ends with the month name, a comma
            ' and the medium time of the newest log of yesterday.
            Assert.StartsWith("Most recent log file execution on " & dtYesterday.Day, yesterday.ToolTipText)
            Assert.EndsWith(MonthName(dtYesterday.Month) & ", " & Format(dtYesterday, "Medium Time"), yesterday.ToolTipText)
        End Using
    End Sub

    <Fact>
    Public Sub AMissingLogFolderIsReportedAndItsCountsHidden()
        ' The batch log folder is not made, so the tab has nothing to read.
        Using m As New Monitor(bMakeBatchDirectory:=False)
            m.Handle("SuperTabItem3Batch_Click")
            Dim items As IEnumerable(Of String) = m.Control(Of ListView)("jnListViewBatch").Items.Cast(Of ListViewItem).Select(Function(i) i.Text)
            ' The missing folder shows as an error item whose path is upper-cased.
            Assert.Contains("jnError | " & UCase(Monitor.BatchDirectory), items)
            Assert.Equal("No log files exist for today", m.Control(Of ToolStripStatusLabel)("LabelTodayLogFilesCount").Text)
            Assert.False(m.Control(Of ToolStripStatusLabel)("LabelTodayLogFilesCount").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub TheGridListsThisMonthsRunsNewestFirstAndOpensARunsFolder()
        Using m As New Monitor(prepare:=AddressOf MakeRuns)
            m.Handle("SuperTabItem3Batch_Click")
            ' Only this month's runs are listed, newest first: 1400 Sales before 0930 Nightly;
            ' each row's other three cells are empty.
            Assert.Equal({strToday & " 1400 Sales |  |  | ", strToday & " 0930 Nightly |  |  | "}, m.GridRows("DataGridViewBatch"))
            Dim grid As DataGridView = m.Control(Of DataGridView)("DataGridViewBatch")
            ' Row 1 is the Nightly run, so the double click must open that run's folder.
            grid.CurrentCell = grid.Rows(1).Cells(0)
            m.Handle("DataGridViewX1_DoubleClick")
            Assert.Equal("explorer.exe " & Run(strToday & " 0930 Nightly"), Monitor.StartedPrograms().Trim())
        End Using
    End Sub

    <Fact>
    Public Sub ADoubleClickOnTheEmptyGridIsIgnored()
        Using m As New Monitor()
            m.Handle("SuperTabItem3Batch_Click")
            Assert.Empty(m.GridRows("DataGridViewBatch"))
            ' With no rows there is no current cell; the test passes as long as the handler
            ' returns without throwing.
            m.Handle("DataGridViewX1_DoubleClick")
        End Using
    End Sub

    <Fact>
    Public Sub PreviousMonthListsLastMonthsRunsAndTheNonZeroFilterOnlyRunsWithAResult()
        Using m As New Monitor(prepare:=AddressOf MakeRuns)
            m.Handle("SuperTabItem3Batch_Click")
            m.Control(Of CheckBox)("CheckBoxPreviousMonth").Checked = True
            ' DoEvents lets the messages queued by the checkbox change run before the grid is
            ' read.
            Application.DoEvents()
            ' Last month's Nightly run is now the only row, and today's runs are gone.
            Assert.Equal({dtLastMonth.ToString("yyyy-MM-dd") & " 0900 Nightly |  |  | "}, m.GridRows("DataGridViewBatch"))
            ' a run's grid row holds only its folder: no result, so the filter keeps none
            m.Control(Of CheckBox)("CheckBoxBatchNonZeroOnly").Checked = True
            Application.DoEvents()
            Assert.Empty(m.GridRows("DataGridViewBatch"))
        End Using
    End Sub

    <Fact>
    Public Sub RefreshAndOKReadTheLogFolderAgain()
        Using m As New Monitor(prepare:=AddressOf MakeRuns)
            m.Handle("SuperTabItem3Batch_Click")
            ' This run is written after the first load, so it can only appear through the refresh.
            Monitor.WriteLog(Run(strToday & " 1600 Stock"), "Stock.txt", "ran")
            m.Click("JnButtonRefreshBatch")
            Assert.Equal(strToday & " 1600 Stock |  |  | ", m.GridRows("DataGridViewBatch")(0))
            ' After two loads the list view still holds this item only once, so reading the folder
            ' again does not add it twice.
            Assert.Equal(1, m.Control(Of ListView)("jnListViewBatch").Items.Cast(Of ListViewItem).Count(Function(i) i.Text = "Batch .rar and .txt files"))
            ' The new Stock.txt raises today's count from 3 to 4.
            Assert.Equal("4 log files exist for today", m.Control(Of ToolStripStatusLabel)("LabelTodayLogFilesCount").Text)
            Monitor.WriteLog(Run(strToday & " 1700 Orders"), "Orders.txt", "ran")
            m.Click("JnButtonOK")
            ' OK reads the folder again too: the Orders run written after the refresh is now the
            ' newest row.
            Assert.Equal(strToday & " 1700 Orders |  |  | ", m.GridRows("DataGridViewBatch")(0))
        End Using
    End Sub

    <Fact>
    Public Sub TheFolderButtonsOpenTheRuleAndLogFolders()
        Using m As New Monitor()
            ' The three rule log buttons open the folders "12", "13" and "14" inside the batch log
            ' folder.
            For Each strItem As String In {"ButtonItemFileRuleLogs", "ButtonItemMailRuleLogs", "ButtonItemSQLRuleLogs"}
                m.Control(Of DevComponents.DotNetBar.ButtonItem)(strItem).PerformClick()
            Next
            ' Click returns the Monitor, so the two folder buttons are clicked in one chain.
            m.Click("JnButtonOpenBatchLogDirectory").Click("JnButtonOpenViewerLogDirectory")
            Dim started As String() = Monitor.StartedPrograms(5).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim expected As String() = {Run("12"), Run("13"), Run("14"), Monitor.BatchDirectory, Monitor.ViewerDirectory}
            ' Both lists are sorted the same way before comparing, so the order of the five
            ' launches is not pinned.
            Assert.Equal(expected.Select(Function(s) "explorer.exe " & s).OrderBy(Function(s) s, StringComparer.Ordinal), started.OrderBy(Function(s) s, StringComparer.Ordinal))
        End Using
    End Sub

End Class

<Collection("frmMonitor")>
Public Class EventServerAndViewerTests

    <Fact>
    Public Sub TheEventServerTabGradesEachRuleLogFiltersAndOpensOne()
        Using m As New Monitor(prepare:=Sub()
                                            ' Rule logs in three folders; notes.txt is not a .ei
                                            ' file and must not appear.
                                            Monitor.WriteLog(Path.Combine(Monitor.BatchDirectory, "12"), "Orders.ei", "0")
                                            Monitor.WriteLog(Path.Combine(Monitor.BatchDirectory, "13"), "Inbox.ei", "checked the inbox" & vbLf & "3")
                                            Monitor.WriteLog(Path.Combine(Monitor.BatchDirectory, "14"), "Stock.ei", "timeout")
                                            Monitor.WriteLog(Path.Combine(Monitor.BatchDirectory, "14"), "Old.ei", "00")
                                            Monitor.WriteLog(Path.Combine(Monitor.BatchDirectory, "14"), "notes.txt", "0")
                                        End Sub)
            m.Handle("SuperTabItemEventServer_Click")
            ' only an exact 0 is Zero: 00 is a number that is not "0"
            Assert.Equal({"\12|Orders | Zero | ORDERS.EI", "\13|Inbox | Non Zero | INBOX.EI", "\14|Old | Non Zero | OLD.EI", "\14|Stock | Not Numeric | STOCK.EI"}, m.GridRows("DataGridViewX2EventServer"))
            m.Control(Of CheckBox)("CheckBoxEventServerNonZeroOnly").Checked = True
            Application.DoEvents()
            ' The filter keeps only the Non Zero rows, so Zero and Not Numeric rows drop out.
            Assert.Equal({"\13|Inbox | Non Zero | INBOX.EI", "\14|Old | Non Zero | OLD.EI"}, m.GridRows("DataGridViewX2EventServer"))
            Dim grid As DataGridView = m.Control(Of DataGridView)("DataGridViewX2EventServer")
            ' After filtering, row 0 is Inbox, so the double click must open INBOX.EI from folder
            ' "13".
            grid.CurrentCell = grid.Rows(0).Cells(0)
            m.Handle("DataGridViewX2EventServer_DoubleClick")
            Assert.Equal("notepad++.exe " & Path.Combine(Monitor.BatchDirectory, "13", "INBOX.EI"), Monitor.StartedPrograms().Trim())
            m.Click("JnButtonRefreshEventServer")
            ' The refresh keeps the filter, so the grid still holds just the two Non Zero rows.
            Assert.Equal(2, grid.Rows.Count)
        End Using
    End Sub

    Private Shared Sub MakeViewerLogs()
        Dim i As Integer = 0
        ' i runs 0 to 3, so the logs are dated 4, 3, 2 and 1 minutes ago, and Event_001 is the
        ' newest.
        For Each strLog As String In {"Sales_Event_001", "Sales_Event_001_Event_002", "Payroll", "Event_001"}
            Monitor.WriteLog(Monitor.ViewerDirectory, strLog & ".viewer", "viewed", Now.AddMinutes(i - 4))
            i += 1
        Next
        ' Dated yesterday, so the tab's today-only list leaves it out.
        Monitor.WriteLog(Monitor.ViewerDirectory, "Old_Event_001.viewer", "viewed", Now.AddDays(-1))
        ' Not a .viewer file, so it is never listed.
        Monitor.WriteLog(Monitor.ViewerDirectory, "notes.txt", "not a viewer log")
    End Sub

    <Fact>
    Public Sub TheViewerTabGradesTodaysLogsNewestFirst()
        Using m As New Monitor(prepare:=AddressOf MakeViewerLogs)
            m.Handle("SuperTabItemViewer_Click")
            Dim rows As List(Of String) = m.GridRows("jnDataGridViewer")
            ' Newest first: Event_001 (1 minute ago), Payroll, Sales_Event_001_Event_002, then
            ' Sales_Event_001 (4 minutes ago); the first column is cut off because its text is not
            ' pinned.
            Assert.Equal({"No Profile Name Found | Event_001.viewer", "No Profile ID Found | Payroll.viewer", "Event # Bad | Sales_Event_001_Event_002.viewer", "Event #001 | Sales_Event_001.viewer"},
                         rows.Select(Function(r) r.Substring(r.IndexOf(" | ") + 3)).ToArray())
            Assert.Equal("Report Viewer Log Directory", m.Control(Of Label)("labelAboveViewerProfileGrid").Text)
        End Using
    End Sub

    <Fact>
    Public Sub TheViewerFilterKeepsTheProblemLogsAndRefreshReadsTheFolderAgain()
        Using m As New Monitor(prepare:=AddressOf MakeViewerLogs)
            ' The filter is set before the tab is ever clicked, and the grid is still filled.
            m.Control(Of CheckBox)("CheckBoxViewerShowNonZero").Checked = True
            Application.DoEvents()
            Dim rows As List(Of String) = m.GridRows("jnDataGridViewer")
            ' The filter keeps the No Profile ID and Event # Bad rows but drops Event_001 and the
            ' good Sales_Event_001.
            Assert.Equal({"No Profile ID Found | Payroll.viewer", "Event # Bad | Sales_Event_001_Event_002.viewer"}, rows.Select(Function(r) r.Substring(r.IndexOf(" | ") + 3)).ToArray())
            Monitor.WriteLog(Monitor.ViewerDirectory, "Stock_Event_002.viewer", "viewed")
            m.Click("JnButtonRefreshViewer")
            ' A log written after the first load appears only after the refresh, graded Event #
            ' Bad.
            Assert.Contains(m.GridRows("jnDataGridViewer"), Function(r) r.EndsWith("Event # Bad | Stock_Event_002.viewer"))
        End Using
    End Sub

End Class
