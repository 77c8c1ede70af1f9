' The scheduler window's designer code, which its designer files declare but do not hold: the schedule list on the
' left (search, the schedule chooser, the grid, the list's buttons), the task menus above it, and the chosen
' schedule's settings on the right (name, frequency, start/stop, repeat, days, weeks, months, log-on, priority,
' notes, Save / Discard).
Partial Class frmScheduler

    ' Controls the code uses that no designer file declares.
    Friend WithEvents ComboBoxFilterTasks As DevComponents.DotNetBar.Controls.ComboBoxEx
    ''' <summary>
    ''' Declared here and created in InitializeComponent. ComboBoxFilterTasks is also reached under
    ''' the name comboBox_Report.
    ''' </summary>
    Friend WithEvents TextBoxBatchFile As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents DataGridViewAuditScheduler As System.Windows.Forms.DataGridView
    Friend WithEvents JnProgressBar As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents JnProgressBar2 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents BarScheduler As DevComponents.DotNetBar.Bar

    ' The settings under the names CreateScheduledTask (frmScheduler.CreateScheduledTask.vb) reads them by.
    Friend di_MyTaskName, di_TaskDescription, di_SchedulerUserID, di_SchedulerPassword, di_MonthlyDays As DevComponents.DotNetBar.Controls.TextBoxX
    Friend radioButton_ScheduleSingle, radioButton_ScheduleDay, radioButton_ScheduleWeek, radioButton_ScheduleMonth, radioButton_ScheduleCustom As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' checkBox_HighPriority is a RadioButton pointed at RadioButtonNormal, so it reads as checked
    ''' when Normal priority is chosen. The button checked by default is Below normal.
    ''' </summary>
    Friend radioButton_RunAsUser, radioButton_RunAsCurrentUser, checkBox_HighPriority As System.Windows.Forms.RadioButton
    Friend dtInput_ExecutionStartDate, dtInput_ExecutionStartTime, dtInput_ExecutionEndDate, dtInput_ExecutionEndTime As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend checkBox_ExecutionEndDate As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend checkBox_DayFrequencySunday, checkBox_DayFrequencyMonday, checkBox_DayFrequencyTuesday, checkBox_DayFrequencyWednesday, checkBox_DayFrequencyThursday, checkBox_DayFrequencyFriday, checkBox_DayFrequencySaturday As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend checkBox_MonthFrequencyJanuary, checkBox_MonthFrequencyFebruary, checkBox_MonthFrequencyMarch, checkBox_MonthFrequencyApril, checkBox_MonthFrequencyMay, checkBox_MonthFrequencyJune As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend checkBox_MonthFrequencyJuly, checkBox_MonthFrequencyAugust, checkBox_MonthFrequencySeptember, checkBox_MonthFrequencyOctober, checkBox_MonthFrequencyNovember, checkBox_MonthFrequencyDecember As DevComponents.DotNetBar.Controls.CheckBoxX
    ''' <summary>
    ''' Weeks One to Four map to the First to Fourth week boxes, and Five maps to the Last week box.
    ''' </summary>
    Friend checkBox_MonthlyWeekOne, checkBox_MonthlyWeekTwo, checkBox_MonthlyWeekThree, checkBox_MonthlyWeekFour, checkBox_MonthlyWeekFive As DevComponents.DotNetBar.Controls.CheckBoxX
    ''' <summary>
    ''' RepeatEvery is NumberRepeat and RepeatFor is NumberTimes. The unit comes from
    ''' ComboBoxHoursOrMinutes, which starts on Hours.
    ''' </summary>
    Friend numericInput_RepeatEvery, numericInput_RepeatFor As System.Windows.Forms.NumericUpDown
    Friend comboBox_RepeatUnit, comboBox_Report As DevComponents.DotNetBar.Controls.ComboBoxEx

    ' The settings under the names the Save button (frmScheduler_SaveButton.vb) reads them by.
    Friend rbOnce, rbDaily, rbWeekly, rbMonthly As System.Windows.Forms.RadioButton
    Friend chkSunday, chkMonday, chkTuesday, chkWednesday, chkThursday, chkFriday, chkSaturday As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend chkJanuary, chkFebruary, chkMarch, chkApril, chkMay, chkJune, chkJuly, chkAugust, chkSeptember, chkOctober, chkNovember, chkDecember As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend chkFirstWeek, chkSecondWeek, chkThirdWeek, chkFourthWeek, chkLastWeek, chkEndDate As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend txtDayOfMonth As DevComponents.DotNetBar.Controls.TextBoxX
    Friend dtStartDate, dtStartTime, dtEndDate As DevComponents.Editors.DateTimeAdv.DateTimeInput
    ''' <summary>
    ''' Another name for BindingSourceGlobalScheduler, which InitializeComponent creates inside the
    ''' components container.
    ''' </summary>
    Friend BindingSourceScheduler As System.Windows.Forms.BindingSource

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DataGridViewScheduler = New System.Windows.Forms.DataGridView()
        Me.DataGridViewAuditScheduler = New System.Windows.Forms.DataGridView()
        Me.RadioButtonSearchDescription = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSearchTaskID = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSearchBatchName = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonCustom = New System.Windows.Forms.RadioButton()
        Me.RadioButtonMonthly = New System.Windows.Forms.RadioButton()
        Me.RadioButtonWeekly = New System.Windows.Forms.RadioButton()
        Me.RadioButtonDaily = New System.Windows.Forms.RadioButton()
        Me.RadioButtonOneTime = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.NumberTimes = New System.Windows.Forms.NumericUpDown()
        Me.NumberRepeat = New System.Windows.Forms.NumericUpDown()
        Me.Hours = New DevComponents.Editors.ComboItem()
        Me.Minutes = New DevComponents.Editors.ComboItem()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonPassword = New System.Windows.Forms.RadioButton()
        Me.RadioButtonServiceAccount = New System.Windows.Forms.RadioButton()
        Me.RadioButtonDomainGroup = New System.Windows.Forms.RadioButton()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonClose = New jnWindowsControlsLibrary.jnButtonControl()
        Me.GroupPanelSettings = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.JnButtonDelete = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonEdit = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonNew = New jnWindowsControlsLibrary.jnButtonControl()
        Me.TextBoxSearchBox = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelSearch = New DevComponents.DotNetBar.LabelX()
        Me.TextBoxDescription = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxTaskID = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.LabelTaskID = New DevComponents.DotNetBar.LabelX()
        Me.JnButtonDiscard = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonSave = New jnWindowsControlsLibrary.jnButtonControl()
        Me.TextBoxNotes = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.CheckBoxCurrentBatchOnly = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.JnButtonShowTasks = New jnWindowsControlsLibrary.jnButtonControl()
        Me.LabelXFrequency = New DevComponents.DotNetBar.LabelX()
        Me.LabelOnOff = New DevComponents.DotNetBar.LabelX()
        Me.SwitchButtonEnableDisable = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.ComboBoxHoursOrMinutes = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LabelRepeatHowManyTimes = New DevComponents.DotNetBar.LabelX()
        Me.TimeEnd = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.TimeStart = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.DateEnd = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.DateStart = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.ButtonAllMonths = New DevComponents.DotNetBar.ButtonX()
        Me.TextBoxDays = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelDaysOfMonth = New DevComponents.DotNetBar.LabelX()
        Me.LabelMonths = New DevComponents.DotNetBar.LabelX()
        Me.CheckBoxJanuary = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxFebruary = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxMarch = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxApril = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxMay = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxJune = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxJuly = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxAugust = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxSeptember = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxOctober = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxNovember = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxDecember = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ButtonAllDays = New DevComponents.DotNetBar.ButtonX()
        Me.LabelDays = New DevComponents.DotNetBar.LabelX()
        Me.CheckBoxSunday = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxMonday = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxTuesday = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxWednesday = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxThursday = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxFriday = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxSaturday = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TextBoxPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelSchedIDPass = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxID = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelSchedLoginType = New jnWindowsControlsLibrary.jnLabelControl()
        Me.LabelWeeks = New DevComponents.DotNetBar.LabelX()
        Me.CheckBoxAllWeeks = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxFirstWeek = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxSecondWeek = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxThirdWeek = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxFourthWeek = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxLastWeek = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxStopDate = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.JnButtonShowTaskCalendar1Year = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonShowSchedulerHelp = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonShowSuperBatchTriggerTree = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnLabelServiceAccountWarning = New jnWindowsControlsLibrary.jnLabelControl()
        Me.LabelRepeat = New DevComponents.DotNetBar.ButtonX()
        Me.LabelXShedulerVideo = New DevComponents.DotNetBar.LabelX()
        Me.LabelNetworkWarning = New DevComponents.DotNetBar.LabelX()
        Me.JnButtonRun = New jnWindowsControlsLibrary.jnButtonControl()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.JnButtonInfo = New jnWindowsControlsLibrary.jnButtonControl()
        Me.ButtonItemOpenTS = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemAnalyzeTS = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemTSDeleteMissingTasks = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemTSDeleteMissingXMLFiles = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemOneYear = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemTwoYears = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemKBScheduleFailed = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemKBPermissions = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemGoodTriggerTreeOnly = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemBadTriggerTreeOnly = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemTaskSchedulerAnalysis = New DevComponents.DotNetBar.ButtonItem()
        Me.LabelStart = New DevComponents.DotNetBar.ButtonX()
        Me.GroupBoxPriority = New System.Windows.Forms.GroupBox()
        Me.RadioButtonBelowNormal = New System.Windows.Forms.RadioButton()
        Me.RadioButtonNormal = New System.Windows.Forms.RadioButton()
        Me.JnLabelControl9 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.ComboBoxFilterTasks = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TextBoxBatchFile = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnProgressBar = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.JnProgressBar2 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.BarScheduler = New DevComponents.DotNetBar.Bar()
        Me.BindingSourceGlobalScheduler = New System.Windows.Forms.BindingSource(Me.components)

        Me.di_MyTaskName = Me.TextBoxTaskID : Me.di_TaskDescription = Me.TextBoxDescription
        Me.di_SchedulerUserID = Me.TextBoxID : Me.di_SchedulerPassword = Me.TextBoxPassword : Me.di_MonthlyDays = Me.TextBoxDays
        Me.radioButton_ScheduleSingle = Me.RadioButtonOneTime : Me.radioButton_ScheduleDay = Me.RadioButtonDaily
        Me.radioButton_ScheduleWeek = Me.RadioButtonWeekly : Me.radioButton_ScheduleMonth = Me.RadioButtonMonthly
        Me.radioButton_ScheduleCustom = Me.RadioButtonCustom
        Me.radioButton_RunAsUser = Me.RadioButtonPassword : Me.radioButton_RunAsCurrentUser = Me.RadioButtonServiceAccount
        Me.checkBox_HighPriority = Me.RadioButtonNormal
        Me.dtInput_ExecutionStartDate = Me.DateStart : Me.dtInput_ExecutionStartTime = Me.TimeStart
        Me.dtInput_ExecutionEndDate = Me.DateEnd : Me.dtInput_ExecutionEndTime = Me.TimeEnd
        Me.checkBox_ExecutionEndDate = Me.CheckBoxStopDate
        Me.checkBox_DayFrequencySunday = Me.CheckBoxSunday : Me.checkBox_DayFrequencyMonday = Me.CheckBoxMonday
        Me.checkBox_DayFrequencyTuesday = Me.CheckBoxTuesday : Me.checkBox_DayFrequencyWednesday = Me.CheckBoxWednesday
        Me.checkBox_DayFrequencyThursday = Me.CheckBoxThursday : Me.checkBox_DayFrequencyFriday = Me.CheckBoxFriday
        Me.checkBox_DayFrequencySaturday = Me.CheckBoxSaturday
        Me.checkBox_MonthFrequencyJanuary = Me.CheckBoxJanuary : Me.checkBox_MonthFrequencyFebruary = Me.CheckBoxFebruary
        Me.checkBox_MonthFrequencyMarch = Me.CheckBoxMarch : Me.checkBox_MonthFrequencyApril = Me.CheckBoxApril
        Me.checkBox_MonthFrequencyMay = Me.CheckBoxMay : Me.checkBox_MonthFrequencyJune = Me.CheckBoxJune
        Me.checkBox_MonthFrequencyJuly = Me.CheckBoxJuly : Me.checkBox_MonthFrequencyAugust = Me.CheckBoxAugust
        Me.checkBox_MonthFrequencySeptember = Me.CheckBoxSeptember : Me.checkBox_MonthFrequencyOctober = Me.CheckBoxOctober
        Me.checkBox_MonthFrequencyNovember = Me.CheckBoxNovember : Me.checkBox_MonthFrequencyDecember = Me.CheckBoxDecember
        Me.checkBox_MonthlyWeekOne = Me.CheckBoxFirstWeek : Me.checkBox_MonthlyWeekTwo = Me.CheckBoxSecondWeek
        Me.checkBox_MonthlyWeekThree = Me.CheckBoxThirdWeek : Me.checkBox_MonthlyWeekFour = Me.CheckBoxFourthWeek
        Me.checkBox_MonthlyWeekFive = Me.CheckBoxLastWeek
        Me.numericInput_RepeatEvery = Me.NumberRepeat : Me.numericInput_RepeatFor = Me.NumberTimes
        Me.comboBox_RepeatUnit = Me.ComboBoxHoursOrMinutes : Me.comboBox_Report = Me.ComboBoxFilterTasks
        Me.rbOnce = Me.RadioButtonOneTime : Me.rbDaily = Me.RadioButtonDaily : Me.rbWeekly = Me.RadioButtonWeekly : Me.rbMonthly = Me.RadioButtonMonthly
        Me.chkSunday = Me.CheckBoxSunday : Me.chkMonday = Me.CheckBoxMonday : Me.chkTuesday = Me.CheckBoxTuesday
        Me.chkWednesday = Me.CheckBoxWednesday : Me.chkThursday = Me.CheckBoxThursday : Me.chkFriday = Me.CheckBoxFriday
        Me.chkSaturday = Me.CheckBoxSaturday
        Me.chkJanuary = Me.CheckBoxJanuary : Me.chkFebruary = Me.CheckBoxFebruary : Me.chkMarch = Me.CheckBoxMarch
        Me.chkApril = Me.CheckBoxApril : Me.chkMay = Me.CheckBoxMay : Me.chkJune = Me.CheckBoxJune
        Me.chkJuly = Me.CheckBoxJuly : Me.chkAugust = Me.CheckBoxAugust : Me.chkSeptember = Me.CheckBoxSeptember
        Me.chkOctober = Me.CheckBoxOctober : Me.chkNovember = Me.CheckBoxNovember : Me.chkDecember = Me.CheckBoxDecember
        Me.chkFirstWeek = Me.CheckBoxFirstWeek : Me.chkSecondWeek = Me.CheckBoxSecondWeek : Me.chkThirdWeek = Me.CheckBoxThirdWeek
        Me.chkFourthWeek = Me.CheckBoxFourthWeek : Me.chkLastWeek = Me.CheckBoxLastWeek : Me.chkEndDate = Me.CheckBoxStopDate
        Me.txtDayOfMonth = Me.TextBoxDays
        Me.dtStartDate = Me.DateStart : Me.dtStartTime = Me.TimeStart : Me.dtEndDate = Me.DateEnd
        Me.BindingSourceScheduler = Me.BindingSourceGlobalScheduler

        Me.SuspendLayout()

        ' The task menus.
        Dim menuTasks As New DevComponents.DotNetBar.ButtonItem() With {.Text = "Task Scheduler"}
        Dim menuCalendar As New DevComponents.DotNetBar.ButtonItem() With {.Text = "Calendar"}
        Dim menuTrigger As New DevComponents.DotNetBar.ButtonItem() With {.Text = "Trigger Tree"}
        Dim menuHelp As New DevComponents.DotNetBar.ButtonItem() With {.Text = "Help"}
        Me.ButtonItemOpenTS.Text = "Open the Windows Task Scheduler"
        Me.ButtonItemAnalyzeTS.Text = "Analyze missing and extra tasks"
        Me.ButtonItemTaskSchedulerAnalysis.Text = "Task Scheduler analysis"
        Me.ButtonItemTSDeleteMissingTasks.Text = "Delete tasks that have no schedule"
        Me.ButtonItemTSDeleteMissingXMLFiles.Text = "Delete schedules whose batch file is missing"
        Me.ButtonItemOneYear.Text = "One year"
        Me.ButtonItemTwoYears.Text = "Two years"
        Me.ButtonItemGoodTriggerTreeOnly.Text = "Trigger tree"
        Me.ButtonItemBadTriggerTreeOnly.Text = "Failure trigger tree"
        Me.ButtonItemKBScheduleFailed.Text = "A schedule failed"
        Me.ButtonItemKBPermissions.Text = "Permissions"
        menuTasks.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemOpenTS, Me.ButtonItemAnalyzeTS, Me.ButtonItemTaskSchedulerAnalysis, Me.ButtonItemTSDeleteMissingTasks, Me.ButtonItemTSDeleteMissingXMLFiles})
        menuCalendar.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemOneYear, Me.ButtonItemTwoYears})
        menuTrigger.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemGoodTriggerTreeOnly, Me.ButtonItemBadTriggerTreeOnly})
        menuHelp.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemKBScheduleFailed, Me.ButtonItemKBPermissions})
        Me.BarScheduler.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {menuTasks, menuCalendar, menuTrigger, menuHelp})
        Me.BarScheduler.Dock = DockStyle.Top
        Me.BarScheduler.Height = 26
        Me.ReflectionImage1.Dock = DockStyle.Top
        Me.ReflectionImage1.Height = 8

        ' The schedule list.
        Me.RadioButtonSearchBatchName.Text = "Batch"
        Me.RadioButtonSearchDescription.Text = "Description"
        Me.RadioButtonSearchTaskID.Text = "Task ID"
        Me.RadioButtonSearchBatchName.Checked = True
        Me.LabelSearch.Text = "Search"
        Me.CheckBoxCurrentBatchOnly.Text = "Current batch only"
        Me.RadioButtonSearchBatchName.AutoSize = True
        Me.RadioButtonSearchDescription.AutoSize = True
        Me.RadioButtonSearchTaskID.AutoSize = True
        Me.CheckBoxCurrentBatchOnly.AutoSize = True
        Me.TextBoxSearchBox.Width = 200
        Dim flowSearch As New FlowLayoutPanel() With {.Dock = DockStyle.Fill}
        flowSearch.Controls.AddRange(New Control() {Me.LabelSearch, Me.TextBoxSearchBox, Me.RadioButtonSearchBatchName, Me.RadioButtonSearchDescription, Me.RadioButtonSearchTaskID, Me.CheckBoxCurrentBatchOnly})
        Me.GroupBox2.Text = "Find"
        Me.GroupBox2.Controls.Add(flowSearch)
        Me.GroupBox2.Dock = DockStyle.Top
        Me.GroupBox2.Height = 90
        Me.ComboBoxFilterTasks.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ComboBoxFilterTasks.Dock = DockStyle.Top
        Me.DataGridViewScheduler.Dock = DockStyle.Fill
        Me.DataGridViewScheduler.ReadOnly = True
        Me.DataGridViewScheduler.AllowUserToAddRows = False
        Me.DataGridViewScheduler.AllowUserToDeleteRows = False
        Me.DataGridViewScheduler.MultiSelect = False
        Me.DataGridViewScheduler.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewScheduler.RowHeadersVisible = False
        Me.DataGridViewAuditScheduler.Visible = False
        Me.DataGridViewAuditScheduler.Dock = DockStyle.Bottom
        Me.JnButtonNew.Text = "New"
        Me.JnButtonEdit.Text = "Edit"
        Me.JnButtonDelete.Text = "Delete"
        Me.JnButtonShowTasks.Text = "Tasks"
        Me.JnButtonRun.Text = "Open"
        Me.JnButtonInfo.Text = "Info"
        Me.JnButtonShowTaskCalendar1Year.Text = "Calendar"
        Me.JnButtonShowSuperBatchTriggerTree.Text = "Trigger Tree"
        Me.JnButtonShowSchedulerHelp.Text = "Help"
        Me.JnButtonClose.Text = "Close"
        Dim flowList As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .Height = 64}
        flowList.Controls.AddRange(New Control() {Me.JnButtonNew, Me.JnButtonEdit, Me.JnButtonDelete, Me.JnButtonShowTasks, Me.JnButtonRun, Me.JnButtonInfo, Me.JnButtonShowTaskCalendar1Year, Me.JnButtonShowSuperBatchTriggerTree, Me.JnButtonShowSchedulerHelp, Me.JnButtonClose})
        Me.Panel1.Controls.Add(Me.DataGridViewScheduler)
        Me.Panel1.Controls.Add(Me.DataGridViewAuditScheduler)
        Me.Panel1.Controls.Add(Me.ComboBoxFilterTasks)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(flowList)
        Me.Panel1.Dock = DockStyle.Left
        Me.Panel1.Width = 470

        ' The chosen schedule's settings.
        Me.LabelTaskID.Text = "Task ID"
        Me.LabelX1.Text = "Description"
        Me.LabelOnOff.Text = "On / Off"
        Me.TextBoxTaskID.Width = 260
        Me.TextBoxDescription.Width = 420
        Me.TextBoxBatchFile.Width = 420
        Me.TextBoxBatchFile.ReadOnly = True
        Dim labelBatch As New DevComponents.DotNetBar.LabelX() With {.Text = "Batch file", .AutoSize = True}
        Dim flowName As New FlowLayoutPanel() With {.AutoSize = True, .Dock = DockStyle.Top}
        flowName.Controls.AddRange(New Control() {Me.LabelTaskID, Me.TextBoxTaskID, Me.LabelOnOff, Me.SwitchButtonEnableDisable})
        flowName.SetFlowBreak(Me.SwitchButtonEnableDisable, True)
        flowName.Controls.AddRange(New Control() {Me.LabelX1, Me.TextBoxDescription})
        flowName.SetFlowBreak(Me.TextBoxDescription, True)
        flowName.Controls.AddRange(New Control() {labelBatch, Me.TextBoxBatchFile})
        Me.SwitchButtonEnableDisable.Value = True

        Me.RadioButtonOneTime.Text = "One time"
        Me.RadioButtonDaily.Text = "Daily"
        Me.RadioButtonWeekly.Text = "Weekly"
        Me.RadioButtonMonthly.Text = "Monthly"
        Me.RadioButtonCustom.Text = "Custom"
        Me.RadioButtonWeekly.Checked = True
        Me.LabelXFrequency.Text = "Frequency"
        Me.GroupBox1.Text = "Frequency"
        AddFlow(Me.GroupBox1, Me.LabelXFrequency, Me.RadioButtonOneTime, Me.RadioButtonDaily, Me.RadioButtonWeekly, Me.RadioButtonMonthly, Me.RadioButtonCustom)

        Me.LabelStart.Text = "Start"
        Me.CheckBoxStopDate.Text = "Stop"
        Me.DateStart.Value = Date.Today
        Me.DateEnd.Value = Date.Today
        CType(Me.TimeStart, DateTimePicker).Format = DateTimePickerFormat.Time
        CType(Me.TimeEnd, DateTimePicker).Format = DateTimePickerFormat.Time
        Me.TimeStart.ShowUpDown = True
        Me.TimeEnd.ShowUpDown = True
        Me.GroupBox3.Text = "Start / Stop"
        AddFlow(Me.GroupBox3, Me.LabelStart, Me.DateStart, Me.TimeStart, Me.CheckBoxStopDate, Me.DateEnd, Me.TimeEnd)

        Me.LabelRepeat.Text = "Repeat every"
        Me.Hours.Text = "Hours"
        Me.Minutes.Text = "Minutes"
        Me.ComboBoxHoursOrMinutes.Items.AddRange(New Object() {Me.Hours, Me.Minutes})
        Me.ComboBoxHoursOrMinutes.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ComboBoxHoursOrMinutes.SelectedIndex = 0
        Me.LabelRepeatHowManyTimes.Text = "times"
        Me.NumberRepeat.Width = 60
        Me.NumberTimes.Width = 60
        Me.GroupBox5.Text = "Repeat"
        AddFlow(Me.GroupBox5, Me.LabelRepeat, Me.NumberRepeat, Me.ComboBoxHoursOrMinutes, Me.NumberTimes, Me.LabelRepeatHowManyTimes)

        Me.LabelDays.Text = "Days"
        Me.CheckBoxSunday.Text = "Sun" : Me.CheckBoxMonday.Text = "Mon" : Me.CheckBoxTuesday.Text = "Tue"
        Me.CheckBoxWednesday.Text = "Wed" : Me.CheckBoxThursday.Text = "Thu" : Me.CheckBoxFriday.Text = "Fri"
        Me.CheckBoxSaturday.Text = "Sat"
        Me.ButtonAllDays.Text = "All days"
        Me.LabelWeeks.Text = "Weeks"
        Me.CheckBoxFirstWeek.Text = "First" : Me.CheckBoxSecondWeek.Text = "Second" : Me.CheckBoxThirdWeek.Text = "Third"
        Me.CheckBoxFourthWeek.Text = "Fourth" : Me.CheckBoxLastWeek.Text = "Last" : Me.CheckBoxAllWeeks.Text = "All weeks"
        Me.GroupBox4.Text = "Days and weeks"
        Dim flowDays As FlowLayoutPanel = AddFlow(Me.GroupBox4, Me.LabelDays, Me.CheckBoxSunday, Me.CheckBoxMonday, Me.CheckBoxTuesday, Me.CheckBoxWednesday, Me.CheckBoxThursday, Me.CheckBoxFriday, Me.CheckBoxSaturday, Me.ButtonAllDays,
                                                Me.LabelWeeks, Me.CheckBoxFirstWeek, Me.CheckBoxSecondWeek, Me.CheckBoxThirdWeek, Me.CheckBoxFourthWeek, Me.CheckBoxLastWeek, Me.CheckBoxAllWeeks)
        flowDays.SetFlowBreak(Me.ButtonAllDays, True)

        Me.LabelMonths.Text = "Months"
        Me.CheckBoxJanuary.Text = "Jan" : Me.CheckBoxFebruary.Text = "Feb" : Me.CheckBoxMarch.Text = "Mar"
        Me.CheckBoxApril.Text = "Apr" : Me.CheckBoxMay.Text = "May" : Me.CheckBoxJune.Text = "Jun"
        Me.CheckBoxJuly.Text = "Jul" : Me.CheckBoxAugust.Text = "Aug" : Me.CheckBoxSeptember.Text = "Sep"
        Me.CheckBoxOctober.Text = "Oct" : Me.CheckBoxNovember.Text = "Nov" : Me.CheckBoxDecember.Text = "Dec"
        Me.ButtonAllMonths.Text = "All months"
        Me.LabelDaysOfMonth.Text = "Days of the month"
        Me.TextBoxDays.Width = 160
        Me.GroupBox7.Text = "Months"
        Dim flowMonths As FlowLayoutPanel = AddFlow(Me.GroupBox7, Me.LabelMonths, Me.CheckBoxJanuary, Me.CheckBoxFebruary, Me.CheckBoxMarch, Me.CheckBoxApril, Me.CheckBoxMay, Me.CheckBoxJune,
                                                  Me.CheckBoxJuly, Me.CheckBoxAugust, Me.CheckBoxSeptember, Me.CheckBoxOctober, Me.CheckBoxNovember, Me.CheckBoxDecember, Me.ButtonAllMonths, Me.LabelDaysOfMonth, Me.TextBoxDays)
        flowMonths.SetFlowBreak(Me.ButtonAllMonths, True)

        Me.JnLabelSchedLoginType.Text = "Run as"
        Me.RadioButtonPassword.Text = "User with password"
        Me.RadioButtonServiceAccount.Text = "Current user"
        Me.RadioButtonDomainGroup.Text = "Group"
        Me.RadioButtonServiceAccount.Checked = True
        Me.JnLabelSchedIDPass.Text = "ID / password"
        Me.TextBoxID.Text = Environment.UserName
        Me.TextBoxPassword.UseSystemPasswordChar = True
        Me.JnLabelServiceAccountWarning.Text = "The task runs only while this user is logged on."
        Me.GroupBox6.Text = "Log on"
        Dim flowLogon As FlowLayoutPanel = AddFlow(Me.GroupBox6, Me.JnLabelSchedLoginType, Me.RadioButtonPassword, Me.RadioButtonServiceAccount, Me.RadioButtonDomainGroup, Me.JnLabelSchedIDPass, Me.TextBoxID, Me.TextBoxPassword, Me.JnLabelServiceAccountWarning)
        flowLogon.SetFlowBreak(Me.RadioButtonDomainGroup, True)

        Me.JnLabelControl9.Text = "Priority"
        Me.RadioButtonNormal.Text = "Normal"
        Me.RadioButtonBelowNormal.Text = "Below normal"
        Me.RadioButtonBelowNormal.Checked = True
        Me.GroupBoxPriority.Text = "Priority"
        AddFlow(Me.GroupBoxPriority, Me.JnLabelControl9, Me.RadioButtonNormal, Me.RadioButtonBelowNormal)

        Me.TextBoxNotes.Multiline = True
        Me.TextBoxNotes.Height = 40
        Me.TextBoxNotes.Dock = DockStyle.Top
        Me.JnButtonSave.Text = "Save"
        Me.JnButtonDiscard.Text = "Discard"
        Me.LabelNetworkWarning.Text = "Network"
        Me.LabelXShedulerVideo.Text = "Video"
        Me.LabelX2.Text = "Help"
        Dim flowSave As New FlowLayoutPanel() With {.Dock = DockStyle.Top, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        flowSave.Controls.AddRange(New Control() {Me.JnButtonDiscard, Me.JnButtonSave, Me.LabelNetworkWarning, Me.LabelXShedulerVideo, Me.LabelX2})

        Me.GroupPanelSettings.Text = "Schedule"
        Me.GroupPanelSettings.Dock = DockStyle.Fill
        For Each box As Control In New Control() {Me.TextBoxNotes, Me.GroupBoxPriority, Me.GroupBox6, Me.GroupBox7, Me.GroupBox4, Me.GroupBox5, Me.GroupBox3, Me.GroupBox1, flowSave, flowName}
            box.Dock = DockStyle.Top
            Me.GroupPanelSettings.Controls.Add(box)
        Next
        Me.JnProgressBar.Dock = DockStyle.Bottom
        Me.JnProgressBar2.Dock = DockStyle.Bottom
        Me.JnProgressBar.Height = 14
        Me.JnProgressBar2.Height = 14
        Me.Panel2.Controls.Add(Me.GroupPanelSettings)
        Me.Panel2.Controls.Add(Me.JnProgressBar)
        Me.Panel2.Controls.Add(Me.JnProgressBar2)
        Me.Panel2.Dock = DockStyle.Fill

        Me.ClientSize = New Size(1100, 760)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ReflectionImage1)
        Me.Controls.Add(Me.BarScheduler)
        Me.Name = "frmScheduler"
        Me.Text = "Scheduler"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>Puts the controls in a flow inside the group box, which grows to hold them.</summary>
    Private Function AddFlow(box As GroupBox, ParamArray items As Control()) As FlowLayoutPanel
        ' AutoSize lets the flow take the height of its contents. With box.AutoSize set below, the
        ' group box then grows to fit the flow.
        Dim flow As New FlowLayoutPanel() With {.Dock = DockStyle.Top, .AutoSize = True}
        For Each item As Control In items
            ' Only these types are auto-sized. Any other control keeps the width set earlier, as
            ' TextBoxDays keeps 160.
            If TypeOf item Is CheckBox OrElse TypeOf item Is RadioButton OrElse TypeOf item Is Label Then item.AutoSize = True
            flow.Controls.Add(item)
        Next
        box.AutoSize = True
        box.Controls.Add(flow)
        ' The flow is returned so callers can add row breaks, as the break after ButtonAllDays
        ' puts the week boxes on their own row.
        Return flow
    End Function

End Class
