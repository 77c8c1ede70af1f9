' The designer code of frmMonitor: the controls its code uses, in a plain layout of its tabs (Processes, Scheduler,
' Batch, Event Server, Viewer, Backups, Log). The handlers are wired by their Handles clauses.
Partial Public Class frmMonitor
    Inherits DevComponents.DotNetBar.Office2007Form

    ' Controls the code uses that no other part of the form declares.
    Friend WithEvents SuperTabControlPanelLog As DevComponents.DotNetBar.SuperTabControlPanel
    ''' <summary>
    ''' The seventh and last tab; its page holds only TextBoxLog, filled to fit and read-only.
    ''' </summary>
    Friend WithEvents SuperTabItem2Log As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents TextBoxLog As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Set on load to the parent folder of the resolved executable path, not to that path itself.
    ''' </summary>
    Friend WithEvents LabelExeDirectory As System.Windows.Forms.Label
    Friend WithEvents LabelStatus As System.Windows.Forms.Label
    ''' <summary>
    ''' Read-only; each form load appends a separator and the batch watch folder to whatever text it
    ''' already holds.
    ''' </summary>
    Friend WithEvents TextBoxBatchWatchFolders As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxViewerWatchFolders As System.Windows.Forms.TextBox
    ''' <summary>
    ''' SynchronizingObject is the form, so its events run on the UI thread; load assigns Path,
    ''' which throws if the folder is missing.
    ''' </summary>
    Friend WithEvents FileSystemWatcherBatch As System.IO.FileSystemWatcher
    Friend WithEvents FileSystemWatcherViewer As System.IO.FileSystemWatcher
    Friend WithEvents BarRuleLogs As DevComponents.DotNetBar.Bar
    Friend WithEvents jnListViewBatch As jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnListView
    Friend WithEvents StatusStripBatch As System.Windows.Forms.StatusStrip
    Friend WithEvents LabelTimeOfLastUpdate As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LabelTodayLogFilesCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LabelYesterdayLogFilesCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LabelNextAutomaticReportRunsOn As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents JnButtonOpenTodayLogFiles As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonOpenYesterdayLogFiles As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonReprocessFile As jnWindowsControlsLibrary.jnButtonControl
    ''' <summary>
    ''' Starts hidden, like the reprocess and rerun buttons beside it.
    ''' </summary>
    Friend WithEvents JnCheckBoxQuietReruns As jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnCheckBox
    Friend WithEvents btnRerunTodayErrorFiles As System.Windows.Forms.Button
    Friend WithEvents btnRerunYesterdayErrorFiles As System.Windows.Forms.Button
    ''' <summary>
    ''' Cleared on every Event Server tab click, before that grid reloads.
    ''' </summary>
    Friend WithEvents JnTextBoxMonitorReportEventsRuleLog As jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnTextBox
    Friend WithEvents ContextMenuStripViewer As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' Sole item of the viewer grid's context menu; hidden whenever the Viewer tab is clicked.
    ''' </summary>
    Friend WithEvents GoodBadViewerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Hidden while the Viewer tab reloads, then shown once LoadTheViewerGrid returns.
    ''' </summary>
    Friend WithEvents JnButtonStopTheViewer As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents LabelExtViewerOutput As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TimerUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.FileSystemWatcherBatch = New System.IO.FileSystemWatcher()
        Me.FileSystemWatcherViewer = New System.IO.FileSystemWatcher()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.GroupBoxMeterUsedPhysicalMemory = New System.Windows.Forms.GroupBox()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.Slider1TimerValue = New DevComponents.DotNetBar.Controls.Slider()
        Me.LabelExeDirectory = New System.Windows.Forms.Label()
        Me.LabelStatus = New System.Windows.Forms.Label()
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.JnButtonServices = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonEventViewer = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonControl1 = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonOK = New jnWindowsControlsLibrary.jnButtonControl()
        Me.SuperTabControlEventServer = New DevComponents.DotNetBar.SuperTabControl()
        Me.SuperTabControlPanel1 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.SuperTabItem1Processes = New DevComponents.DotNetBar.SuperTabItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.JnButtonCopyProcessInfo = New jnWindowsControlsLibrary.jnButtonControl()
        Me.TextBoxReportRunnerInfo = New System.Windows.Forms.TextBox()
        Me.SuperTabControlPanel2 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.SuperTabItem2Scheduler = New DevComponents.DotNetBar.SuperTabItem()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxSchedulerAll = New System.Windows.Forms.TextBox()
        Me.TextBoxUpcomingRuns = New System.Windows.Forms.TextBox()
        Me.TextBoxMissedRunsAndFailures = New System.Windows.Forms.TextBox()
        Me.JnButtonCopyTaskSchedulerAll = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonCopyUpcomingRuns = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonCopyMissesAndFailures = New jnWindowsControlsLibrary.jnButtonControl()
        Me.SuperTabControlPanel3 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.SuperTabItem3Batch = New DevComponents.DotNetBar.SuperTabItem()
        Me.LabelBatchLogFileDirectory = New System.Windows.Forms.Label()
        Me.JnButtonOpenBatchLogDirectory = New jnWindowsControlsLibrary.jnButtonControl()
        Me.BarRuleLogs = New DevComponents.DotNetBar.Bar()
        Me.ButtonItemFileRuleLogs = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemMailRuleLogs = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemSQLRuleLogs = New DevComponents.DotNetBar.ButtonItem()
        Me.TextBoxBatchWatchFolders = New System.Windows.Forms.TextBox()
        Me.CheckBoxBatchNonZeroOnly = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPreviousMonth = New System.Windows.Forms.CheckBox()
        Me.JnButtonRefreshBatch = New jnWindowsControlsLibrary.jnButtonControl()
        Me.LabelMonitorRunBatchStatus = New System.Windows.Forms.Label()
        Me.ProgressBarBatch = New System.Windows.Forms.ProgressBar()
        Me.DataGridViewBatch = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.DTAndType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FileName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Result = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LogFileName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.jnListViewBatch = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnListView()
        Me.JnButtonOpenTodayLogFiles = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonOpenYesterdayLogFiles = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonReprocessFile = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnCheckBoxQuietReruns = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnCheckBox()
        Me.btnRerunTodayErrorFiles = New System.Windows.Forms.Button()
        Me.btnRerunYesterdayErrorFiles = New System.Windows.Forms.Button()
        Me.StatusStripBatch = New System.Windows.Forms.StatusStrip()
        Me.LabelTimeOfLastUpdate = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LabelTodayLogFilesCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LabelYesterdayLogFilesCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LabelNextAutomaticReportRunsOn = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SuperTabControlPanel6 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.SuperTabItemEventServer = New DevComponents.DotNetBar.SuperTabItem()
        Me.JnButtonRefreshEventServer = New jnWindowsControlsLibrary.jnButtonControl()
        Me.CheckBoxEventServerNonZeroOnly = New System.Windows.Forms.CheckBox()
        Me.LabelExtEventServerOutput = New System.Windows.Forms.Label()
        Me.ProgressBarXEventServer = New System.Windows.Forms.ProgressBar()
        Me.DataGridViewX2EventServer = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ResultES = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.JnTextBoxMonitorReportEventsRuleLog = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnTextBox()
        Me.SuperTabControlPanel4 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.SuperTabItemViewer = New DevComponents.DotNetBar.SuperTabItem()
        Me.LabelViewerLogFileDirectory = New System.Windows.Forms.Label()
        Me.JnButtonOpenViewerLogDirectory = New jnWindowsControlsLibrary.jnButtonControl()
        Me.TextBoxViewerWatchFolders = New System.Windows.Forms.TextBox()
        Me.JnButtonRefreshViewer = New jnWindowsControlsLibrary.jnButtonControl()
        Me.CheckBoxViewerShowNonZero = New System.Windows.Forms.CheckBox()
        Me.JnButtonStopTheViewer = New jnWindowsControlsLibrary.jnButtonControl()
        Me.LabelExtViewerOutput = New System.Windows.Forms.Label()
        Me.labelAboveViewerProfileGrid = New System.Windows.Forms.Label()
        Me.ProgressBarViewer = New System.Windows.Forms.ProgressBar()
        Me.jnDataGridViewer = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStripViewer = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.GoodBadViewerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuperTabControlPanel5 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.SuperTabItemBackups = New DevComponents.DotNetBar.SuperTabItem()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LabelBatchLocation = New System.Windows.Forms.Label()
        Me.LabelViewerLocation = New System.Windows.Forms.Label()
        Me.JnButtonOpenBatchBackups = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonOpenViewerBackups = New jnWindowsControlsLibrary.jnButtonControl()
        Me.SuperTabControlPanelLog = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.SuperTabItem2Log = New DevComponents.DotNetBar.SuperTabItem()
        Me.TextBoxLog = New System.Windows.Forms.TextBox()
        CType(Me.FileSystemWatcherBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FileSystemWatcherViewer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SuperTabControlEventServer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarRuleLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewX2EventServer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.jnDataGridViewer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TimerUpdate: the refresh; the slider sets its interval in seconds
        '
        Me.TimerUpdate.Interval = 5000
        Me.TimerUpdate.Enabled = True
        '
        'FileSystemWatcherBatch, FileSystemWatcherViewer: pointed at the watch folders when the form loads
        '
        Me.FileSystemWatcherBatch.SynchronizingObject = Me
        Me.FileSystemWatcherViewer.SynchronizingObject = Me
        '
        'PanelTop: the memory figures, the refresh interval and the program's folders
        '
        Me.PanelTop.Controls.Add(Me.GroupBoxMeterUsedPhysicalMemory)
        Me.PanelTop.Controls.Add(Me.LabelX1)
        Me.PanelTop.Controls.Add(Me.Slider1TimerValue)
        Me.PanelTop.Controls.Add(Me.LabelExeDirectory)
        Me.PanelTop.Controls.Add(Me.LabelStatus)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(1000, 64)
        Me.GroupBoxMeterUsedPhysicalMemory.Location = New System.Drawing.Point(8, 4)
        Me.GroupBoxMeterUsedPhysicalMemory.Name = "GroupBoxMeterUsedPhysicalMemory"
        Me.GroupBoxMeterUsedPhysicalMemory.Size = New System.Drawing.Size(260, 54)
        Me.GroupBoxMeterUsedPhysicalMemory.Text = "Physical memory"
        Me.LabelX1.Location = New System.Drawing.Point(280, 6)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(200, 20)
        Me.LabelX1.Text = "Refresh every (seconds)"
        Me.Slider1TimerValue.Location = New System.Drawing.Point(280, 28)
        Me.Slider1TimerValue.Maximum = 60
        Me.Slider1TimerValue.Minimum = 1
        Me.Slider1TimerValue.Name = "Slider1TimerValue"
        Me.Slider1TimerValue.Size = New System.Drawing.Size(200, 28)
        Me.Slider1TimerValue.Value = 5
        Me.LabelExeDirectory.Location = New System.Drawing.Point(496, 8)
        Me.LabelExeDirectory.Name = "LabelExeDirectory"
        Me.LabelExeDirectory.Size = New System.Drawing.Size(496, 20)
        Me.LabelStatus.Location = New System.Drawing.Point(496, 34)
        Me.LabelStatus.Name = "LabelStatus"
        Me.LabelStatus.Size = New System.Drawing.Size(496, 20)
        '
        'PanelBottom: Services, Event Viewer, the vendor's web site, OK
        '
        Me.PanelBottom.Controls.Add(Me.JnButtonServices)
        Me.PanelBottom.Controls.Add(Me.JnButtonEventViewer)
        Me.PanelBottom.Controls.Add(Me.JnButtonControl1)
        Me.PanelBottom.Controls.Add(Me.JnButtonOK)
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Size = New System.Drawing.Size(1000, 40)
        Me.JnButtonServices.Location = New System.Drawing.Point(8, 6)
        Me.JnButtonServices.Name = "JnButtonServices"
        Me.JnButtonServices.Size = New System.Drawing.Size(110, 28)
        Me.JnButtonServices.Text = "Services"
        Me.JnButtonEventViewer.Location = New System.Drawing.Point(124, 6)
        Me.JnButtonEventViewer.Name = "JnButtonEventViewer"
        Me.JnButtonEventViewer.Size = New System.Drawing.Size(110, 28)
        Me.JnButtonEventViewer.Text = "Event Viewer"
        Me.JnButtonControl1.Location = New System.Drawing.Point(240, 6)
        Me.JnButtonControl1.Name = "JnButtonControl1"
        Me.JnButtonControl1.Size = New System.Drawing.Size(110, 28)
        Me.JnButtonControl1.Text = "Web site"
        Me.JnButtonOK.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.JnButtonOK.Location = New System.Drawing.Point(882, 6)
        Me.JnButtonOK.Name = "JnButtonOK"
        Me.JnButtonOK.Size = New System.Drawing.Size(110, 28)
        Me.JnButtonOK.Text = "OK"
        '
        'SuperTabControlEventServer: the tabs; its size before its pages are added, for their anchors
        '
        Me.SuperTabControlEventServer.Location = New System.Drawing.Point(0, 64)
        Me.SuperTabControlEventServer.Size = New System.Drawing.Size(1000, 596)
        Me.SuperTabControlEventServer.Controls.Add(Me.SuperTabControlPanel1)
        Me.SuperTabControlEventServer.Controls.Add(Me.SuperTabControlPanel2)
        Me.SuperTabControlEventServer.Controls.Add(Me.SuperTabControlPanel3)
        Me.SuperTabControlEventServer.Controls.Add(Me.SuperTabControlPanel6)
        Me.SuperTabControlEventServer.Controls.Add(Me.SuperTabControlPanel4)
        Me.SuperTabControlEventServer.Controls.Add(Me.SuperTabControlPanel5)
        Me.SuperTabControlEventServer.Controls.Add(Me.SuperTabControlPanelLog)
        Me.SuperTabControlEventServer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlEventServer.Name = "SuperTabControlEventServer"
        Me.SuperTabControlEventServer.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.SuperTabItem1Processes, Me.SuperTabItem2Scheduler, Me.SuperTabItem3Batch, Me.SuperTabItemEventServer, Me.SuperTabItemViewer, Me.SuperTabItemBackups, Me.SuperTabItem2Log})
        Me.SuperTabItem1Processes.AttachedControl = Me.SuperTabControlPanel1
        Me.SuperTabItem1Processes.Name = "SuperTabItem1Processes"
        Me.SuperTabItem1Processes.Text = "Processes"
        Me.SuperTabItem2Scheduler.AttachedControl = Me.SuperTabControlPanel2
        Me.SuperTabItem2Scheduler.Name = "SuperTabItem2Scheduler"
        Me.SuperTabItem2Scheduler.Text = "Scheduler"
        Me.SuperTabItem3Batch.AttachedControl = Me.SuperTabControlPanel3
        Me.SuperTabItem3Batch.Name = "SuperTabItem3Batch"
        Me.SuperTabItem3Batch.Text = "Batch"
        Me.SuperTabItemEventServer.AttachedControl = Me.SuperTabControlPanel6
        Me.SuperTabItemEventServer.Name = "SuperTabItemEventServer"
        Me.SuperTabItemEventServer.Text = "Event Server"
        Me.SuperTabItemViewer.AttachedControl = Me.SuperTabControlPanel4
        Me.SuperTabItemViewer.Name = "SuperTabItemViewer"
        Me.SuperTabItemViewer.Text = "Viewer"
        Me.SuperTabItemBackups.AttachedControl = Me.SuperTabControlPanel5
        Me.SuperTabItemBackups.Name = "SuperTabItemBackups"
        Me.SuperTabItemBackups.Text = "Backups"
        Me.SuperTabItem2Log.AttachedControl = Me.SuperTabControlPanelLog
        Me.SuperTabItem2Log.Name = "SuperTabItem2Log"
        Me.SuperTabItem2Log.Text = "Log"
        '
        'SuperTabControlPanel1: Processes
        '
        Me.SuperTabControlPanel1.Controls.Add(Me.Label3)
        Me.SuperTabControlPanel1.Controls.Add(Me.JnButtonCopyProcessInfo)
        Me.SuperTabControlPanel1.Controls.Add(Me.TextBoxReportRunnerInfo)
        Me.SuperTabControlPanel1.Name = "SuperTabControlPanel1"
        Me.SuperTabControlPanel1.Size = New System.Drawing.Size(1000, 560)
        Me.Label3.Location = New System.Drawing.Point(8, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(600, 20)
        Me.Label3.Text = "Processes of the program: ID, start time, command line"
        Me.JnButtonCopyProcessInfo.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.JnButtonCopyProcessInfo.Location = New System.Drawing.Point(882, 4)
        Me.JnButtonCopyProcessInfo.Name = "JnButtonCopyProcessInfo"
        Me.JnButtonCopyProcessInfo.Size = New System.Drawing.Size(110, 28)
        Me.JnButtonCopyProcessInfo.Text = "Copy"
        Me.TextBoxReportRunnerInfo.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.TextBoxReportRunnerInfo.Location = New System.Drawing.Point(8, 38)
        Me.TextBoxReportRunnerInfo.Multiline = True
        Me.TextBoxReportRunnerInfo.Name = "TextBoxReportRunnerInfo"
        Me.TextBoxReportRunnerInfo.ReadOnly = True
        Me.TextBoxReportRunnerInfo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBoxReportRunnerInfo.Size = New System.Drawing.Size(984, 514)
        '
        'SuperTabControlPanel2: Scheduler, three lists of scheduled tasks
        '
        Me.SuperTabControlPanel2.Controls.Add(Me.Label4)
        Me.SuperTabControlPanel2.Controls.Add(Me.Label5)
        Me.SuperTabControlPanel2.Controls.Add(Me.Label6)
        Me.SuperTabControlPanel2.Controls.Add(Me.JnButtonCopyTaskSchedulerAll)
        Me.SuperTabControlPanel2.Controls.Add(Me.JnButtonCopyUpcomingRuns)
        Me.SuperTabControlPanel2.Controls.Add(Me.JnButtonCopyMissesAndFailures)
        Me.SuperTabControlPanel2.Controls.Add(Me.TextBoxSchedulerAll)
        Me.SuperTabControlPanel2.Controls.Add(Me.TextBoxUpcomingRuns)
        Me.SuperTabControlPanel2.Controls.Add(Me.TextBoxMissedRunsAndFailures)
        Me.SuperTabControlPanel2.Name = "SuperTabControlPanel2"
        Me.SuperTabControlPanel2.Size = New System.Drawing.Size(1000, 560)
        Me.Label4.Location = New System.Drawing.Point(8, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(200, 20)
        Me.Label4.Text = "All tasks"
        Me.Label5.Location = New System.Drawing.Point(341, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(200, 20)
        Me.Label5.Text = "Enabled tasks, upcoming runs"
        Me.Label6.Location = New System.Drawing.Point(674, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(200, 20)
        Me.Label6.Text = "Missed runs and failures"
        Me.JnButtonCopyTaskSchedulerAll.Location = New System.Drawing.Point(243, 4)
        Me.JnButtonCopyTaskSchedulerAll.Name = "JnButtonCopyTaskSchedulerAll"
        Me.JnButtonCopyTaskSchedulerAll.Size = New System.Drawing.Size(90, 28)
        Me.JnButtonCopyTaskSchedulerAll.Text = "Copy"
        Me.JnButtonCopyUpcomingRuns.Location = New System.Drawing.Point(576, 4)
        Me.JnButtonCopyUpcomingRuns.Name = "JnButtonCopyUpcomingRuns"
        Me.JnButtonCopyUpcomingRuns.Size = New System.Drawing.Size(90, 28)
        Me.JnButtonCopyUpcomingRuns.Text = "Copy"
        Me.JnButtonCopyMissesAndFailures.Location = New System.Drawing.Point(902, 4)
        Me.JnButtonCopyMissesAndFailures.Name = "JnButtonCopyMissesAndFailures"
        Me.JnButtonCopyMissesAndFailures.Size = New System.Drawing.Size(90, 28)
        Me.JnButtonCopyMissesAndFailures.Text = "Copy"
        Me.TextBoxSchedulerAll.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxSchedulerAll.Location = New System.Drawing.Point(8, 38)
        Me.TextBoxSchedulerAll.Multiline = True
        Me.TextBoxSchedulerAll.Name = "TextBoxSchedulerAll"
        Me.TextBoxSchedulerAll.ReadOnly = True
        Me.TextBoxSchedulerAll.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBoxSchedulerAll.Size = New System.Drawing.Size(325, 514)
        Me.TextBoxUpcomingRuns.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxUpcomingRuns.Location = New System.Drawing.Point(341, 38)
        Me.TextBoxUpcomingRuns.Multiline = True
        Me.TextBoxUpcomingRuns.Name = "TextBoxUpcomingRuns"
        Me.TextBoxUpcomingRuns.ReadOnly = True
        Me.TextBoxUpcomingRuns.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBoxUpcomingRuns.Size = New System.Drawing.Size(325, 514)
        Me.TextBoxMissedRunsAndFailures.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.TextBoxMissedRunsAndFailures.Location = New System.Drawing.Point(674, 38)
        Me.TextBoxMissedRunsAndFailures.Multiline = True
        Me.TextBoxMissedRunsAndFailures.Name = "TextBoxMissedRunsAndFailures"
        Me.TextBoxMissedRunsAndFailures.ReadOnly = True
        Me.TextBoxMissedRunsAndFailures.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBoxMissedRunsAndFailures.Size = New System.Drawing.Size(318, 514)
        '
        'SuperTabControlPanel3: Batch
        '
        Me.SuperTabControlPanel3.Controls.Add(Me.LabelBatchLogFileDirectory)
        Me.SuperTabControlPanel3.Controls.Add(Me.JnButtonOpenBatchLogDirectory)
        Me.SuperTabControlPanel3.Controls.Add(Me.BarRuleLogs)
        Me.SuperTabControlPanel3.Controls.Add(Me.TextBoxBatchWatchFolders)
        Me.SuperTabControlPanel3.Controls.Add(Me.CheckBoxBatchNonZeroOnly)
        Me.SuperTabControlPanel3.Controls.Add(Me.CheckBoxPreviousMonth)
        Me.SuperTabControlPanel3.Controls.Add(Me.JnButtonRefreshBatch)
        Me.SuperTabControlPanel3.Controls.Add(Me.LabelMonitorRunBatchStatus)
        Me.SuperTabControlPanel3.Controls.Add(Me.ProgressBarBatch)
        Me.SuperTabControlPanel3.Controls.Add(Me.DataGridViewBatch)
        Me.SuperTabControlPanel3.Controls.Add(Me.jnListViewBatch)
        Me.SuperTabControlPanel3.Controls.Add(Me.JnButtonOpenTodayLogFiles)
        Me.SuperTabControlPanel3.Controls.Add(Me.JnButtonOpenYesterdayLogFiles)
        Me.SuperTabControlPanel3.Controls.Add(Me.JnButtonReprocessFile)
        Me.SuperTabControlPanel3.Controls.Add(Me.JnCheckBoxQuietReruns)
        Me.SuperTabControlPanel3.Controls.Add(Me.btnRerunTodayErrorFiles)
        Me.SuperTabControlPanel3.Controls.Add(Me.btnRerunYesterdayErrorFiles)
        Me.SuperTabControlPanel3.Controls.Add(Me.StatusStripBatch)
        Me.SuperTabControlPanel3.Name = "SuperTabControlPanel3"
        Me.SuperTabControlPanel3.Size = New System.Drawing.Size(1000, 560)
        Me.LabelBatchLogFileDirectory.Location = New System.Drawing.Point(8, 10)
        Me.LabelBatchLogFileDirectory.Name = "LabelBatchLogFileDirectory"
        Me.LabelBatchLogFileDirectory.Size = New System.Drawing.Size(440, 20)
        Me.JnButtonOpenBatchLogDirectory.Location = New System.Drawing.Point(456, 4)
        Me.JnButtonOpenBatchLogDirectory.Name = "JnButtonOpenBatchLogDirectory"
        Me.JnButtonOpenBatchLogDirectory.Size = New System.Drawing.Size(110, 28)
        Me.JnButtonOpenBatchLogDirectory.Text = "Open folder"
        Me.BarRuleLogs.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemFileRuleLogs, Me.ButtonItemMailRuleLogs, Me.ButtonItemSQLRuleLogs})
        Me.BarRuleLogs.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.BarRuleLogs.Location = New System.Drawing.Point(572, 2)
        Me.BarRuleLogs.Name = "BarRuleLogs"
        Me.BarRuleLogs.Size = New System.Drawing.Size(420, 32)
        Me.ButtonItemFileRuleLogs.Name = "ButtonItemFileRuleLogs"
        Me.ButtonItemFileRuleLogs.Text = "File rule logs"
        Me.ButtonItemMailRuleLogs.Name = "ButtonItemMailRuleLogs"
        Me.ButtonItemMailRuleLogs.Text = "Mail rule logs"
        Me.ButtonItemSQLRuleLogs.Name = "ButtonItemSQLRuleLogs"
        Me.ButtonItemSQLRuleLogs.Text = "SQL rule logs"
        Me.TextBoxBatchWatchFolders.Location = New System.Drawing.Point(8, 38)
        Me.TextBoxBatchWatchFolders.Name = "TextBoxBatchWatchFolders"
        Me.TextBoxBatchWatchFolders.ReadOnly = True
        Me.TextBoxBatchWatchFolders.Size = New System.Drawing.Size(560, 22)
        Me.CheckBoxBatchNonZeroOnly.Location = New System.Drawing.Point(576, 38)
        Me.CheckBoxBatchNonZeroOnly.Name = "CheckBoxBatchNonZeroOnly"
        Me.CheckBoxBatchNonZeroOnly.Size = New System.Drawing.Size(130, 22)
        Me.CheckBoxBatchNonZeroOnly.Text = "Non-zero only"
        Me.CheckBoxPreviousMonth.Location = New System.Drawing.Point(712, 38)
        Me.CheckBoxPreviousMonth.Name = "CheckBoxPreviousMonth"
        Me.CheckBoxPreviousMonth.Size = New System.Drawing.Size(150, 22)
        Me.CheckBoxPreviousMonth.Text = "Previous month"
        Me.JnButtonRefreshBatch.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.JnButtonRefreshBatch.Location = New System.Drawing.Point(882, 34)
        Me.JnButtonRefreshBatch.Name = "JnButtonRefreshBatch"
        Me.JnButtonRefreshBatch.Size = New System.Drawing.Size(110, 28)
        Me.JnButtonRefreshBatch.Text = "Refresh"
        Me.LabelMonitorRunBatchStatus.Location = New System.Drawing.Point(8, 70)
        Me.LabelMonitorRunBatchStatus.Name = "LabelMonitorRunBatchStatus"
        Me.LabelMonitorRunBatchStatus.Size = New System.Drawing.Size(300, 20)
        Me.ProgressBarBatch.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ProgressBarBatch.Location = New System.Drawing.Point(316, 70)
        Me.ProgressBarBatch.Name = "ProgressBarBatch"
        Me.ProgressBarBatch.Size = New System.Drawing.Size(676, 18)
        Me.DataGridViewBatch.AllowUserToAddRows = False
        Me.DataGridViewBatch.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.DataGridViewBatch.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DTAndType, Me.FileName, Me.Result, Me.LogFileName})
        Me.DataGridViewBatch.Location = New System.Drawing.Point(8, 96)
        Me.DataGridViewBatch.Name = "DataGridViewBatch"
        Me.DataGridViewBatch.ReadOnly = True
        Me.DataGridViewBatch.Size = New System.Drawing.Size(640, 396)
        Me.DTAndType.HeaderText = "Run (date, time)"
        Me.DTAndType.Name = "DTAndType"
        Me.DTAndType.Width = 200
        Me.FileName.HeaderText = "File"
        Me.FileName.Name = "FileName"
        Me.Result.HeaderText = "Result"
        Me.Result.Name = "Result"
        Me.LogFileName.HeaderText = "Log file"
        Me.LogFileName.Name = "LogFileName"
        Me.jnListViewBatch.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.jnListViewBatch.Location = New System.Drawing.Point(656, 96)
        Me.jnListViewBatch.Name = "jnListViewBatch"
        Me.jnListViewBatch.ShowItemToolTips = True
        Me.jnListViewBatch.Size = New System.Drawing.Size(336, 396)
        Me.jnListViewBatch.View = System.Windows.Forms.View.List
        Me.JnButtonOpenTodayLogFiles.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.JnButtonOpenTodayLogFiles.Location = New System.Drawing.Point(656, 500)
        Me.JnButtonOpenTodayLogFiles.Name = "JnButtonOpenTodayLogFiles"
        Me.JnButtonOpenTodayLogFiles.Size = New System.Drawing.Size(164, 28)
        Me.JnButtonOpenTodayLogFiles.Text = "Today's logs"
        Me.JnButtonOpenYesterdayLogFiles.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.JnButtonOpenYesterdayLogFiles.Location = New System.Drawing.Point(828, 500)
        Me.JnButtonOpenYesterdayLogFiles.Name = "JnButtonOpenYesterdayLogFiles"
        Me.JnButtonOpenYesterdayLogFiles.Size = New System.Drawing.Size(164, 28)
        Me.JnButtonOpenYesterdayLogFiles.Text = "Yesterday's logs"
        Me.JnButtonReprocessFile.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.JnButtonReprocessFile.Location = New System.Drawing.Point(8, 500)
        Me.JnButtonReprocessFile.Name = "JnButtonReprocessFile"
        Me.JnButtonReprocessFile.Size = New System.Drawing.Size(120, 28)
        Me.JnButtonReprocessFile.Text = "Reprocess file"
        Me.JnButtonReprocessFile.Visible = False
        Me.JnCheckBoxQuietReruns.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.JnCheckBoxQuietReruns.Location = New System.Drawing.Point(136, 504)
        Me.JnCheckBoxQuietReruns.Name = "JnCheckBoxQuietReruns"
        Me.JnCheckBoxQuietReruns.Size = New System.Drawing.Size(110, 22)
        Me.JnCheckBoxQuietReruns.Text = "Quiet reruns"
        Me.JnCheckBoxQuietReruns.Visible = False
        Me.btnRerunTodayErrorFiles.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.btnRerunTodayErrorFiles.Location = New System.Drawing.Point(252, 500)
        Me.btnRerunTodayErrorFiles.Name = "btnRerunTodayErrorFiles"
        Me.btnRerunTodayErrorFiles.Size = New System.Drawing.Size(190, 28)
        Me.btnRerunTodayErrorFiles.Text = "Rerun today's errors"
        Me.btnRerunTodayErrorFiles.Visible = False
        Me.btnRerunYesterdayErrorFiles.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.btnRerunYesterdayErrorFiles.Location = New System.Drawing.Point(448, 500)
        Me.btnRerunYesterdayErrorFiles.Name = "btnRerunYesterdayErrorFiles"
        Me.btnRerunYesterdayErrorFiles.Size = New System.Drawing.Size(200, 28)
        Me.btnRerunYesterdayErrorFiles.Text = "Rerun yesterday's errors"
        Me.btnRerunYesterdayErrorFiles.Visible = False
        Me.StatusStripBatch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LabelTimeOfLastUpdate, Me.LabelTodayLogFilesCount, Me.LabelYesterdayLogFilesCount, Me.LabelNextAutomaticReportRunsOn})
        Me.StatusStripBatch.Name = "StatusStripBatch"
        Me.StatusStripBatch.ShowItemToolTips = True
        Me.LabelTimeOfLastUpdate.Name = "LabelTimeOfLastUpdate"
        Me.LabelTodayLogFilesCount.Name = "LabelTodayLogFilesCount"
        Me.LabelYesterdayLogFilesCount.Name = "LabelYesterdayLogFilesCount"
        Me.LabelNextAutomaticReportRunsOn.Name = "LabelNextAutomaticReportRunsOn"
        '
        'SuperTabControlPanel6: Event Server, the logs of the File, Mail and SQL rules
        '
        Me.SuperTabControlPanel6.Controls.Add(Me.JnButtonRefreshEventServer)
        Me.SuperTabControlPanel6.Controls.Add(Me.CheckBoxEventServerNonZeroOnly)
        Me.SuperTabControlPanel6.Controls.Add(Me.LabelExtEventServerOutput)
        Me.SuperTabControlPanel6.Controls.Add(Me.ProgressBarXEventServer)
        Me.SuperTabControlPanel6.Controls.Add(Me.DataGridViewX2EventServer)
        Me.SuperTabControlPanel6.Controls.Add(Me.JnTextBoxMonitorReportEventsRuleLog)
        Me.SuperTabControlPanel6.Name = "SuperTabControlPanel6"
        Me.SuperTabControlPanel6.Size = New System.Drawing.Size(1000, 560)
        Me.JnButtonRefreshEventServer.Location = New System.Drawing.Point(8, 4)
        Me.JnButtonRefreshEventServer.Name = "JnButtonRefreshEventServer"
        Me.JnButtonRefreshEventServer.Size = New System.Drawing.Size(110, 28)
        Me.JnButtonRefreshEventServer.Text = "Refresh"
        Me.CheckBoxEventServerNonZeroOnly.Location = New System.Drawing.Point(126, 8)
        Me.CheckBoxEventServerNonZeroOnly.Name = "CheckBoxEventServerNonZeroOnly"
        Me.CheckBoxEventServerNonZeroOnly.Size = New System.Drawing.Size(130, 22)
        Me.CheckBoxEventServerNonZeroOnly.Text = "Non-zero only"
        Me.LabelExtEventServerOutput.Location = New System.Drawing.Point(264, 10)
        Me.LabelExtEventServerOutput.Name = "LabelExtEventServerOutput"
        Me.LabelExtEventServerOutput.Size = New System.Drawing.Size(300, 20)
        Me.ProgressBarXEventServer.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ProgressBarXEventServer.Location = New System.Drawing.Point(572, 10)
        Me.ProgressBarXEventServer.Name = "ProgressBarXEventServer"
        Me.ProgressBarXEventServer.Size = New System.Drawing.Size(420, 18)
        Me.DataGridViewX2EventServer.AllowUserToAddRows = False
        Me.DataGridViewX2EventServer.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.DataGridViewX2EventServer.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.ResultES, Me.DataGridViewTextBoxColumn4})
        Me.DataGridViewX2EventServer.Location = New System.Drawing.Point(8, 40)
        Me.DataGridViewX2EventServer.Name = "DataGridViewX2EventServer"
        Me.DataGridViewX2EventServer.ReadOnly = True
        Me.DataGridViewX2EventServer.Size = New System.Drawing.Size(640, 512)
        Me.DataGridViewTextBoxColumn1.HeaderText = "Rule"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 200
        Me.ResultES.HeaderText = "Result"
        Me.ResultES.Name = "ResultES"
        Me.DataGridViewTextBoxColumn4.HeaderText = "Log file"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 280
        Me.JnTextBoxMonitorReportEventsRuleLog.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.JnTextBoxMonitorReportEventsRuleLog.Location = New System.Drawing.Point(656, 40)
        Me.JnTextBoxMonitorReportEventsRuleLog.Multiline = True
        Me.JnTextBoxMonitorReportEventsRuleLog.Name = "JnTextBoxMonitorReportEventsRuleLog"
        Me.JnTextBoxMonitorReportEventsRuleLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.JnTextBoxMonitorReportEventsRuleLog.Size = New System.Drawing.Size(336, 512)
        '
        'SuperTabControlPanel4: Viewer
        '
        Me.SuperTabControlPanel4.Controls.Add(Me.LabelViewerLogFileDirectory)
        Me.SuperTabControlPanel4.Controls.Add(Me.JnButtonOpenViewerLogDirectory)
        Me.SuperTabControlPanel4.Controls.Add(Me.TextBoxViewerWatchFolders)
        Me.SuperTabControlPanel4.Controls.Add(Me.JnButtonRefreshViewer)
        Me.SuperTabControlPanel4.Controls.Add(Me.CheckBoxViewerShowNonZero)
        Me.SuperTabControlPanel4.Controls.Add(Me.JnButtonStopTheViewer)
        Me.SuperTabControlPanel4.Controls.Add(Me.LabelExtViewerOutput)
        Me.SuperTabControlPanel4.Controls.Add(Me.labelAboveViewerProfileGrid)
        Me.SuperTabControlPanel4.Controls.Add(Me.ProgressBarViewer)
        Me.SuperTabControlPanel4.Controls.Add(Me.jnDataGridViewer)
        Me.SuperTabControlPanel4.Name = "SuperTabControlPanel4"
        Me.SuperTabControlPanel4.Size = New System.Drawing.Size(1000, 560)
        Me.LabelViewerLogFileDirectory.Location = New System.Drawing.Point(8, 10)
        Me.LabelViewerLogFileDirectory.Name = "LabelViewerLogFileDirectory"
        Me.LabelViewerLogFileDirectory.Size = New System.Drawing.Size(560, 20)
        Me.JnButtonOpenViewerLogDirectory.Location = New System.Drawing.Point(576, 4)
        Me.JnButtonOpenViewerLogDirectory.Name = "JnButtonOpenViewerLogDirectory"
        Me.JnButtonOpenViewerLogDirectory.Size = New System.Drawing.Size(110, 28)
        Me.JnButtonOpenViewerLogDirectory.Text = "Open folder"
        Me.TextBoxViewerWatchFolders.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.TextBoxViewerWatchFolders.Location = New System.Drawing.Point(694, 8)
        Me.TextBoxViewerWatchFolders.Name = "TextBoxViewerWatchFolders"
        Me.TextBoxViewerWatchFolders.ReadOnly = True
        Me.TextBoxViewerWatchFolders.Size = New System.Drawing.Size(298, 22)
        Me.JnButtonRefreshViewer.Location = New System.Drawing.Point(8, 36)
        Me.JnButtonRefreshViewer.Name = "JnButtonRefreshViewer"
        Me.JnButtonRefreshViewer.Size = New System.Drawing.Size(110, 28)
        Me.JnButtonRefreshViewer.Text = "Refresh"
        Me.CheckBoxViewerShowNonZero.Location = New System.Drawing.Point(126, 40)
        Me.CheckBoxViewerShowNonZero.Name = "CheckBoxViewerShowNonZero"
        Me.CheckBoxViewerShowNonZero.Size = New System.Drawing.Size(130, 22)
        Me.CheckBoxViewerShowNonZero.Text = "Non-zero only"
        Me.JnButtonStopTheViewer.Location = New System.Drawing.Point(264, 36)
        Me.JnButtonStopTheViewer.Name = "JnButtonStopTheViewer"
        Me.JnButtonStopTheViewer.Size = New System.Drawing.Size(110, 28)
        Me.JnButtonStopTheViewer.Text = "Stop"
        Me.JnButtonStopTheViewer.Visible = False
        Me.LabelExtViewerOutput.Location = New System.Drawing.Point(382, 42)
        Me.LabelExtViewerOutput.Name = "LabelExtViewerOutput"
        Me.LabelExtViewerOutput.Size = New System.Drawing.Size(300, 20)
        Me.labelAboveViewerProfileGrid.Location = New System.Drawing.Point(8, 72)
        Me.labelAboveViewerProfileGrid.Name = "labelAboveViewerProfileGrid"
        Me.labelAboveViewerProfileGrid.Size = New System.Drawing.Size(400, 20)
        Me.ProgressBarViewer.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ProgressBarViewer.Location = New System.Drawing.Point(416, 72)
        Me.ProgressBarViewer.Name = "ProgressBarViewer"
        Me.ProgressBarViewer.Size = New System.Drawing.Size(576, 18)
        Me.jnDataGridViewer.AllowUserToAddRows = False
        Me.jnDataGridViewer.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.jnDataGridViewer.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn5})
        Me.jnDataGridViewer.ContextMenuStrip = Me.ContextMenuStripViewer
        Me.jnDataGridViewer.Location = New System.Drawing.Point(8, 98)
        Me.jnDataGridViewer.Name = "jnDataGridViewer"
        Me.jnDataGridViewer.ReadOnly = True
        Me.jnDataGridViewer.Size = New System.Drawing.Size(984, 454)
        Me.DataGridViewTextBoxColumn2.HeaderText = "Time"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 160
        Me.DataGridViewTextBoxColumn3.HeaderText = "Result"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 180
        Me.DataGridViewTextBoxColumn5.HeaderText = "Log file"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 400
        Me.ContextMenuStripViewer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GoodBadViewerToolStripMenuItem})
        Me.ContextMenuStripViewer.Name = "ContextMenuStripViewer"
        Me.GoodBadViewerToolStripMenuItem.Name = "GoodBadViewerToolStripMenuItem"
        Me.GoodBadViewerToolStripMenuItem.Text = "Good and bad viewer logs"
        '
        'SuperTabControlPanel5: Backups
        '
        Me.SuperTabControlPanel5.Controls.Add(Me.Label7)
        Me.SuperTabControlPanel5.Controls.Add(Me.Label8)
        Me.SuperTabControlPanel5.Controls.Add(Me.LabelBatchLocation)
        Me.SuperTabControlPanel5.Controls.Add(Me.JnButtonOpenBatchBackups)
        Me.SuperTabControlPanel5.Controls.Add(Me.Label9)
        Me.SuperTabControlPanel5.Controls.Add(Me.LabelViewerLocation)
        Me.SuperTabControlPanel5.Controls.Add(Me.JnButtonOpenViewerBackups)
        Me.SuperTabControlPanel5.Name = "SuperTabControlPanel5"
        Me.SuperTabControlPanel5.Size = New System.Drawing.Size(1000, 560)
        Me.Label7.Location = New System.Drawing.Point(8, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(600, 20)
        Me.Label7.Text = "Backups of the batches and of the viewer"
        Me.Label8.Location = New System.Drawing.Point(8, 44)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 20)
        Me.Label8.Text = "Batch backups"
        Me.LabelBatchLocation.Location = New System.Drawing.Point(136, 44)
        Me.LabelBatchLocation.Name = "LabelBatchLocation"
        Me.LabelBatchLocation.Size = New System.Drawing.Size(620, 20)
        Me.LabelBatchLocation.Text = System.IO.Path.Combine(Application.StartupPath, "Backups", "Batch")
        Me.JnButtonOpenBatchBackups.Location = New System.Drawing.Point(764, 40)
        Me.JnButtonOpenBatchBackups.Name = "JnButtonOpenBatchBackups"
        Me.JnButtonOpenBatchBackups.Size = New System.Drawing.Size(110, 28)
        Me.JnButtonOpenBatchBackups.Tag = Me.LabelBatchLocation.Text
        Me.JnButtonOpenBatchBackups.Text = "Open folder"
        Me.Label9.Location = New System.Drawing.Point(8, 78)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(120, 20)
        Me.Label9.Text = "Viewer backups"
        Me.LabelViewerLocation.Location = New System.Drawing.Point(136, 78)
        Me.LabelViewerLocation.Name = "LabelViewerLocation"
        Me.LabelViewerLocation.Size = New System.Drawing.Size(620, 20)
        Me.LabelViewerLocation.Text = System.IO.Path.Combine(Application.StartupPath, "Backups", "Viewer")
        Me.JnButtonOpenViewerBackups.Location = New System.Drawing.Point(764, 74)
        Me.JnButtonOpenViewerBackups.Name = "JnButtonOpenViewerBackups"
        Me.JnButtonOpenViewerBackups.Size = New System.Drawing.Size(110, 28)
        Me.JnButtonOpenViewerBackups.Tag = Me.LabelViewerLocation.Text
        Me.JnButtonOpenViewerBackups.Text = "Open folder"
        '
        'SuperTabControlPanelLog: Log, the errors the window traced
        '
        Me.SuperTabControlPanelLog.Controls.Add(Me.TextBoxLog)
        Me.SuperTabControlPanelLog.Name = "SuperTabControlPanelLog"
        Me.SuperTabControlPanelLog.Size = New System.Drawing.Size(1000, 560)
        Me.TextBoxLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxLog.Multiline = True
        Me.TextBoxLog.Name = "TextBoxLog"
        Me.TextBoxLog.ReadOnly = True
        Me.TextBoxLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        '
        'frmMonitor
        '
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.SuperTabControlEventServer)
        Me.Controls.Add(Me.PanelTop)
        Me.Controls.Add(Me.PanelBottom)
        Me.Name = "frmMonitor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report Runner Monitor and Debugger"
        CType(Me.FileSystemWatcherBatch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FileSystemWatcherViewer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarRuleLogs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewBatch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewX2EventServer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.jnDataGridViewer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SuperTabControlEventServer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SuperTabControlEventServer.SelectedTabIndex = 0
        Me.ResumeLayout(False)
    End Sub

End Class
