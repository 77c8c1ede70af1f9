' The job window's designer code, which its designer files declare but do not hold: the controls the code uses in a plain
' layout (the job's fields on the Basic tab, the data connections and the test run on the other two, OK / OK and Clone /
' Cancel at the bottom).
Partial Class frmJob

    ' The mail recipients box the OK code keeps in the default mail list; the destination "where" box, under that name.
    Friend WithEvents cmbReportMailTo As DevComponents.DotNetBar.Controls.TextBoxX
    ' The page that holds the job's data connection panels, under the name the connection reader uses.
    Friend WithEvents tabPage As System.Windows.Forms.Panel
    ' The burst options the burst parameters code reads: bursting by the user's network folder, and the folder type.
    Friend WithEvents CheckBoxBurstByNTUserNetFolder As DevComponents.DotNetBar.Controls.CheckBoxX
    ''' <summary>
    ''' InitializeComponent fills this box with four entries from the string resources and sets it
    ''' to a drop-down list, so its text is always one of those four or empty before a pick.
    ''' </summary>
    Friend WithEvents ComboBoxBurstByFolder As DevComponents.DotNetBar.Controls.ComboBoxEx

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ButtonItemClone5 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemClone10 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemClone25 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemClone50 = New DevComponents.DotNetBar.ButtonItem()
        Me.JnButtonBurstingParametersDefault = New DevComponents.DotNetBar.ButtonItem()
        Me.JnButtonBurstingParametersRefresh = New DevComponents.DotNetBar.ButtonItem()
        Me.JnLabelv20 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnButtonMoreFTPSettings = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnLabelFTPOptions = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnButtonHideShowSwap = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonCreateToken = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonChooseJSON = New jnWindowsControlsLibrary.jnButtonControl()
        Me.SuperValidator1 = New DevComponents.DotNetBar.Validator.SuperValidator()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider()
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonOK = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonOKandClone = New jnWindowsControlsLibrary.jnButtonControl()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.TabControlJob = New DevComponents.DotNetBar.TabControl()
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel()
        Me.TabItemBasic = New DevComponents.DotNetBar.TabItem()
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel()
        Me.TabItemAdvancedTable = New DevComponents.DotNetBar.TabItem()
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel()
        Me.TabItemTestRun = New DevComponents.DotNetBar.TabItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.JnLabelDestinationWhere = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxReportFileName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelReport = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelFormat = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnButtonBrowseReport = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnLabelDestinationTypes = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxDestinationWhere = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ComboBoxOutputFormat = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboBoxDestination = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.JnButtonBrowseDest = New jnWindowsControlsLibrary.jnButtonControl()
        Me.CheckBoxCancelReport = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.JnLabelFieldDelimit = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelCopiesCharDelimiterSheetName = New jnWindowsControlsLibrary.jnLabelControl()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.JnLabelLoginInfo = New jnWindowsControlsLibrary.jnLabelControl()
        Me.RadioButtonSpecify = New System.Windows.Forms.RadioButton()
        Me.RadioButtonUseGlobal = New System.Windows.Forms.RadioButton()
        Me.RadioButtonNotRequired = New System.Windows.Forms.RadioButton()
        Me.TextBoxPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelIDPass = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxID = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.JnLabelParameters = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnButtonParameters = New jnWindowsControlsLibrary.jnButtonControl()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.JnButtonBurstingParameters = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnLabelBurstSettings = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnButtonFetchRecSel = New jnWindowsControlsLibrary.jnButtonControl()
        Me.TextBoxRecordSelection = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelRecordSelection = New jnWindowsControlsLibrary.jnLabelControl()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.TextBoxReportDescription = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelReportDescription = New jnWindowsControlsLibrary.jnLabelControl()
        Me.CheckBoxKeepSavedData = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxNotification = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxTurnJobOff = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TextBoxSortOrder = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnSortOrder = New jnWindowsControlsLibrary.jnLabelControl()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.JnButtonAttach = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnLabelCopies = New jnWindowsControlsLibrary.jnLabelControl()
        Me.FolderBrowseDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.PanelFTPandSharepoint = New System.Windows.Forms.Panel()
        Me.TextBoxFTPOrSharepointPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxFTPOrSharepointID = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxFTPOrSharepointDirectory = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxFTPOrSharepointAddress = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelFTPPassword = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelFTPID = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelFTPDirectory = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelFTPIPAddress = New jnWindowsControlsLibrary.jnLabelControl()
        Me.PanelTab3ViewReport = New System.Windows.Forms.Panel()
        Me.PanelAdvancedTable = New System.Windows.Forms.Panel()
        Me.RadioButtonAdvancedTCU = New System.Windows.Forms.RadioButton()
        Me.JnLabelViewerMessage = New DevComponents.DotNetBar.LabelX()
        Me.LabelXHelpURL = New DevComponents.DotNetBar.LabelX()
        Me.jnLabelBurstFileName = New System.Windows.Forms.LinkLabel()
        Me.CheckBoxBurstByNTUserNetFolder = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ComboBoxBurstByFolder = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TextBoxCharDelimiterSheetName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxFieldDelimiter = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxCopies = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnButtonFTPOrSharepointOrTwitterTest = New jnWindowsControlsLibrary.jnButtonControl()
        Me.ProgressBarCrystal = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        Me.JnButtonShowSample = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonReplaceAll = New jnWindowsControlsLibrary.jnButtonControl()
        Me.LabelXSpecialFormulas = New DevComponents.DotNetBar.LabelX()
        Me.ComboBoxArchiveFormat = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.CheckBoxArchiveOutput = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.JnLabelControl3 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelControl2 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelControl1 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelArchiveExample = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnButtonInstances = New jnWindowsControlsLibrary.jnButtonControl()
        Me.LabelNetworkWarning = New DevComponents.DotNetBar.LabelX()
        Me.ButtonItemClone1 = New DevComponents.DotNetBar.ButtonItem()
        Me.cmbReportMailTo = Me.TextBoxDestinationWhere
        Me.tabPage = Me.PanelAdvancedTable

        Me.SuspendLayout()
        Me.TextBoxReportFileName.Width = 420
        Me.TextBoxDestinationWhere.Width = 420
        Me.TextBoxRecordSelection.Width = 420
        Me.TextBoxReportDescription.Width = 420
        Me.TextBoxFTPOrSharepointAddress.Width = 300
        Me.TextBoxFTPOrSharepointDirectory.Width = 300
        Me.ComboBoxOutputFormat.Width = 300
        Me.ComboBoxDestination.Width = 300
        Me.ComboBoxOutputFormat.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ComboBoxDestination.DropDownStyle = ComboBoxStyle.DropDownList
        Me.TextBoxPassword.UseSystemPasswordChar = True
        Me.TextBoxFTPOrSharepointPassword.UseSystemPasswordChar = True
        Me.JnButtonBrowseReport.Text = "Browse..."
        Me.JnButtonBrowseDest.Text = "Browse..."
        Me.JnButtonAttach.Text = "Attach..."
        Me.JnButtonParameters.Text = "Parameters..."
        Me.JnButtonFetchRecSel.Text = "Fetch"
        Me.JnButtonBurstingParameters.Text = "Burst Parameters..."
        Me.JnButtonInstances.Text = "Instances..."
        Me.JnButtonFTPOrSharepointOrTwitterTest.Text = "Test"
        Me.JnButtonMoreFTPSettings.Text = "More FTP Settings..."
        Me.RadioButtonSpecify.Text = "Specify"
        Me.RadioButtonUseGlobal.Text = "Use global"
        Me.RadioButtonNotRequired.Text = "Not required"
        Me.RadioButtonNotRequired.Checked = True
        Me.CheckBoxKeepSavedData.Text = "Keep saved data"
        Me.CheckBoxNotification.Text = "Notification"
        Me.CheckBoxTurnJobOff.Text = "Turn job off"
        Me.CheckBoxCancelReport.Text = "Cancel report"
        Me.CheckBoxArchiveOutput.Text = "Archive output"
        Me.JnButtonOK.Text = "OK"
        Me.JnButtonOKandClone.Text = "OK and Clone"
        Me.JnButtonCancel.Text = "Cancel"
        Me.JnButtonReplaceAll.Text = "Replace All"
        Me.JnButtonShowSample.Text = "Show Sample"
        Me.TabItemBasic.Text = "Basic"
        Me.TabItemAdvancedTable.Text = "Advanced Table"
        Me.TabItemTestRun.Text = "Test Run"
        Me.OpenFileDialog1.Filter = "Reports (*.rpt)|*.rpt|All files (*.*)|*.*"

        Dim tableBasic As New TableLayoutPanel() With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoScroll = True}
        tableBasic.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 200))
        tableBasic.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        Me.JnLabelReport.Text = "Report file"
        Me.JnLabelReport.AutoSize = True
        tableBasic.Controls.Add(Me.JnLabelReport)
        Dim flow0 As New FlowLayoutPanel() With {.AutoSize = True, .Dock = DockStyle.Fill, .WrapContents = False}
        flow0.Controls.Add(Me.TextBoxReportFileName)
        flow0.Controls.Add(Me.JnButtonBrowseReport)
        tableBasic.Controls.Add(flow0)
        Me.JnLabelFormat.Text = "Output format"
        Me.JnLabelFormat.AutoSize = True
        tableBasic.Controls.Add(Me.JnLabelFormat)
        Dim flow3 As New FlowLayoutPanel() With {.AutoSize = True, .Dock = DockStyle.Fill, .WrapContents = False}
        flow3.Controls.Add(Me.ComboBoxOutputFormat)
        tableBasic.Controls.Add(flow3)
        Me.JnLabelDestinationTypes.Text = "Destination"
        Me.JnLabelDestinationTypes.AutoSize = True
        tableBasic.Controls.Add(Me.JnLabelDestinationTypes)
        Dim flow5 As New FlowLayoutPanel() With {.AutoSize = True, .Dock = DockStyle.Fill, .WrapContents = False}
        flow5.Controls.Add(Me.ComboBoxDestination)
        tableBasic.Controls.Add(flow5)
        Me.JnLabelDestinationWhere.Text = "Where (folder, file or mail address)"
        Me.JnLabelDestinationWhere.AutoSize = True
        tableBasic.Controls.Add(Me.JnLabelDestinationWhere)
        Dim flow7 As New FlowLayoutPanel() With {.AutoSize = True, .Dock = DockStyle.Fill, .WrapContents = False}
        flow7.Controls.Add(Me.TextBoxDestinationWhere)
        flow7.Controls.Add(Me.JnButtonBrowseDest)
        flow7.Controls.Add(Me.JnButtonAttach)
        tableBasic.Controls.Add(flow7)
        Me.JnLabelLoginInfo.Text = "Logon"
        Me.JnLabelLoginInfo.AutoSize = True
        tableBasic.Controls.Add(Me.JnLabelLoginInfo)
        Dim flow11 As New FlowLayoutPanel() With {.AutoSize = True, .Dock = DockStyle.Fill, .WrapContents = False}
        flow11.Controls.Add(Me.RadioButtonSpecify)
        flow11.Controls.Add(Me.RadioButtonUseGlobal)
        flow11.Controls.Add(Me.RadioButtonNotRequired)
        tableBasic.Controls.Add(flow11)
        Me.JnLabelIDPass.Text = "ID / Password"
        Me.JnLabelIDPass.AutoSize = True
        tableBasic.Controls.Add(Me.JnLabelIDPass)
        Dim flow15 As New FlowLayoutPanel() With {.AutoSize = True, .Dock = DockStyle.Fill, .WrapContents = False}
        flow15.Controls.Add(Me.TextBoxID)
        flow15.Controls.Add(Me.TextBoxPassword)
        tableBasic.Controls.Add(flow15)
        Me.JnLabelParameters.Text = "Parameters"
        Me.JnLabelParameters.AutoSize = True
        tableBasic.Controls.Add(Me.JnLabelParameters)
        Dim flow18 As New FlowLayoutPanel() With {.AutoSize = True, .Dock = DockStyle.Fill, .WrapContents = False}
        flow18.Controls.Add(Me.JnButtonParameters)
        tableBasic.Controls.Add(flow18)
        Me.JnLabelRecordSelection.Text = "Record selection"
        Me.JnLabelRecordSelection.AutoSize = True
        tableBasic.Controls.Add(Me.JnLabelRecordSelection)
        Dim flow20 As New FlowLayoutPanel() With {.AutoSize = True, .Dock = DockStyle.Fill, .WrapContents = False}
        flow20.Controls.Add(Me.TextBoxRecordSelection)
        flow20.Controls.Add(Me.JnButtonFetchRecSel)
        tableBasic.Controls.Add(flow20)
        Me.JnLabelReportDescription.Text = "Description"
        Me.JnLabelReportDescription.AutoSize = True
        tableBasic.Controls.Add(Me.JnLabelReportDescription)
        Dim flow23 As New FlowLayoutPanel() With {.AutoSize = True, .Dock = DockStyle.Fill, .WrapContents = False}
        flow23.Controls.Add(Me.TextBoxReportDescription)
        tableBasic.Controls.Add(flow23)
        Me.JnLabelFieldDelimit.Text = "Field delimiter"
        Me.JnLabelFieldDelimit.AutoSize = True
        tableBasic.Controls.Add(Me.JnLabelFieldDelimit)
        Dim flow25 As New FlowLayoutPanel() With {.AutoSize = True, .Dock = DockStyle.Fill, .WrapContents = False}
        flow25.Controls.Add(Me.TextBoxFieldDelimiter)
        tableBasic.Controls.Add(flow25)
        Me.JnLabelCopiesCharDelimiterSheetName.Text = "Sheet name / character delimiter"
        Me.JnLabelCopiesCharDelimiterSheetName.AutoSize = True
        tableBasic.Controls.Add(Me.JnLabelCopiesCharDelimiterSheetName)
        Dim flow27 As New FlowLayoutPanel() With {.AutoSize = True, .Dock = DockStyle.Fill, .WrapContents = False}
        flow27.Controls.Add(Me.TextBoxCharDelimiterSheetName)
        tableBasic.Controls.Add(flow27)
        Me.JnLabelCopies.Text = "Copies"
        Me.JnLabelCopies.AutoSize = True
        tableBasic.Controls.Add(Me.JnLabelCopies)
        Dim flow29 As New FlowLayoutPanel() With {.AutoSize = True, .Dock = DockStyle.Fill, .WrapContents = False}
        flow29.Controls.Add(Me.TextBoxCopies)
        tableBasic.Controls.Add(flow29)
        Me.JnSortOrder.Text = "Sort order"
        Me.JnSortOrder.AutoSize = True
        tableBasic.Controls.Add(Me.JnSortOrder)
        Dim flow31 As New FlowLayoutPanel() With {.AutoSize = True, .Dock = DockStyle.Fill, .WrapContents = False}
        flow31.Controls.Add(Me.TextBoxSortOrder)
        tableBasic.Controls.Add(flow31)
        Me.JnLabelBurstSettings.Text = "Bursting"
        Me.JnLabelBurstSettings.AutoSize = True
        tableBasic.Controls.Add(Me.JnLabelBurstSettings)
        Dim flow33 As New FlowLayoutPanel() With {.AutoSize = True, .Dock = DockStyle.Fill, .WrapContents = False}
        flow33.Controls.Add(Me.JnButtonBurstingParameters)
        flow33.Controls.Add(Me.jnLabelBurstFileName)
        Me.CheckBoxBurstByNTUserNetFolder.Text = "By user network folder"
        Me.CheckBoxBurstByNTUserNetFolder.AutoSize = True
        Me.ComboBoxBurstByFolder.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ComboBoxBurstByFolder.Items.AddRange(New Object() {Singletons.StringResources.GetString(217220), Singletons.StringResources.GetString(226583), Singletons.StringResources.GetString(215028), Singletons.StringResources.GetString(406609)})
        flow33.Controls.Add(Me.CheckBoxBurstByNTUserNetFolder)
        flow33.Controls.Add(Me.ComboBoxBurstByFolder)
        tableBasic.Controls.Add(flow33)
        Me.JnLabelControl1.Text = "Options"
        Me.JnLabelControl1.AutoSize = True
        tableBasic.Controls.Add(Me.JnLabelControl1)
        Dim flow36 As New FlowLayoutPanel() With {.AutoSize = True, .Dock = DockStyle.Fill, .WrapContents = False}
        flow36.Controls.Add(Me.CheckBoxKeepSavedData)
        flow36.Controls.Add(Me.CheckBoxNotification)
        flow36.Controls.Add(Me.CheckBoxTurnJobOff)
        flow36.Controls.Add(Me.CheckBoxCancelReport)
        tableBasic.Controls.Add(flow36)
        Me.JnLabelControl2.Text = "Archive"
        Me.JnLabelControl2.AutoSize = True
        tableBasic.Controls.Add(Me.JnLabelControl2)
        Dim flow41 As New FlowLayoutPanel() With {.AutoSize = True, .Dock = DockStyle.Fill, .WrapContents = False}
        flow41.Controls.Add(Me.CheckBoxArchiveOutput)
        flow41.Controls.Add(Me.ComboBoxArchiveFormat)
        flow41.Controls.Add(Me.JnLabelArchiveExample)
        flow41.Controls.Add(Me.JnButtonInstances)
        tableBasic.Controls.Add(flow41)
        Me.JnLabelFTPIPAddress.Text = "FTP / SharePoint address"
        Me.JnLabelFTPIPAddress.AutoSize = True
        tableBasic.Controls.Add(Me.JnLabelFTPIPAddress)
        Dim flow46 As New FlowLayoutPanel() With {.AutoSize = True, .Dock = DockStyle.Fill, .WrapContents = False}
        flow46.Controls.Add(Me.TextBoxFTPOrSharepointAddress)
        tableBasic.Controls.Add(flow46)
        Me.JnLabelFTPDirectory.Text = "Directory"
        Me.JnLabelFTPDirectory.AutoSize = True
        tableBasic.Controls.Add(Me.JnLabelFTPDirectory)
        Dim flow48 As New FlowLayoutPanel() With {.AutoSize = True, .Dock = DockStyle.Fill, .WrapContents = False}
        flow48.Controls.Add(Me.TextBoxFTPOrSharepointDirectory)
        tableBasic.Controls.Add(flow48)
        Me.JnLabelFTPID.Text = "ID"
        Me.JnLabelFTPID.AutoSize = True
        tableBasic.Controls.Add(Me.JnLabelFTPID)
        Dim flow50 As New FlowLayoutPanel() With {.AutoSize = True, .Dock = DockStyle.Fill, .WrapContents = False}
        flow50.Controls.Add(Me.TextBoxFTPOrSharepointID)
        tableBasic.Controls.Add(flow50)
        Me.JnLabelFTPPassword.Text = "Password"
        Me.JnLabelFTPPassword.AutoSize = True
        tableBasic.Controls.Add(Me.JnLabelFTPPassword)
        Dim flow52 As New FlowLayoutPanel() With {.AutoSize = True, .Dock = DockStyle.Fill, .WrapContents = False}
        flow52.Controls.Add(Me.TextBoxFTPOrSharepointPassword)
        flow52.Controls.Add(Me.JnButtonFTPOrSharepointOrTwitterTest)
        flow52.Controls.Add(Me.JnButtonMoreFTPSettings)
        tableBasic.Controls.Add(flow52)
        Me.TabControlPanel1.Controls.Add(tableBasic)

        ' The data connections of the report's tables, and the test run.
        Me.PanelAdvancedTable.Dock = DockStyle.Fill
        Me.PanelAdvancedTable.AutoScroll = True
        Me.TabControlPanel2.Controls.Add(Me.PanelAdvancedTable)
        Me.TabControlPanel2.Controls.Add(Me.JnButtonReplaceAll)
        Me.JnButtonReplaceAll.Dock = DockStyle.Bottom
        Me.PanelTab3ViewReport.Dock = DockStyle.Fill
        Me.ProgressBarCrystal.Dock = DockStyle.Bottom
        Me.TabControlPanel3.Controls.Add(Me.PanelTab3ViewReport)
        Me.TabControlPanel3.Controls.Add(Me.ProgressBarCrystal)
        Me.TabControlPanel3.Controls.Add(Me.JnLabelViewerMessage)
        Me.JnLabelViewerMessage.Dock = DockStyle.Top

        Me.TabItemBasic.AttachedControl = Me.TabControlPanel1
        Me.TabItemAdvancedTable.AttachedControl = Me.TabControlPanel2
        Me.TabItemTestRun.AttachedControl = Me.TabControlPanel3
        Me.TabControlPanel1.TabItem = Me.TabItemBasic
        Me.TabControlPanel2.TabItem = Me.TabItemAdvancedTable
        Me.TabControlPanel3.TabItem = Me.TabItemTestRun
        Me.TabControlJob.Controls.AddRange(New Control() {Me.TabControlPanel1, Me.TabControlPanel2, Me.TabControlPanel3})
        Me.TabControlJob.Tabs.Add(Me.TabItemBasic)
        Me.TabControlJob.Tabs.Add(Me.TabItemAdvancedTable)
        Me.TabControlJob.Tabs.Add(Me.TabItemTestRun)
        Me.TabControlJob.SelectedTab = Me.TabItemBasic
        Me.TabControlJob.Dock = DockStyle.Fill

        ' OK, OK and Clone, Cancel.
        Dim flowButtons As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.RightToLeft}
        flowButtons.Controls.AddRange(New Control() {Me.JnButtonCancel, Me.JnButtonOKandClone, Me.JnButtonOK})
        Me.Panel1.Controls.Add(flowButtons)
        Me.Panel1.Dock = DockStyle.Bottom
        Me.Panel1.Height = 40

        Me.ClientSize = New Size(820, 700)
        Me.Controls.Add(Me.TabControlJob)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmJob"
        Me.Text = "Job"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.AcceptButton = Me.JnButtonOK
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
