' The global monitoring dashboard's designer code, which its designer file declares but does not hold: the controls
' the code uses, in a plain layout (the title and the Cancel button at the top; the count labels; the running reports
' and running batches grids with their status, last output, session and log columns; the overdue and stuck
' sliders, the refresh interval and the SMS phone number at the bottom). The handlers are wired at the end, and the
' grids' column initializers (the status colouring, the log and trigger tree buttons) are started there.
Partial Public Class frmMireNiaAdminGMDashboard

    ' The same controls under the other names the dashboard's code reads them by.
    Friend WithEvents BuilderGrids1 As DevComponents.DotNetBar.Controls.DataGridViewX
    ''' <summary>
    ''' Refers to the batch grid once InitializeComponent assigns it, and the batch column
    ''' initializers read their columns through this name, so they must run after that assignment.
    ''' </summary>
    Friend WithEvents BuilderGrids2 As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents rnSecondsTheJobIsOverdue As DevComponents.DotNetBar.Controls.Slider
    ''' <summary>
    ''' Set to the red slider, which starts at 900 seconds; a status cell whose last output is at
    ''' least this old paints red and flags one alert per session.
    ''' </summary>
    Friend WithEvents rnSecondsTheJobIsOverdueAndStuck As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents LabelXRefreshMinutes As DevComponents.DotNetBar.LabelX
    Friend WithEvents TextBoxXVerifyPhoneOrEmail As System.Windows.Forms.MaskedTextBox

    ' Controls the code uses that no designer file declared.
    Friend WithEvents LabelTitle As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LabelTitle = New System.Windows.Forms.Label()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonRefresh = New jnWindowsControlsLibrary.jnButtonControl()
        Me.GroupPanel2 = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.GroupPanel3 = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.GroupPanel4 = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.GroupPanel5 = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.GroupPanel6 = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.GroupPanel8 = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.GroupPanelEventServer = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.LabelXReportsProcessedToday = New DevComponents.DotNetBar.LabelX()
        Me.LabelXReportsCurrentlyRunning = New DevComponents.DotNetBar.LabelX()
        Me.LabelXBatchesProcessedToday = New DevComponents.DotNetBar.LabelX()
        Me.LabelXReportsViewedToday = New DevComponents.DotNetBar.LabelX()
        Me.LabelXBatchesCurrentlyRunning = New DevComponents.DotNetBar.LabelX()
        Me.LabelXUsersActive = New DevComponents.DotNetBar.LabelX()
        Me.LabelXFileSQLMailRulesActiveMessage = New DevComponents.DotNetBar.LabelX()
        Me.JnLabelControl9 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.GroupPanelReports = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.DataGridViewXReportList = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.GroupPanelBatches = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.DataGridViewXBatchList = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.StatusImage = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.wrmReportFileName = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.wrmDateTimeStart = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.wrmDateTimeLastUpdated = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.wrmSessionID = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.wrmUserID = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.LogFile = New DevComponents.DotNetBar.Controls.DataGridViewButtonXColumn()
        Me.LogFileData = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StatusImage2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.wrmBatchFileName = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.DataGridViewLabelXColumn3 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.wrmDateTimeLastUpdated2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.wrmSessionID2 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.wrmBatchProgress = New DevComponents.DotNetBar.Controls.DataGridViewProgressBarXColumn()
        Me.wrmBatchProgressText = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.TriggerTree = New DevComponents.DotNetBar.Controls.DataGridViewButtonXColumn()
        Me.DataGridViewLabelXColumn5 = New DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn()
        Me.LogFile2 = New DevComponents.DotNetBar.Controls.DataGridViewButtonXColumn()
        Me.wrmLogFileData = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LabelXYellow = New DevComponents.DotNetBar.LabelX()
        Me.SliderYellow = New DevComponents.DotNetBar.Controls.Slider()
        Me.LabelXRed = New DevComponents.DotNetBar.LabelX()
        Me.SliderRed = New DevComponents.DotNetBar.Controls.Slider()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxXReports = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxXBatches = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxXBoth = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.LabelXRefreshSeconds = New DevComponents.DotNetBar.LabelX()
        Me.SliderRefreshInterval = New DevComponents.DotNetBar.Controls.Slider()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.MaskedTextBoxSMSPhone = New System.Windows.Forms.MaskedTextBox()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.ButtonTest = New System.Windows.Forms.Button()
        Me.ButtonClear = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.BindingSource1Reports = New System.Windows.Forms.BindingSource(Me.components)
        Me.BindingSource1Batches = New System.Windows.Forms.BindingSource(Me.components)
        ' The other names of the same controls.
        Me.BuilderGrids1 = Me.DataGridViewXReportList
        Me.BuilderGrids2 = Me.DataGridViewXBatchList
        Me.rnSecondsTheJobIsOverdue = Me.SliderYellow
        Me.rnSecondsTheJobIsOverdueAndStuck = Me.SliderRed
        Me.LabelXRefreshMinutes = Me.LabelXRefreshSeconds
        Me.TextBoxXVerifyPhoneOrEmail = Me.MaskedTextBoxSMSPhone
        Me.SuspendLayout()

        ' The title and the buttons at the top.
        Me.LabelTitle.Dock = DockStyle.Fill
        Me.LabelTitle.TextAlign = ContentAlignment.MiddleLeft
        Me.LabelTitle.Font = New Font(Me.Font.FontFamily, 12.0F, FontStyle.Bold)
        Me.LabelTitle.Text = "Global Monitoring Dashboard"
        Me.JnButtonCancel.Text = "Close"
        Me.JnButtonCancel.Dock = DockStyle.Right
        Me.JnButtonCancel.Width = 90
        Me.JnButtonRefresh.Text = "Refresh"
        Me.JnButtonRefresh.Dock = DockStyle.Right
        Me.JnButtonRefresh.Width = 90
        Me.JnButtonRefresh.Visible = False
        Me.Panel1.Dock = DockStyle.Top
        Me.Panel1.Height = 36
        Me.Panel1.Controls.AddRange(New Control() {Me.LabelTitle, Me.JnButtonRefresh, Me.JnButtonCancel})

        ' The counts.
        Dim oCounts As New FlowLayoutPanel() With {.Dock = DockStyle.Top, .Height = 56}
        For Each oPair As Tuple(Of DevComponents.DotNetBar.Controls.GroupPanel, DevComponents.DotNetBar.LabelX, String) In New Tuple(Of DevComponents.DotNetBar.Controls.GroupPanel, DevComponents.DotNetBar.LabelX, String)() {
                Tuple.Create(Me.GroupPanel2, Me.LabelXReportsProcessedToday, "Reports processed today"),
                Tuple.Create(Me.GroupPanel3, Me.LabelXReportsCurrentlyRunning, "Reports running"),
                Tuple.Create(Me.GroupPanel4, Me.LabelXBatchesProcessedToday, "Batches processed today"),
                Tuple.Create(Me.GroupPanel5, Me.LabelXReportsViewedToday, "Reports viewed today"),
                Tuple.Create(Me.GroupPanel6, Me.LabelXBatchesCurrentlyRunning, "Batches running"),
                Tuple.Create(Me.GroupPanel8, Me.LabelXUsersActive, "Users active"),
                Tuple.Create(Me.GroupPanelEventServer, Me.LabelXFileSQLMailRulesActiveMessage, "Event rules")}
            oPair.Item1.Text = oPair.Item3
            oPair.Item1.Size = New Size(150, 50)
            oPair.Item2.Dock = DockStyle.Fill
            oPair.Item2.TextAlignment = StringAlignment.Center
            oPair.Item1.Controls.Add(oPair.Item2)
            oCounts.Controls.Add(oPair.Item1)
        Next

        ' The running reports grid.
        Me.StatusImage.Name = "Status"
        Me.StatusImage.HeaderText = "Status"
        Me.wrmReportFileName.Name = "File"
        Me.wrmReportFileName.HeaderText = "Report"
        Me.wrmReportFileName.DataPropertyName = "wrmReportFileName"
        Me.wrmDateTimeStart.HeaderText = "Started"
        Me.wrmDateTimeStart.DataPropertyName = "wrmDateTimeStart"
        Me.wrmDateTimeLastUpdated.Name = "LastOutput"
        Me.wrmDateTimeLastUpdated.HeaderText = "Last output"
        Me.wrmDateTimeLastUpdated.DataPropertyName = "wrmDateTimeLastUpdated"
        Me.wrmSessionID.Name = "SessionID"
        Me.wrmSessionID.HeaderText = "Session"
        Me.wrmSessionID.DataPropertyName = "wrmSessionID"
        Me.wrmUserID.HeaderText = "User"
        Me.wrmUserID.DataPropertyName = "wrmUserID"
        Me.LogFile.Name = "LogFile"
        Me.LogFile.HeaderText = "Log"
        Me.LogFileData.HeaderText = "Log data"
        Me.LogFileData.DataPropertyName = "wrmLogFileData"
        Me.LogFileData.Visible = False
        Me.DataGridViewXReportList.AutoGenerateColumns = False
        Me.DataGridViewXReportList.Columns.AddRange(New DataGridViewColumn() {Me.StatusImage, Me.wrmReportFileName, Me.wrmDateTimeStart, Me.wrmDateTimeLastUpdated, Me.wrmSessionID, Me.wrmUserID, Me.LogFile, Me.LogFileData})
        Me.GroupPanelReports.Text = "Reports running"
        ' The running batches grid.
        Me.StatusImage2.Name = "StatusBatch"
        Me.StatusImage2.HeaderText = "Status"
        Me.wrmBatchFileName.Name = "BatchFile"
        Me.wrmBatchFileName.HeaderText = "Batch"
        Me.wrmBatchFileName.DataPropertyName = "wrmBatchFileName"
        Me.DataGridViewLabelXColumn3.HeaderText = "Started"
        Me.DataGridViewLabelXColumn3.DataPropertyName = "wrmDateTimeStart"
        Me.wrmDateTimeLastUpdated2.Name = "LastOutputBatch"
        Me.wrmDateTimeLastUpdated2.HeaderText = "Last output"
        Me.wrmDateTimeLastUpdated2.DataPropertyName = "wrmDateTimeLastUpdated"
        Me.wrmSessionID2.Name = "SessionID"
        Me.wrmSessionID2.HeaderText = "Session"
        Me.wrmSessionID2.DataPropertyName = "wrmSessionID"
        Me.wrmBatchProgress.Name = "wrmBatchProgress"
        Me.wrmBatchProgress.HeaderText = "Progress"
        Me.wrmBatchProgress.DataPropertyName = "wrmBatchProgress"
        Me.wrmBatchProgressText.HeaderText = "Step"
        Me.wrmBatchProgressText.DataPropertyName = "wrmBatchProgressText"
        Me.TriggerTree.Name = "TriggerTreeBatch"
        Me.TriggerTree.HeaderText = "Trigger tree"
        Me.DataGridViewLabelXColumn5.HeaderText = "User"
        Me.DataGridViewLabelXColumn5.DataPropertyName = "wrmUserID"
        Me.LogFile2.Name = "LogFileBatch"
        Me.LogFile2.HeaderText = "Log"
        Me.wrmLogFileData.HeaderText = "Log data"
        Me.wrmLogFileData.DataPropertyName = "wrmLogFileData"
        Me.wrmLogFileData.Visible = False
        Me.DataGridViewXBatchList.AutoGenerateColumns = False
        Me.DataGridViewXBatchList.Columns.AddRange(New DataGridViewColumn() {Me.StatusImage2, Me.wrmBatchFileName, Me.DataGridViewLabelXColumn3, Me.wrmDateTimeLastUpdated2, Me.wrmSessionID2, Me.wrmBatchProgress, Me.wrmBatchProgressText, Me.TriggerTree, Me.DataGridViewLabelXColumn5, Me.LogFile2, Me.wrmLogFileData})
        Me.GroupPanelBatches.Text = "Batches running"
        For Each oGrid As DevComponents.DotNetBar.Controls.DataGridViewX In New DevComponents.DotNetBar.Controls.DataGridViewX() {Me.DataGridViewXReportList, Me.DataGridViewXBatchList}
            oGrid.Dock = DockStyle.Fill
            oGrid.AllowUserToAddRows = False
            oGrid.AllowUserToDeleteRows = False
            oGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Next
        Me.GroupPanelReports.Controls.Add(Me.DataGridViewXReportList)
        Me.GroupPanelBatches.Controls.Add(Me.DataGridViewXBatchList)
        Dim oGrids As New SplitContainer() With {.Dock = DockStyle.Fill, .Orientation = Orientation.Horizontal}
        Me.GroupPanelReports.Dock = DockStyle.Fill
        Me.GroupPanelBatches.Dock = DockStyle.Fill
        oGrids.Panel1.Controls.Add(Me.GroupPanelReports)
        oGrids.Panel2.Controls.Add(Me.GroupPanelBatches)

        ' The overdue and stuck limits (seconds since the last output), what to show, the refresh interval and the SMS phone.
        Me.GroupBox1.Text = "Overdue (yellow) and stuck (red), seconds"
        Me.SliderYellow.Minimum = 1
        Me.SliderYellow.Maximum = 3600
        Me.SliderYellow.Value = 300
        Me.SliderRed.Minimum = 1
        Me.SliderRed.Maximum = 7200
        Me.SliderRed.Value = 900
        Me.LabelXYellow.Text = "Overdue"
        Me.LabelXRed.Text = "Stuck"
        Me.GroupBox2.Text = "Show"
        Me.CheckBoxXReports.Text = "Reports"
        Me.CheckBoxXBatches.Text = "Batches"
        Me.CheckBoxXBoth.Text = "Both"
        Me.CheckBoxXBoth.Checked = True
        Me.GroupBox3.Text = "Refresh and SMS alert"
        Me.SliderRefreshInterval.Minimum = 1
        Me.SliderRefreshInterval.Maximum = 60
        Me.SliderRefreshInterval.Value = 1
        Me.LabelXRefreshSeconds.Text = "1 minute refresh interval"
        Me.LabelX1.Text = "SMS phone"
        Me.LabelX2.Text = "Stuck runs send an SMS to this number."
        Me.ButtonTest.Text = "Test"
        Me.ButtonClear.Text = "Clear"
        Dim oBottom As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .Height = 96}
        Dim oLimits As New FlowLayoutPanel() With {.Dock = DockStyle.Fill}
        oLimits.Controls.AddRange(New Control() {Me.LabelXYellow, Me.SliderYellow, Me.LabelXRed, Me.SliderRed})
        Me.GroupBox1.Size = New Size(250, 90)
        Me.GroupBox1.Controls.Add(oLimits)
        Dim oShow As New FlowLayoutPanel() With {.Dock = DockStyle.Fill}
        oShow.Controls.AddRange(New Control() {Me.CheckBoxXReports, Me.CheckBoxXBatches, Me.CheckBoxXBoth})
        Me.GroupBox2.Size = New Size(250, 90)
        Me.GroupBox2.Controls.Add(oShow)
        Dim oRefresh As New FlowLayoutPanel() With {.Dock = DockStyle.Fill}
        oRefresh.Controls.AddRange(New Control() {Me.SliderRefreshInterval, Me.LabelXRefreshSeconds, Me.LabelX1, Me.MaskedTextBoxSMSPhone, Me.ButtonTest, Me.ButtonClear, Me.LabelX2})
        Me.LabelXRefreshSeconds.AutoSize = True
        Me.LabelX2.AutoSize = True
        Me.GroupBox3.Size = New Size(560, 90)
        Me.GroupBox3.Controls.Add(oRefresh)
        oBottom.Controls.AddRange(New Control() {Me.GroupBox1, Me.GroupBox2, Me.GroupBox3})

        ' The first refresh comes a second after the window opens; RefreshDashboard then sets the interval of the slider.
        Me.Timer1.Interval = 1000
        Me.Timer1.Enabled = True
        Me.Controls.Add(oGrids)
        Me.Controls.Add(oCounts)
        Me.Controls.Add(oBottom)
        Me.Controls.Add(Me.Panel1)
        Me.ClientSize = New Size(1100, 700)
        Me.Name = "frmMireNiaAdminGMDashboard"
        Me.Text = "Global Monitoring Dashboard"
        Me.StartPosition = FormStartPosition.CenterParent

        AddHandler Me.JnButtonCancel.Click, AddressOf JnButtonCancel_Click
        AddHandler Me.Timer1.Tick, AddressOf Timer1_Tick
        AddHandler Me.SliderRefreshInterval.ValueChanged, AddressOf SliderRefreshInterval_ValueChanged
        AddHandler Me.ButtonClear.Click, AddressOf ButtonClear_Click
        AddHandler Me.ButtonTest.Click, AddressOf ButtonTest_Click
        AddHandler Me.DataGridViewXBatchList.KeyUp, AddressOf DataGridViewXBatchList_KeyUp
        AddHandler Me.DataGridViewXReportList.KeyUp, AddressOf DataGridViewXReportList_KeyUp
        AddHandler Me.CheckBoxXBoth.CheckedChanged, AddressOf CheckBoxXBoth_CheckedChanged
        AddHandler Me.CheckBoxXReports.CheckedChanged, AddressOf CheckBoxXReports_CheckedChanged
        AddHandler Me.CheckBoxXBatches.CheckedChanged, AddressOf CheckBoxXBatches_CheckedChanged

        Me.ResumeLayout(False)
        Me.PerformLayout()

        ' The grids' columns: status colouring, log and trigger tree buttons, batch progress.
        X1_Initialize()
        X1ProgressBatch_Initialize()
        X1LogFileViewer_Initialize()
        X1StatusViewer_Initialize()
        X1LogFileBatch_Initialize()
        X1TriggerTreeBatch_Initialize()
        X1StatusBatch_Initialize()
    End Sub

End Class
