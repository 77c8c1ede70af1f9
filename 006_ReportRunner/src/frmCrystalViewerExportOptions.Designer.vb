Partial Class frmCrystalViewerExportOptions
    Inherits DevComponents.DotNetBar.Office2007Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCrystalViewerExportOptions))
        Me.jnpnl_Left = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnPanel()
        Me.jntabctl_ExportOptions = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnTabControl()
        Me.jntbpg_temp_189135_jntabctl_ExportOptions = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnTabPage()
        Me.jnpnl_exportFormats = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnPanel()
        Me.jnmtxt_exportFields = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnMaskedTextBox()
        Me.jnchk_includeSpaces = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnCheckBox()
        Me.jnbtn_browseExportFolder = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnButton()
        Me.jndtp_exportDateFormat = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnDateTimePicker()
        Me.jncmbo_exportFormat = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnComboBox()
        Me.jntxt_exportFolder = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnTextBox()
        Me.jntbpg_temp_210895_jntabctl_ExportOptions = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnTabPage()
        Me.jnpnl_emailOptions = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnPanel()
        Me.jntxt_exportEmailBody = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnTextBox()
        Me.jntxt_exportEmailSubject = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnTextBox()
        Me.jnchk_eMailExportedFile = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnCheckBox()
        Me.jntbpg_temp_112806_jntabctl_ExportOptions = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnTabPage()
        Me.jntxt_loginForDB = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnTextBox()
        Me.jntxt_passwordForDB = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnTextBox()
        Me.jntxt_schema = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnTextBox()
        Me.jntxt_tableName = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnTextBox()
        Me.jntxt_DSN = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnTextBox()
        Me.jntbpg_temp_189155_jntabctl_ExportOptions = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnTabPage()
        Me.jnchk_optionAdvancedLogging2 = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnCheckBox()
        Me.jnchk_optionSuppressDialogBoxes = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnCheckBox()
        Me.jnchk_optionAdvancedLogging1 = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnCheckBox()
        Me.jntbpg_temp_189158_jntabctl_ExportOptions = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnTabPage()
        Me.jnpnl_buttomButtons = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnPanel()
        Me.jnbtn_Cancel = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnButton()
        Me.jnbtn_OK = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnButton()
        Me.jnlbl_exportFields = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnLabel()
        Me.jnchkbxlst_exportFields = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnCheckBoxList()
        Me.jnlbl_exportDateFormat = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnLabel()
        Me.jnlbl_existingTextFile = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnLabel()
        Me.jnrbtn_newTextFile = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnRadioButton()
        Me.jnrbtn_existingTextFile = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnRadioButton()
        Me.jnlbl_exportHowManyRecords = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnLabel()
        Me.jncmbo_exportHowManyRecords = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnComboBox()
        Me.jnchk_includeLabels = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnCheckBox()
        Me.jnchk_sameExportLoop = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnCheckBox()
        Me.jngrpbox_exportFormat_Other = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnGroupBox()
        Me.jnlbl_RowsPerCharacter = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnLabel()
        Me.jntxt_RowsPerCharacter = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnTextBox()
        Me.jnchk_ExportToSQL_PowerSchedulerAlert = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnCheckBox()
        Me.jncmbo_ExportToSQL_ReportColumns = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnComboBox()
        Me.jnlbl_exportToSQL_ReportDataMappedToTableName = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnLabel()
        Me.jnbtn_ExportToSQL_AddPrimaryKeys = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnButton()
        Me.jnlbl_exportToSQL_ReportDataMappedToField = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnLabel()
        Me.jnbtn_ExportToSQL_AddColumns = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnButton()
        Me.jnbtn_ExportToSQL_EditColumns = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnButton()
        Me.jnbtn_ExportToSQL_DeleteColumns = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnButton()
        Me.jnbtn_ExportToSQL_MoveColumnUp = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnButton()
        Me.jnbtn_ExportToSQL_MoveColumnDown = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnButton()
        Me.jnlsvw_exportToSQL_reportColumns = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnListView()
        Me.jncontextmnu_exportToSQLReportColumns = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnContextMenu()
        Me.jncntxtmnu_btn_ExportToSQL_DeleteColumns = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnMenuItem()
        Me.jncntxtmnu_btn_ExportToSQL_MoveColumnDown = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnMenuItem()
        Me.jncntxtmnu_btn_ExportToSQL_MoveColumnUp = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnMenuItem()
        Me.jncntxtmnu_btn_ExportToSQL_EditColumns = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnMenuItem()
        Me.jncntxtmnu_btn_ExportToSQL_AddColumns = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnMenuItem()
        Me.jntxt_exportToSQL_tableName = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnTextBox()
        Me.jncmbo_ExportToSQL_ColumnsLookUp = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnComboBox()
        Me.jntxt_passwordForZip = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnTextBox()
        Me.jnchk_continueZipping = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnCheckBox()
        Me.jnchk_includeExtractionPasswordInEmail = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnCheckBox()
        Me.jnbtn_SampleLine = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnButton()
        Me.jnbtn_SampleDelimited = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnButton()
        Me.jnbtn_SampleCSV = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnButton()
        Me.jnchk_encryptAttachment = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnCheckBox()
        Me.jnchk_automaticallyAddFileExtention = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnCheckBox()
        Me.jnchk_insertCompanyHeader = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnCheckBox()
        Me.jnchk_including_CRLF_LF = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnCheckBox()
        Me.jnchk_deleteFileAfterEmail = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnCheckBox()
        Me.jncmbo_delimeterCharacter = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnComboBox()
        Me.jnchkbxlst_delimitedFieldCrossReferences = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnCheckBoxList()
        Me.jnlbl_delimiterCharacter = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnLabel()
        Me.jnlbl_delimitedTextfileFieldCR = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnLabel()
        Me.jnbtn_refreshReportColumns = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnButton()
        Me.jnpnl_bottomButtons = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnPanel()
        Me.jnbtn_printerSetup2 = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnButton()
        Me.jnbtn_copy = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnButton()
        Me.jnbtn_scrollToTop = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnButton()
        Me.jnbtn_scrollBack = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnButton()
        Me.jnbtn_advSearch = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnButton()
        Me.jnbtn_searchCancel = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnButton()
        Me.jnbtn_searchNext = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnButton()
        Me.jnbtn_advZoom = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnButton()
        Me.jnchk_encryptExportedFile = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnCheckBox()
        Me.jnbtn_clearFilter = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnButton()
        Me.jncntxtmnu_ExportToSQL_ReportColumns = New jnWindowsControlsLibrary46.jnWindowsControlsLibrary46.jnContextMenu()
        Me.jnpnl_Left.SuspendLayout()
        Me.jntabctl_ExportOptions.SuspendLayout()
        Me.jntbpg_temp_189135_jntabctl_ExportOptions.SuspendLayout()
        Me.jnpnl_exportFormats.SuspendLayout()
        Me.jntbpg_temp_210895_jntabctl_ExportOptions.SuspendLayout()
        Me.jnpnl_emailOptions.SuspendLayout()
        Me.jntbpg_temp_112806_jntabctl_ExportOptions.SuspendLayout()
        Me.jntbpg_temp_189155_jntabctl_ExportOptions.SuspendLayout()
        Me.jntbpg_temp_189158_jntabctl_ExportOptions.SuspendLayout()
        Me.jnpnl_buttomButtons.SuspendLayout()
        Me.jngrpbox_exportFormat_Other.SuspendLayout()
        Me.jncontextmnu_exportToSQLReportColumns.SuspendLayout()
        Me.jnpnl_bottomButtons.SuspendLayout()
        Me.SuspendLayout()
        'jnpnl_Left
        Me.jnpnl_Left.Controls.Add(Me.jntabctl_ExportOptions)
        Me.jnpnl_Left.Controls.Add(Me.jnlbl_exportFields)
        Me.jnpnl_Left.Controls.Add(Me.jnchkbxlst_exportFields)
        Me.jnpnl_Left.Controls.Add(Me.jnlbl_exportDateFormat)
        Me.jnpnl_Left.Controls.Add(Me.jnlbl_existingTextFile)
        Me.jnpnl_Left.Controls.Add(Me.jnrbtn_newTextFile)
        Me.jnpnl_Left.Controls.Add(Me.jnrbtn_existingTextFile)
        Me.jnpnl_Left.Controls.Add(Me.jnlbl_exportHowManyRecords)
        Me.jnpnl_Left.Controls.Add(Me.jncmbo_exportHowManyRecords)
        Me.jnpnl_Left.Controls.Add(Me.jnchk_includeLabels)
        Me.jnpnl_Left.Controls.Add(Me.jnchk_sameExportLoop)
        Me.jnpnl_Left.Controls.Add(Me.jngrpbox_exportFormat_Other)
        Me.jnpnl_Left.Controls.Add(Me.jnchk_ExportToSQL_PowerSchedulerAlert)
        Me.jnpnl_Left.Controls.Add(Me.jncmbo_ExportToSQL_ReportColumns)
        Me.jnpnl_Left.Controls.Add(Me.jnlbl_exportToSQL_ReportDataMappedToTableName)
        Me.jnpnl_Left.Controls.Add(Me.jnbtn_ExportToSQL_AddPrimaryKeys)
        Me.jnpnl_Left.Controls.Add(Me.jnlbl_exportToSQL_ReportDataMappedToField)
        Me.jnpnl_Left.Controls.Add(Me.jnbtn_ExportToSQL_AddColumns)
        Me.jnpnl_Left.Controls.Add(Me.jnbtn_ExportToSQL_EditColumns)
        Me.jnpnl_Left.Controls.Add(Me.jnbtn_ExportToSQL_DeleteColumns)
        Me.jnpnl_Left.Controls.Add(Me.jnbtn_ExportToSQL_MoveColumnUp)
        Me.jnpnl_Left.Controls.Add(Me.jnbtn_ExportToSQL_MoveColumnDown)
        Me.jnpnl_Left.Controls.Add(Me.jnlsvw_exportToSQL_reportColumns)
        Me.jnpnl_Left.Controls.Add(Me.jntxt_exportToSQL_tableName)
        Me.jnpnl_Left.Controls.Add(Me.jncmbo_ExportToSQL_ColumnsLookUp)
        Me.jnpnl_Left.Controls.Add(Me.jntxt_passwordForZip)
        Me.jnpnl_Left.Controls.Add(Me.jnchk_continueZipping)
        Me.jnpnl_Left.Controls.Add(Me.jnchk_includeExtractionPasswordInEmail)
        Me.jnpnl_Left.Controls.Add(Me.jnbtn_SampleLine)
        Me.jnpnl_Left.Controls.Add(Me.jnbtn_SampleDelimited)
        Me.jnpnl_Left.Controls.Add(Me.jnbtn_SampleCSV)
        Me.jnpnl_Left.Controls.Add(Me.jnchk_encryptAttachment)
        Me.jnpnl_Left.Controls.Add(Me.jnchk_automaticallyAddFileExtention)
        Me.jnpnl_Left.Controls.Add(Me.jnchk_insertCompanyHeader)
        Me.jnpnl_Left.Controls.Add(Me.jnchk_including_CRLF_LF)
        Me.jnpnl_Left.Controls.Add(Me.jnchk_deleteFileAfterEmail)
        Me.jnpnl_Left.Controls.Add(Me.jncmbo_delimeterCharacter)
        Me.jnpnl_Left.Controls.Add(Me.jnchkbxlst_delimitedFieldCrossReferences)
        Me.jnpnl_Left.Controls.Add(Me.jnlbl_delimiterCharacter)
        Me.jnpnl_Left.Controls.Add(Me.jnlbl_delimitedTextfileFieldCR)
        Me.jnpnl_Left.Controls.Add(Me.jnbtn_refreshReportColumns)
        Me.jnpnl_Left.Controls.Add(Me.jnpnl_bottomButtons)
        Me.jnpnl_Left.Controls.Add(Me.jnchk_encryptExportedFile)
        Me.jnpnl_Left.Dock = System.Windows.Forms.DockStyle.Fill
        Me.jnpnl_Left.Location = New System.Drawing.Point(0, 0)
        Me.jnpnl_Left.Margin = New System.Windows.Forms.Padding(0)
        Me.jnpnl_Left.Name = "jnpnl_Left"
        Me.jnpnl_Left.Size = New System.Drawing.Size(356, 479)
        Me.jnpnl_Left.TabIndex = 3
        'jntabctl_ExportOptions
        Me.jntabctl_ExportOptions.AccessibleRole = System.Windows.Forms.AccessibleRole.PageTabList
        Me.jntabctl_ExportOptions.Location = New System.Drawing.Point(158, 168)
        Me.jntabctl_ExportOptions.Name = "jntabctl_ExportOptions"
        Me.jntabctl_ExportOptions.OLVOptions = False
        Me.jntabctl_ExportOptions.SelectedTabColor = System.Drawing.Color.Orange
        Me.jntabctl_ExportOptions.SelectedTabIndex = 0
        Me.jntabctl_ExportOptions.Size = New System.Drawing.Size(289, 201)
        Me.jntabctl_ExportOptions.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.jntabctl_ExportOptions.TabIndex = 23
        Me.jntabctl_ExportOptions.Tabs.Add(Me.jntbpg_temp_189135_jntabctl_ExportOptions)
        Me.jntabctl_ExportOptions.Tabs.Add(Me.jntbpg_temp_210895_jntabctl_ExportOptions)
        Me.jntabctl_ExportOptions.Tabs.Add(Me.jntbpg_temp_112806_jntabctl_ExportOptions)
        Me.jntabctl_ExportOptions.Tabs.Add(Me.jntbpg_temp_189155_jntabctl_ExportOptions)
        Me.jntabctl_ExportOptions.Tabs.Add(Me.jntbpg_temp_189158_jntabctl_ExportOptions)
        Me.jntabctl_ExportOptions.Text = "JnTabControl1"
        'jntbpg_temp_189135_jntabctl_ExportOptions
        Me.jntbpg_temp_189135_jntabctl_ExportOptions.Controls.Add(Me.jnpnl_exportFormats)
        Me.jntbpg_temp_189135_jntabctl_ExportOptions.Location = New System.Drawing.Point(6, 41)
        Me.jntbpg_temp_189135_jntabctl_ExportOptions.Name = "jntbpg_temp_189135_jntabctl_ExportOptions"
        Me.jntbpg_temp_189135_jntabctl_ExportOptions.Size = New System.Drawing.Size(277, 154)
        Me.jntbpg_temp_189135_jntabctl_ExportOptions.TabIndex = 35
        Me.jntbpg_temp_189135_jntabctl_ExportOptions.Text = "Export Options"
        'jnpnl_exportFormats
        Me.jnpnl_exportFormats.Controls.Add(Me.jnmtxt_exportFields)
        Me.jnpnl_exportFormats.Controls.Add(Me.jnchk_includeSpaces)
        Me.jnpnl_exportFormats.Controls.Add(Me.jnbtn_browseExportFolder)
        Me.jnpnl_exportFormats.Controls.Add(Me.jndtp_exportDateFormat)
        Me.jnpnl_exportFormats.Controls.Add(Me.jncmbo_exportFormat)
        Me.jnpnl_exportFormats.Controls.Add(Me.jntxt_exportFolder)
        Me.jnpnl_exportFormats.Dock = System.Windows.Forms.DockStyle.Fill
        Me.jnpnl_exportFormats.Location = New System.Drawing.Point(0, 0)
        Me.jnpnl_exportFormats.Margin = New System.Windows.Forms.Padding(0)
        Me.jnpnl_exportFormats.Name = "jnpnl_exportFormats"
        Me.jnpnl_exportFormats.Size = New System.Drawing.Size(277, 154)
        Me.jnpnl_exportFormats.TabIndex = 29
        'jnmtxt_exportFields
        Me.jnmtxt_exportFields.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jnmtxt_exportFields.Location = New System.Drawing.Point(13, -180)
        Me.jnmtxt_exportFields.Name = "jnmtxt_exportFields"
        Me.jnmtxt_exportFields.SelectedValue = False
        Me.jnmtxt_exportFields.Size = New System.Drawing.Size(171, 20)
        Me.jnmtxt_exportFields.TabIndex = 15
        Me.jnmtxt_exportFields.Text = "TAB"
        'jnchk_includeSpaces
        Me.jnchk_includeSpaces.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.jnchk_includeSpaces.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnchk_includeSpaces.Appearance = System.Windows.Forms.Appearance.Button
        Me.jnchk_includeSpaces.BackColor = System.Drawing.Color.Transparent
        Me.jnchk_includeSpaces.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnchk_includeSpaces.Location = New System.Drawing.Point(49, 63)
        Me.jnchk_includeSpaces.Name = "jnchk_includeSpaces"
        Me.jnchk_includeSpaces.Size = New System.Drawing.Size(98, 20)
        Me.jnchk_includeSpaces.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnchk_includeSpaces.TabIndex = 28
        Me.jnchk_includeSpaces.Text = "Include Spaces"
        'jnbtn_browseExportFolder
        Me.jnbtn_browseExportFolder.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.jnbtn_browseExportFolder.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnbtn_browseExportFolder.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnbtn_browseExportFolder.Location = New System.Drawing.Point(249, -122)
        Me.jnbtn_browseExportFolder.Name = "jnbtn_browseExportFolder"
        Me.jnbtn_browseExportFolder.Size = New System.Drawing.Size(25, 22)
        Me.jnbtn_browseExportFolder.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnbtn_browseExportFolder.TabIndex = 7
        Me.jnbtn_browseExportFolder.Text = "..."
        'jndtp_exportDateFormat
        Me.jndtp_exportDateFormat.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jndtp_exportDateFormat.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jndtp_exportDateFormat.Location = New System.Drawing.Point(0, 0)
        Me.jndtp_exportDateFormat.Name = "jndtp_exportDateFormat"
        Me.jndtp_exportDateFormat.SelectedValue = Nothing
        Me.jndtp_exportDateFormat.ShowCheckBox = True
        Me.jndtp_exportDateFormat.Size = New System.Drawing.Size(189, 20)
        Me.jndtp_exportDateFormat.TabIndex = 1
        'jncmbo_exportFormat
        Me.jncmbo_exportFormat.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jncmbo_exportFormat.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jncmbo_exportFormat.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.jncmbo_exportFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.jncmbo_exportFormat.FormattingEnabled = True
        Me.jncmbo_exportFormat.Location = New System.Drawing.Point(13, 38)
        Me.jncmbo_exportFormat.Name = "jncmbo_exportFormat"
        Me.jncmbo_exportFormat.SelectedIndex = -1
        Me.jncmbo_exportFormat.SelectedItem = Nothing
        Me.jncmbo_exportFormat.SelectedValue = Nothing
        Me.jncmbo_exportFormat.Size = New System.Drawing.Size(98, 22)
        Me.jncmbo_exportFormat.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.jncmbo_exportFormat.TabIndex = 0
        'jntxt_exportFolder
        Me.jntxt_exportFolder.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jntxt_exportFolder.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jntxt_exportFolder.Location = New System.Drawing.Point(36, -121)
        Me.jntxt_exportFolder.Name = "jntxt_exportFolder"
        Me.jntxt_exportFolder.SelectedValue = Nothing
        Me.jntxt_exportFolder.Size = New System.Drawing.Size(208, 20)
        Me.jntxt_exportFolder.TabIndex = 6
        'jntbpg_temp_210895_jntabctl_ExportOptions
        Me.jntbpg_temp_210895_jntabctl_ExportOptions.Controls.Add(Me.jnpnl_emailOptions)
        Me.jntbpg_temp_210895_jntabctl_ExportOptions.Location = New System.Drawing.Point(6, 41)
        Me.jntbpg_temp_210895_jntabctl_ExportOptions.Name = "jntbpg_temp_210895_jntabctl_ExportOptions"
        Me.jntbpg_temp_210895_jntabctl_ExportOptions.Size = New System.Drawing.Size(277, 154)
        Me.jntbpg_temp_210895_jntabctl_ExportOptions.TabIndex = 36
        Me.jntbpg_temp_210895_jntabctl_ExportOptions.Text = "E-Mail Options"
        'jnpnl_emailOptions
        Me.jnpnl_emailOptions.Controls.Add(Me.jntxt_exportEmailBody)
        Me.jnpnl_emailOptions.Controls.Add(Me.jntxt_exportEmailSubject)
        Me.jnpnl_emailOptions.Controls.Add(Me.jnchk_eMailExportedFile)
        Me.jnpnl_emailOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.jnpnl_emailOptions.Location = New System.Drawing.Point(0, 0)
        Me.jnpnl_emailOptions.Margin = New System.Windows.Forms.Padding(0)
        Me.jnpnl_emailOptions.Name = "jnpnl_emailOptions"
        Me.jnpnl_emailOptions.Size = New System.Drawing.Size(277, 154)
        Me.jnpnl_emailOptions.TabIndex = 30
        'jntxt_exportEmailBody
        Me.jntxt_exportEmailBody.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jntxt_exportEmailBody.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jntxt_exportEmailBody.Location = New System.Drawing.Point(13, 76)
        Me.jntxt_exportEmailBody.Multiline = True
        Me.jntxt_exportEmailBody.Name = "jntxt_exportEmailBody"
        Me.jntxt_exportEmailBody.SelectedValue = Nothing
        Me.jntxt_exportEmailBody.Size = New System.Drawing.Size(255, 83)
        Me.jntxt_exportEmailBody.TabIndex = 15
        'jntxt_exportEmailSubject
        Me.jntxt_exportEmailSubject.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jntxt_exportEmailSubject.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jntxt_exportEmailSubject.Location = New System.Drawing.Point(13, 41)
        Me.jntxt_exportEmailSubject.Name = "jntxt_exportEmailSubject"
        Me.jntxt_exportEmailSubject.SelectedValue = Nothing
        Me.jntxt_exportEmailSubject.Size = New System.Drawing.Size(255, 20)
        Me.jntxt_exportEmailSubject.TabIndex = 14
        'jnchk_eMailExportedFile
        Me.jnchk_eMailExportedFile.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.jnchk_eMailExportedFile.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnchk_eMailExportedFile.Appearance = System.Windows.Forms.Appearance.Button
        Me.jnchk_eMailExportedFile.BackColor = System.Drawing.Color.Transparent
        Me.jnchk_eMailExportedFile.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnchk_eMailExportedFile.Location = New System.Drawing.Point(13, 15)
        Me.jnchk_eMailExportedFile.Name = "jnchk_eMailExportedFile"
        Me.jnchk_eMailExportedFile.Size = New System.Drawing.Size(172, 22)
        Me.jnchk_eMailExportedFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnchk_eMailExportedFile.TabIndex = 29
        Me.jnchk_eMailExportedFile.Text = "e-mail Exported File"
        'jntbpg_temp_112806_jntabctl_ExportOptions
        Me.jntbpg_temp_112806_jntabctl_ExportOptions.Controls.Add(Me.jntxt_loginForDB)
        Me.jntbpg_temp_112806_jntabctl_ExportOptions.Controls.Add(Me.jntxt_passwordForDB)
        Me.jntbpg_temp_112806_jntabctl_ExportOptions.Controls.Add(Me.jntxt_schema)
        Me.jntbpg_temp_112806_jntabctl_ExportOptions.Controls.Add(Me.jntxt_tableName)
        Me.jntbpg_temp_112806_jntabctl_ExportOptions.Controls.Add(Me.jntxt_DSN)
        Me.jntbpg_temp_112806_jntabctl_ExportOptions.Location = New System.Drawing.Point(6, 41)
        Me.jntbpg_temp_112806_jntabctl_ExportOptions.Name = "jntbpg_temp_112806_jntabctl_ExportOptions"
        Me.jntbpg_temp_112806_jntabctl_ExportOptions.Size = New System.Drawing.Size(277, 154)
        Me.jntbpg_temp_112806_jntabctl_ExportOptions.TabIndex = 42
        Me.jntbpg_temp_112806_jntabctl_ExportOptions.Text = "Export to SQL Options"
        'jntxt_loginForDB
        Me.jntxt_loginForDB.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jntxt_loginForDB.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jntxt_loginForDB.Location = New System.Drawing.Point(14, 14)
        Me.jntxt_loginForDB.Name = "jntxt_loginForDB"
        Me.jntxt_loginForDB.SelectedValue = Nothing
        Me.jntxt_loginForDB.Size = New System.Drawing.Size(255, 20)
        Me.jntxt_loginForDB.TabIndex = 27
        'jntxt_passwordForDB
        Me.jntxt_passwordForDB.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jntxt_passwordForDB.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jntxt_passwordForDB.Location = New System.Drawing.Point(14, 39)
        Me.jntxt_passwordForDB.Name = "jntxt_passwordForDB"
        Me.jntxt_passwordForDB.SelectedValue = Nothing
        Me.jntxt_passwordForDB.Size = New System.Drawing.Size(255, 20)
        Me.jntxt_passwordForDB.TabIndex = 26
        'jntxt_schema
        Me.jntxt_schema.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jntxt_schema.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jntxt_schema.Location = New System.Drawing.Point(14, 90)
        Me.jntxt_schema.Name = "jntxt_schema"
        Me.jntxt_schema.SelectedValue = Nothing
        Me.jntxt_schema.Size = New System.Drawing.Size(255, 20)
        Me.jntxt_schema.TabIndex = 25
        'jntxt_tableName
        Me.jntxt_tableName.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jntxt_tableName.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jntxt_tableName.Location = New System.Drawing.Point(14, 115)
        Me.jntxt_tableName.Name = "jntxt_tableName"
        Me.jntxt_tableName.SelectedValue = Nothing
        Me.jntxt_tableName.Size = New System.Drawing.Size(255, 20)
        Me.jntxt_tableName.TabIndex = 20
        'jntxt_DSN
        Me.jntxt_DSN.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jntxt_DSN.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jntxt_DSN.Location = New System.Drawing.Point(14, 64)
        Me.jntxt_DSN.Name = "jntxt_DSN"
        Me.jntxt_DSN.SelectedValue = Nothing
        Me.jntxt_DSN.Size = New System.Drawing.Size(255, 20)
        Me.jntxt_DSN.TabIndex = 24
        'jntbpg_temp_189155_jntabctl_ExportOptions
        Me.jntbpg_temp_189155_jntabctl_ExportOptions.Controls.Add(Me.jnchk_optionAdvancedLogging2)
        Me.jntbpg_temp_189155_jntabctl_ExportOptions.Controls.Add(Me.jnchk_optionSuppressDialogBoxes)
        Me.jntbpg_temp_189155_jntabctl_ExportOptions.Controls.Add(Me.jnchk_optionAdvancedLogging1)
        Me.jntbpg_temp_189155_jntabctl_ExportOptions.Location = New System.Drawing.Point(6, 41)
        Me.jntbpg_temp_189155_jntabctl_ExportOptions.Name = "jntbpg_temp_189155_jntabctl_ExportOptions"
        Me.jntbpg_temp_189155_jntabctl_ExportOptions.Size = New System.Drawing.Size(277, 154)
        Me.jntbpg_temp_189155_jntabctl_ExportOptions.TabIndex = 37
        Me.jntbpg_temp_189155_jntabctl_ExportOptions.Text = "Grid"
        'jnchk_optionAdvancedLogging2
        Me.jnchk_optionAdvancedLogging2.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.jnchk_optionAdvancedLogging2.Appearance = System.Windows.Forms.Appearance.Button
        Me.jnchk_optionAdvancedLogging2.BackColor = System.Drawing.Color.Transparent
        Me.jnchk_optionAdvancedLogging2.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnchk_optionAdvancedLogging2.Checked = True
        Me.jnchk_optionAdvancedLogging2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.jnchk_optionAdvancedLogging2.Location = New System.Drawing.Point(12, 74)
        Me.jnchk_optionAdvancedLogging2.Name = "jnchk_optionAdvancedLogging2"
        Me.jnchk_optionAdvancedLogging2.Size = New System.Drawing.Size(257, 21)
        Me.jnchk_optionAdvancedLogging2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnchk_optionAdvancedLogging2.TabIndex = 16
        Me.jnchk_optionAdvancedLogging2.Text = " Advanced Debugging #1"
        'jnchk_optionSuppressDialogBoxes
        Me.jnchk_optionSuppressDialogBoxes.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.jnchk_optionSuppressDialogBoxes.Appearance = System.Windows.Forms.Appearance.Button
        Me.jnchk_optionSuppressDialogBoxes.BackColor = System.Drawing.Color.Transparent
        Me.jnchk_optionSuppressDialogBoxes.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnchk_optionSuppressDialogBoxes.Location = New System.Drawing.Point(11, 28)
        Me.jnchk_optionSuppressDialogBoxes.Name = "jnchk_optionSuppressDialogBoxes"
        Me.jnchk_optionSuppressDialogBoxes.Size = New System.Drawing.Size(257, 20)
        Me.jnchk_optionSuppressDialogBoxes.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnchk_optionSuppressDialogBoxes.TabIndex = 18
        Me.jnchk_optionSuppressDialogBoxes.Text = "Suppress Dialog Boxes"
        'jnchk_optionAdvancedLogging1
        Me.jnchk_optionAdvancedLogging1.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.jnchk_optionAdvancedLogging1.Appearance = System.Windows.Forms.Appearance.Button
        Me.jnchk_optionAdvancedLogging1.BackColor = System.Drawing.Color.Transparent
        Me.jnchk_optionAdvancedLogging1.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnchk_optionAdvancedLogging1.Location = New System.Drawing.Point(11, 52)
        Me.jnchk_optionAdvancedLogging1.Name = "jnchk_optionAdvancedLogging1"
        Me.jnchk_optionAdvancedLogging1.Size = New System.Drawing.Size(257, 20)
        Me.jnchk_optionAdvancedLogging1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnchk_optionAdvancedLogging1.TabIndex = 17
        Me.jnchk_optionAdvancedLogging1.Text = "Advanced Logging"
        'jntbpg_temp_189158_jntabctl_ExportOptions
        Me.jntbpg_temp_189158_jntabctl_ExportOptions.Controls.Add(Me.jnpnl_buttomButtons)
        Me.jntbpg_temp_189158_jntabctl_ExportOptions.Location = New System.Drawing.Point(6, 41)
        Me.jntbpg_temp_189158_jntabctl_ExportOptions.Name = "jntbpg_temp_189158_jntabctl_ExportOptions"
        Me.jntbpg_temp_189158_jntabctl_ExportOptions.Size = New System.Drawing.Size(277, 154)
        Me.jntbpg_temp_189158_jntabctl_ExportOptions.TabIndex = 38
        Me.jntbpg_temp_189158_jntabctl_ExportOptions.Text = "Buttons"
        'jnpnl_buttomButtons
        Me.jnpnl_buttomButtons.Controls.Add(Me.jnbtn_Cancel)
        Me.jnpnl_buttomButtons.Controls.Add(Me.jnbtn_OK)
        Me.jnpnl_buttomButtons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.jnpnl_buttomButtons.Location = New System.Drawing.Point(0, 0)
        Me.jnpnl_buttomButtons.Margin = New System.Windows.Forms.Padding(0)
        Me.jnpnl_buttomButtons.Name = "jnpnl_buttomButtons"
        Me.jnpnl_buttomButtons.Size = New System.Drawing.Size(277, 154)
        Me.jnpnl_buttomButtons.TabIndex = 30
        'jnbtn_Cancel
        Me.jnbtn_Cancel.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jnbtn_Cancel.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnbtn_Cancel.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnbtn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.jnbtn_Cancel.Location = New System.Drawing.Point(14, 14)
        Me.jnbtn_Cancel.Name = "jnbtn_Cancel"
        Me.jnbtn_Cancel.Size = New System.Drawing.Size(98, 23)
        Me.jnbtn_Cancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnbtn_Cancel.TabIndex = 13
        Me.jnbtn_Cancel.Text = "Cancel"
        'jnbtn_OK
        Me.jnbtn_OK.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jnbtn_OK.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnbtn_OK.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnbtn_OK.Location = New System.Drawing.Point(14, 43)
        Me.jnbtn_OK.Name = "jnbtn_OK"
        Me.jnbtn_OK.Size = New System.Drawing.Size(98, 23)
        Me.jnbtn_OK.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnbtn_OK.TabIndex = 12
        Me.jnbtn_OK.Text = "OK"
        'jnlbl_exportFields
        Me.jnlbl_exportFields.AccessibleRole = System.Windows.Forms.AccessibleRole.StaticText
        Me.jnlbl_exportFields.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnlbl_exportFields.ForeColor = System.Drawing.Color.Orange
        Me.jnlbl_exportFields.Location = New System.Drawing.Point(3, 3)
        Me.jnlbl_exportFields.Name = "jnlbl_exportFields"
        Me.jnlbl_exportFields.Size = New System.Drawing.Size(77, 14)
        Me.jnlbl_exportFields.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnlbl_exportFields.TabIndex = 22
        Me.jnlbl_exportFields.Text = "Export Fields:"
        'jnchkbxlst_exportFields
        Me.jnchkbxlst_exportFields.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnchkbxlst_exportFields.Location = New System.Drawing.Point(2, 20)
        Me.jnchkbxlst_exportFields.Name = "jnchkbxlst_exportFields"
        Me.jnchkbxlst_exportFields.Size = New System.Drawing.Size(113, 97)
        Me.jnchkbxlst_exportFields.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.jnchkbxlst_exportFields.TabIndex = 5
        'jnlbl_exportDateFormat
        Me.jnlbl_exportDateFormat.AccessibleRole = System.Windows.Forms.AccessibleRole.StaticText
        Me.jnlbl_exportDateFormat.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnlbl_exportDateFormat.ForeColor = System.Drawing.Color.Orange
        Me.jnlbl_exportDateFormat.Location = New System.Drawing.Point(140, 3)
        Me.jnlbl_exportDateFormat.Name = "jnlbl_exportDateFormat"
        Me.jnlbl_exportDateFormat.Size = New System.Drawing.Size(209, 14)
        Me.jnlbl_exportDateFormat.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnlbl_exportDateFormat.TabIndex = 31
        Me.jnlbl_exportDateFormat.Text = "Export Date Format:"
        'jnlbl_existingTextFile
        Me.jnlbl_existingTextFile.AccessibleRole = System.Windows.Forms.AccessibleRole.StaticText
        Me.jnlbl_existingTextFile.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnlbl_existingTextFile.ForeColor = System.Drawing.Color.Orange
        Me.jnlbl_existingTextFile.Location = New System.Drawing.Point(138, 52)
        Me.jnlbl_existingTextFile.Name = "jnlbl_existingTextFile"
        Me.jnlbl_existingTextFile.Size = New System.Drawing.Size(99, 14)
        Me.jnlbl_existingTextFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnlbl_existingTextFile.TabIndex = 34
        Me.jnlbl_existingTextFile.Text = "Append Text File:"
        'jnrbtn_newTextFile
        Me.jnrbtn_newTextFile.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.jnrbtn_newTextFile.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnrbtn_newTextFile.Appearance = System.Windows.Forms.Appearance.Button
        Me.jnrbtn_newTextFile.BackColor = System.Drawing.Color.Transparent
        Me.jnrbtn_newTextFile.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnrbtn_newTextFile.Location = New System.Drawing.Point(242, 17)
        Me.jnrbtn_newTextFile.Name = "jnrbtn_newTextFile"
        Me.jnrbtn_newTextFile.Size = New System.Drawing.Size(107, 31)
        Me.jnrbtn_newTextFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnrbtn_newTextFile.TabIndex = 32
        Me.jnrbtn_newTextFile.Text = "New Text File"
        'jnrbtn_existingTextFile
        Me.jnrbtn_existingTextFile.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.jnrbtn_existingTextFile.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnrbtn_existingTextFile.Appearance = System.Windows.Forms.Appearance.Button
        Me.jnrbtn_existingTextFile.BackColor = System.Drawing.Color.Transparent
        Me.jnrbtn_existingTextFile.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnrbtn_existingTextFile.Location = New System.Drawing.Point(141, 17)
        Me.jnrbtn_existingTextFile.Name = "jnrbtn_existingTextFile"
        Me.jnrbtn_existingTextFile.Size = New System.Drawing.Size(107, 31)
        Me.jnrbtn_existingTextFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnrbtn_existingTextFile.TabIndex = 33
        Me.jnrbtn_existingTextFile.Text = "Append Text File"
        'jnlbl_exportHowManyRecords
        Me.jnlbl_exportHowManyRecords.AccessibleRole = System.Windows.Forms.AccessibleRole.StaticText
        Me.jnlbl_exportHowManyRecords.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnlbl_exportHowManyRecords.ForeColor = System.Drawing.Color.Orange
        Me.jnlbl_exportHowManyRecords.Location = New System.Drawing.Point(140, 101)
        Me.jnlbl_exportHowManyRecords.Name = "jnlbl_exportHowManyRecords"
        Me.jnlbl_exportHowManyRecords.Size = New System.Drawing.Size(158, 14)
        Me.jnlbl_exportHowManyRecords.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnlbl_exportHowManyRecords.TabIndex = 36
        Me.jnlbl_exportHowManyRecords.Text = "Export How Many Records:"
        'jncmbo_exportHowManyRecords
        Me.jncmbo_exportHowManyRecords.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jncmbo_exportHowManyRecords.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.jncmbo_exportHowManyRecords.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.jncmbo_exportHowManyRecords.FormattingEnabled = True
        Me.jncmbo_exportHowManyRecords.Location = New System.Drawing.Point(3, 3)
        Me.jncmbo_exportHowManyRecords.Name = "jncmbo_exportHowManyRecords"
        Me.jncmbo_exportHowManyRecords.SelectedIndex = -1
        Me.jncmbo_exportHowManyRecords.SelectedItem = Nothing
        Me.jncmbo_exportHowManyRecords.SelectedValue = Nothing
        Me.jncmbo_exportHowManyRecords.Size = New System.Drawing.Size(107, 22)
        Me.jncmbo_exportHowManyRecords.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.jncmbo_exportHowManyRecords.TabIndex = 35
        'jnchk_includeLabels
        Me.jnchk_includeLabels.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.jnchk_includeLabels.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnchk_includeLabels.Appearance = System.Windows.Forms.Appearance.Button
        Me.jnchk_includeLabels.BackColor = System.Drawing.Color.Transparent
        Me.jnchk_includeLabels.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnchk_includeLabels.Location = New System.Drawing.Point(3, 333)
        Me.jnchk_includeLabels.Name = "jnchk_includeLabels"
        Me.jnchk_includeLabels.Size = New System.Drawing.Size(156, 16)
        Me.jnchk_includeLabels.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnchk_includeLabels.TabIndex = 37
        Me.jnchk_includeLabels.Text = "Include Headings/Footers"
        'jnchk_sameExportLoop
        Me.jnchk_sameExportLoop.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.jnchk_sameExportLoop.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnchk_sameExportLoop.Appearance = System.Windows.Forms.Appearance.Button
        Me.jnchk_sameExportLoop.BackColor = System.Drawing.Color.Transparent
        Me.jnchk_sameExportLoop.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnchk_sameExportLoop.Location = New System.Drawing.Point(165, 333)
        Me.jnchk_sameExportLoop.Name = "jnchk_sameExportLoop"
        Me.jnchk_sameExportLoop.Size = New System.Drawing.Size(165, 16)
        Me.jnchk_sameExportLoop.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnchk_sameExportLoop.TabIndex = 38
        Me.jnchk_sameExportLoop.Text = "Export To All In Same Loop"
        'jngrpbox_exportFormat_Other
        Me.jngrpbox_exportFormat_Other.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.jngrpbox_exportFormat_Other.Controls.Add(Me.jnlbl_RowsPerCharacter)
        Me.jngrpbox_exportFormat_Other.Controls.Add(Me.jntxt_RowsPerCharacter)
        Me.jngrpbox_exportFormat_Other.Location = New System.Drawing.Point(4, 89)
        Me.jngrpbox_exportFormat_Other.Name = "jngrpbox_exportFormat_Other"
        Me.jngrpbox_exportFormat_Other.Size = New System.Drawing.Size(130, 71)
        Me.jngrpbox_exportFormat_Other.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.jngrpbox_exportFormat_Other.TabIndex = 39
        Me.jngrpbox_exportFormat_Other.Text = "OTHER EXPORT OPTIONS"
        'jnlbl_RowsPerCharacter
        Me.jnlbl_RowsPerCharacter.AccessibleRole = System.Windows.Forms.AccessibleRole.StaticText
        Me.jnlbl_RowsPerCharacter.Location = New System.Drawing.Point(7, 21)
        Me.jnlbl_RowsPerCharacter.Name = "jnlbl_RowsPerCharacter"
        Me.jnlbl_RowsPerCharacter.Size = New System.Drawing.Size(111, 14)
        Me.jnlbl_RowsPerCharacter.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnlbl_RowsPerCharacter.TabIndex = 3
        Me.jnlbl_RowsPerCharacter.Text = "Rows Per Character:"
        'jntxt_RowsPerCharacter
        Me.jntxt_RowsPerCharacter.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jntxt_RowsPerCharacter.Location = New System.Drawing.Point(8, 38)
        Me.jntxt_RowsPerCharacter.Name = "jntxt_RowsPerCharacter"
        Me.jntxt_RowsPerCharacter.SelectedValue = Nothing
        Me.jntxt_RowsPerCharacter.Size = New System.Drawing.Size(114, 20)
        Me.jntxt_RowsPerCharacter.TabIndex = 2
        'jnchk_ExportToSQL_PowerSchedulerAlert
        Me.jnchk_ExportToSQL_PowerSchedulerAlert.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jnchk_ExportToSQL_PowerSchedulerAlert.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnchk_ExportToSQL_PowerSchedulerAlert.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnchk_ExportToSQL_PowerSchedulerAlert.Location = New System.Drawing.Point(133, 16)
        Me.jnchk_ExportToSQL_PowerSchedulerAlert.Name = "jnchk_ExportToSQL_PowerSchedulerAlert"
        Me.jnchk_ExportToSQL_PowerSchedulerAlert.Size = New System.Drawing.Size(222, 20)
        Me.jnchk_ExportToSQL_PowerSchedulerAlert.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnchk_ExportToSQL_PowerSchedulerAlert.TabIndex = 25
        Me.jnchk_ExportToSQL_PowerSchedulerAlert.Text = "Export to Power Scheduler Only"
        'jncmbo_ExportToSQL_ReportColumns
        Me.jncmbo_ExportToSQL_ReportColumns.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jncmbo_ExportToSQL_ReportColumns.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jncmbo_ExportToSQL_ReportColumns.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.jncmbo_ExportToSQL_ReportColumns.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.jncmbo_ExportToSQL_ReportColumns.FormattingEnabled = True
        Me.jncmbo_ExportToSQL_ReportColumns.Location = New System.Drawing.Point(134, 38)
        Me.jncmbo_ExportToSQL_ReportColumns.Name = "jncmbo_ExportToSQL_ReportColumns"
        Me.jncmbo_ExportToSQL_ReportColumns.SelectedIndex = -1
        Me.jncmbo_ExportToSQL_ReportColumns.SelectedItem = Nothing
        Me.jncmbo_ExportToSQL_ReportColumns.SelectedValue = Nothing
        Me.jncmbo_ExportToSQL_ReportColumns.Size = New System.Drawing.Size(221, 22)
        Me.jncmbo_ExportToSQL_ReportColumns.TabIndex = 54
        'jnlbl_exportToSQL_ReportDataMappedToTableName
        Me.jnlbl_exportToSQL_ReportDataMappedToTableName.AccessibleRole = System.Windows.Forms.AccessibleRole.StaticText
        Me.jnlbl_exportToSQL_ReportDataMappedToTableName.Location = New System.Drawing.Point(202, 61)
        Me.jnlbl_exportToSQL_ReportDataMappedToTableName.Name = "jnlbl_exportToSQL_ReportDataMappedToTableName"
        Me.jnlbl_exportToSQL_ReportDataMappedToTableName.Size = New System.Drawing.Size(153, 10)
        Me.jnlbl_exportToSQL_ReportDataMappedToTableName.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnlbl_exportToSQL_ReportDataMappedToTableName.TabIndex = 1
        Me.jnlbl_exportToSQL_ReportDataMappedToTableName.Text = "Report Data Mapped To Table Name:"
        'jnbtn_ExportToSQL_AddPrimaryKeys
        Me.jnbtn_ExportToSQL_AddPrimaryKeys.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.jnbtn_ExportToSQL_AddPrimaryKeys.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnbtn_ExportToSQL_AddPrimaryKeys.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnbtn_ExportToSQL_AddPrimaryKeys.Location = New System.Drawing.Point(175, 503)
        Me.jnbtn_ExportToSQL_AddPrimaryKeys.Name = "jnbtn_ExportToSQL_AddPrimaryKeys"
        Me.jnbtn_ExportToSQL_AddPrimaryKeys.Size = New System.Drawing.Size(110, 23)
        Me.jnbtn_ExportToSQL_AddPrimaryKeys.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnbtn_ExportToSQL_AddPrimaryKeys.TabIndex = 29
        Me.jnbtn_ExportToSQL_AddPrimaryKeys.Text = "Keys Exist"
        'jnlbl_exportToSQL_ReportDataMappedToField
        Me.jnlbl_exportToSQL_ReportDataMappedToField.AccessibleRole = System.Windows.Forms.AccessibleRole.StaticText
        Me.jnlbl_exportToSQL_ReportDataMappedToField.Location = New System.Drawing.Point(170, 97)
        Me.jnlbl_exportToSQL_ReportDataMappedToField.Name = "jnlbl_exportToSQL_ReportDataMappedToField"
        Me.jnlbl_exportToSQL_ReportDataMappedToField.Size = New System.Drawing.Size(180, 10)
        Me.jnlbl_exportToSQL_ReportDataMappedToField.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnlbl_exportToSQL_ReportDataMappedToField.TabIndex = 1
        Me.jnlbl_exportToSQL_ReportDataMappedToField.Text = "Report Data Mapped To Field:"
        'jnbtn_ExportToSQL_AddColumns
        Me.jnbtn_ExportToSQL_AddColumns.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.jnbtn_ExportToSQL_AddColumns.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnbtn_ExportToSQL_AddColumns.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnbtn_ExportToSQL_AddColumns.Location = New System.Drawing.Point(134, 148)
        Me.jnbtn_ExportToSQL_AddColumns.Name = "jnbtn_ExportToSQL_AddColumns"
        Me.jnbtn_ExportToSQL_AddColumns.Size = New System.Drawing.Size(35, 23)
        Me.jnbtn_ExportToSQL_AddColumns.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnbtn_ExportToSQL_AddColumns.TabIndex = 19
        Me.jnbtn_ExportToSQL_AddColumns.Text = "+"
        'jnbtn_ExportToSQL_EditColumns
        Me.jnbtn_ExportToSQL_EditColumns.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.jnbtn_ExportToSQL_EditColumns.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnbtn_ExportToSQL_EditColumns.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnbtn_ExportToSQL_EditColumns.Location = New System.Drawing.Point(175, 148)
        Me.jnbtn_ExportToSQL_EditColumns.Name = "jnbtn_ExportToSQL_EditColumns"
        Me.jnbtn_ExportToSQL_EditColumns.Size = New System.Drawing.Size(45, 23)
        Me.jnbtn_ExportToSQL_EditColumns.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnbtn_ExportToSQL_EditColumns.TabIndex = 20
        Me.jnbtn_ExportToSQL_EditColumns.Text = "..."
        'jnbtn_ExportToSQL_DeleteColumns
        Me.jnbtn_ExportToSQL_DeleteColumns.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.jnbtn_ExportToSQL_DeleteColumns.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnbtn_ExportToSQL_DeleteColumns.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnbtn_ExportToSQL_DeleteColumns.Location = New System.Drawing.Point(223, 148)
        Me.jnbtn_ExportToSQL_DeleteColumns.Name = "jnbtn_ExportToSQL_DeleteColumns"
        Me.jnbtn_ExportToSQL_DeleteColumns.Size = New System.Drawing.Size(32, 23)
        Me.jnbtn_ExportToSQL_DeleteColumns.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnbtn_ExportToSQL_DeleteColumns.TabIndex = 21
        Me.jnbtn_ExportToSQL_DeleteColumns.Text = "X"
        'jnbtn_ExportToSQL_MoveColumnUp
        Me.jnbtn_ExportToSQL_MoveColumnUp.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.jnbtn_ExportToSQL_MoveColumnUp.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnbtn_ExportToSQL_MoveColumnUp.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnbtn_ExportToSQL_MoveColumnUp.Location = New System.Drawing.Point(261, 148)
        Me.jnbtn_ExportToSQL_MoveColumnUp.Name = "jnbtn_ExportToSQL_MoveColumnUp"
        Me.jnbtn_ExportToSQL_MoveColumnUp.Size = New System.Drawing.Size(32, 23)
        Me.jnbtn_ExportToSQL_MoveColumnUp.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnbtn_ExportToSQL_MoveColumnUp.TabIndex = 22
        Me.jnbtn_ExportToSQL_MoveColumnUp.Text = "/\"
        'jnbtn_ExportToSQL_MoveColumnDown
        Me.jnbtn_ExportToSQL_MoveColumnDown.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.jnbtn_ExportToSQL_MoveColumnDown.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnbtn_ExportToSQL_MoveColumnDown.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnbtn_ExportToSQL_MoveColumnDown.Location = New System.Drawing.Point(299, 148)
        Me.jnbtn_ExportToSQL_MoveColumnDown.Name = "jnbtn_ExportToSQL_MoveColumnDown"
        Me.jnbtn_ExportToSQL_MoveColumnDown.Size = New System.Drawing.Size(32, 23)
        Me.jnbtn_ExportToSQL_MoveColumnDown.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnbtn_ExportToSQL_MoveColumnDown.TabIndex = 22
        Me.jnbtn_ExportToSQL_MoveColumnDown.Text = "\/"
        'jnlsvw_exportToSQL_reportColumns
        Me.jnlsvw_exportToSQL_reportColumns.AccessibleRole = System.Windows.Forms.AccessibleRole.List
        Me.jnlsvw_exportToSQL_reportColumns.Location = New System.Drawing.Point(134, 173)
        Me.jnlsvw_exportToSQL_reportColumns.Name = "jnlsvw_exportToSQL_reportColumns"
        Me.jnlsvw_exportToSQL_reportColumns.Size = New System.Drawing.Size(221, 108)
        Me.jnlsvw_exportToSQL_reportColumns.TabIndex = 2
        'jncontextmnu_exportToSQLReportColumns
        Me.jncontextmnu_exportToSQLReportColumns.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuPopup
        Me.jncontextmnu_exportToSQLReportColumns.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.jncntxtmnu_btn_ExportToSQL_DeleteColumns, Me.jncntxtmnu_btn_ExportToSQL_MoveColumnDown, Me.jncntxtmnu_btn_ExportToSQL_MoveColumnUp, Me.jncntxtmnu_btn_ExportToSQL_EditColumns, Me.jncntxtmnu_btn_ExportToSQL_AddColumns})
        Me.jncontextmnu_exportToSQLReportColumns.Name = "jncontextmnu_exportToSQLReportColumns"
        Me.jncontextmnu_exportToSQLReportColumns.Size = New System.Drawing.Size(182, 114)
        'jncntxtmnu_btn_ExportToSQL_DeleteColumns
        Me.jncntxtmnu_btn_ExportToSQL_DeleteColumns.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.jncntxtmnu_btn_ExportToSQL_DeleteColumns.Name = "jncntxtmnu_btn_ExportToSQL_DeleteColumns"
        Me.jncntxtmnu_btn_ExportToSQL_DeleteColumns.Size = New System.Drawing.Size(181, 22)
        Me.jncntxtmnu_btn_ExportToSQL_DeleteColumns.Text = "Remove"
        'jncntxtmnu_btn_ExportToSQL_MoveColumnDown
        Me.jncntxtmnu_btn_ExportToSQL_MoveColumnDown.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.jncntxtmnu_btn_ExportToSQL_MoveColumnDown.Name = "jncntxtmnu_btn_ExportToSQL_MoveColumnDown"
        Me.jncntxtmnu_btn_ExportToSQL_MoveColumnDown.Size = New System.Drawing.Size(181, 22)
        Me.jncntxtmnu_btn_ExportToSQL_MoveColumnDown.Text = "Move Down"
        'jncntxtmnu_btn_ExportToSQL_MoveColumnUp
        Me.jncntxtmnu_btn_ExportToSQL_MoveColumnUp.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.jncntxtmnu_btn_ExportToSQL_MoveColumnUp.Name = "jncntxtmnu_btn_ExportToSQL_MoveColumnUp"
        Me.jncntxtmnu_btn_ExportToSQL_MoveColumnUp.Size = New System.Drawing.Size(181, 22)
        Me.jncntxtmnu_btn_ExportToSQL_MoveColumnUp.Text = "Move Up"
        'jncntxtmnu_btn_ExportToSQL_EditColumns
        Me.jncntxtmnu_btn_ExportToSQL_EditColumns.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.jncntxtmnu_btn_ExportToSQL_EditColumns.Name = "jncntxtmnu_btn_ExportToSQL_EditColumns"
        Me.jncntxtmnu_btn_ExportToSQL_EditColumns.Size = New System.Drawing.Size(181, 22)
        Me.jncntxtmnu_btn_ExportToSQL_EditColumns.Text = "Edit"
        'jncntxtmnu_btn_ExportToSQL_AddColumns
        Me.jncntxtmnu_btn_ExportToSQL_AddColumns.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.jncntxtmnu_btn_ExportToSQL_AddColumns.Name = "jncntxtmnu_btn_ExportToSQL_AddColumns"
        Me.jncntxtmnu_btn_ExportToSQL_AddColumns.Size = New System.Drawing.Size(181, 22)
        Me.jncntxtmnu_btn_ExportToSQL_AddColumns.Text = "Add"
        'jntxt_exportToSQL_tableName
        Me.jntxt_exportToSQL_tableName.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jntxt_exportToSQL_tableName.Location = New System.Drawing.Point(5, 38)
        Me.jntxt_exportToSQL_tableName.Name = "jntxt_exportToSQL_tableName"
        Me.jntxt_exportToSQL_tableName.SelectedValue = Nothing
        Me.jntxt_exportToSQL_tableName.Size = New System.Drawing.Size(123, 20)
        Me.jntxt_exportToSQL_tableName.TabIndex = 1
        'jncmbo_ExportToSQL_ColumnsLookUp
        Me.jncmbo_ExportToSQL_ColumnsLookUp.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jncmbo_ExportToSQL_ColumnsLookUp.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.jncmbo_ExportToSQL_ColumnsLookUp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.jncmbo_ExportToSQL_ColumnsLookUp.FormattingEnabled = True
        Me.jncmbo_ExportToSQL_ColumnsLookUp.Location = New System.Drawing.Point(3, 38)
        Me.jncmbo_ExportToSQL_ColumnsLookUp.Name = "jncmbo_ExportToSQL_ColumnsLookUp"
        Me.jncmbo_ExportToSQL_ColumnsLookUp.SelectedIndex = -1
        Me.jncmbo_ExportToSQL_ColumnsLookUp.SelectedItem = Nothing
        Me.jncmbo_ExportToSQL_ColumnsLookUp.SelectedValue = Nothing
        Me.jncmbo_ExportToSQL_ColumnsLookUp.Size = New System.Drawing.Size(123, 22)
        Me.jncmbo_ExportToSQL_ColumnsLookUp.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.jncmbo_ExportToSQL_ColumnsLookUp.TabIndex = 0
        'jntxt_passwordForZip
        Me.jntxt_passwordForZip.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jntxt_passwordForZip.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jntxt_passwordForZip.Location = New System.Drawing.Point(17, -236)
        Me.jntxt_passwordForZip.Name = "jntxt_passwordForZip"
        Me.jntxt_passwordForZip.SelectedValue = Nothing
        Me.jntxt_passwordForZip.Size = New System.Drawing.Size(255, 20)
        Me.jntxt_passwordForZip.TabIndex = 14
        'jnchk_continueZipping
        Me.jnchk_continueZipping.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.jnchk_continueZipping.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnchk_continueZipping.Appearance = System.Windows.Forms.Appearance.Button
        Me.jnchk_continueZipping.BackColor = System.Drawing.Color.Transparent
        Me.jnchk_continueZipping.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnchk_continueZipping.Location = New System.Drawing.Point(182, 4)
        Me.jnchk_continueZipping.Name = "jnchk_continueZipping"
        Me.jnchk_continueZipping.Size = New System.Drawing.Size(74, 29)
        Me.jnchk_continueZipping.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnchk_continueZipping.TabIndex = 23
        Me.jnchk_continueZipping.Text = "Continue Zipping"
        'jnchk_includeExtractionPasswordInEmail
        Me.jnchk_includeExtractionPasswordInEmail.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.jnchk_includeExtractionPasswordInEmail.AllowDrop = True
        Me.jnchk_includeExtractionPasswordInEmail.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnchk_includeExtractionPasswordInEmail.Appearance = System.Windows.Forms.Appearance.Button
        Me.jnchk_includeExtractionPasswordInEmail.BackColor = System.Drawing.Color.Transparent
        Me.jnchk_includeExtractionPasswordInEmail.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnchk_includeExtractionPasswordInEmail.Location = New System.Drawing.Point(-231, -264)
        Me.jnchk_includeExtractionPasswordInEmail.Name = "jnchk_includeExtractionPasswordInEmail"
        Me.jnchk_includeExtractionPasswordInEmail.Size = New System.Drawing.Size(293, 20)
        Me.jnchk_includeExtractionPasswordInEmail.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnchk_includeExtractionPasswordInEmail.TabIndex = 15
        Me.jnchk_includeExtractionPasswordInEmail.Text = "Include Extraction Password in E-Mail"
        'jnbtn_SampleLine
        Me.jnbtn_SampleLine.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jnbtn_SampleLine.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnbtn_SampleLine.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnbtn_SampleLine.Location = New System.Drawing.Point(14, -321)
        Me.jnbtn_SampleLine.Name = "jnbtn_SampleLine"
        Me.jnbtn_SampleLine.Size = New System.Drawing.Size(78, 17)
        Me.jnbtn_SampleLine.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnbtn_SampleLine.TabIndex = 16
        Me.jnbtn_SampleLine.Text = "Line"
        'jnbtn_SampleDelimited
        Me.jnbtn_SampleDelimited.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jnbtn_SampleDelimited.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnbtn_SampleDelimited.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnbtn_SampleDelimited.Location = New System.Drawing.Point(337, -294)
        Me.jnbtn_SampleDelimited.Name = "jnbtn_SampleDelimited"
        Me.jnbtn_SampleDelimited.Size = New System.Drawing.Size(53, 18)
        Me.jnbtn_SampleDelimited.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnbtn_SampleDelimited.TabIndex = 18
        Me.jnbtn_SampleDelimited.Text = "x,y,z"
        'jnbtn_SampleCSV
        Me.jnbtn_SampleCSV.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jnbtn_SampleCSV.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnbtn_SampleCSV.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnbtn_SampleCSV.Location = New System.Drawing.Point(179, -206)
        Me.jnbtn_SampleCSV.Name = "jnbtn_SampleCSV"
        Me.jnbtn_SampleCSV.Size = New System.Drawing.Size(111, 17)
        Me.jnbtn_SampleCSV.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnbtn_SampleCSV.TabIndex = 19
        Me.jnbtn_SampleCSV.Text = "CSV"
        'jnchk_encryptAttachment
        Me.jnchk_encryptAttachment.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.jnchk_encryptAttachment.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnchk_encryptAttachment.Appearance = System.Windows.Forms.Appearance.Button
        Me.jnchk_encryptAttachment.BackColor = System.Drawing.Color.Transparent
        Me.jnchk_encryptAttachment.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnchk_encryptAttachment.Location = New System.Drawing.Point(-244, -117)
        Me.jnchk_encryptAttachment.Name = "jnchk_encryptAttachment"
        Me.jnchk_encryptAttachment.Size = New System.Drawing.Size(300, 20)
        Me.jnchk_encryptAttachment.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnchk_encryptAttachment.TabIndex = 14
        Me.jnchk_encryptAttachment.Text = "Encrypt Attachment (Using WinZip)"
        'jnchk_automaticallyAddFileExtention
        Me.jnchk_automaticallyAddFileExtention.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.jnchk_automaticallyAddFileExtention.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnchk_automaticallyAddFileExtention.Appearance = System.Windows.Forms.Appearance.Button
        Me.jnchk_automaticallyAddFileExtention.BackColor = System.Drawing.Color.Transparent
        Me.jnchk_automaticallyAddFileExtention.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnchk_automaticallyAddFileExtention.Location = New System.Drawing.Point(-201, -361)
        Me.jnchk_automaticallyAddFileExtention.Name = "jnchk_automaticallyAddFileExtention"
        Me.jnchk_automaticallyAddFileExtention.Size = New System.Drawing.Size(260, 20)
        Me.jnchk_automaticallyAddFileExtention.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnchk_automaticallyAddFileExtention.TabIndex = 19
        Me.jnchk_automaticallyAddFileExtention.Text = "Automatically Add File Extension"
        'jnchk_insertCompanyHeader
        Me.jnchk_insertCompanyHeader.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.jnchk_insertCompanyHeader.Appearance = System.Windows.Forms.Appearance.Button
        Me.jnchk_insertCompanyHeader.BackColor = System.Drawing.Color.Transparent
        Me.jnchk_insertCompanyHeader.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnchk_insertCompanyHeader.Location = New System.Drawing.Point(105, 389)
        Me.jnchk_insertCompanyHeader.Name = "jnchk_insertCompanyHeader"
        Me.jnchk_insertCompanyHeader.Size = New System.Drawing.Size(222, 22)
        Me.jnchk_insertCompanyHeader.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnchk_insertCompanyHeader.TabIndex = 42
        Me.jnchk_insertCompanyHeader.Text = "Insert Company Header"
        'jnchk_including_CRLF_LF
        Me.jnchk_including_CRLF_LF.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.jnchk_including_CRLF_LF.Appearance = System.Windows.Forms.Appearance.Button
        Me.jnchk_including_CRLF_LF.BackColor = System.Drawing.Color.Transparent
        Me.jnchk_including_CRLF_LF.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnchk_including_CRLF_LF.Location = New System.Drawing.Point(105, 361)
        Me.jnchk_including_CRLF_LF.Name = "jnchk_including_CRLF_LF"
        Me.jnchk_including_CRLF_LF.Size = New System.Drawing.Size(222, 22)
        Me.jnchk_including_CRLF_LF.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnchk_including_CRLF_LF.TabIndex = 41
        Me.jnchk_including_CRLF_LF.Text = "Including CRLF/LF"
        'jnchk_deleteFileAfterEmail
        Me.jnchk_deleteFileAfterEmail.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.jnchk_deleteFileAfterEmail.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnchk_deleteFileAfterEmail.Appearance = System.Windows.Forms.Appearance.Button
        Me.jnchk_deleteFileAfterEmail.BackColor = System.Drawing.Color.Transparent
        Me.jnchk_deleteFileAfterEmail.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnchk_deleteFileAfterEmail.Location = New System.Drawing.Point(-242, -387)
        Me.jnchk_deleteFileAfterEmail.Name = "jnchk_deleteFileAfterEmail"
        Me.jnchk_deleteFileAfterEmail.Size = New System.Drawing.Size(293, 20)
        Me.jnchk_deleteFileAfterEmail.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnchk_deleteFileAfterEmail.TabIndex = 21
        Me.jnchk_deleteFileAfterEmail.Text = "Delete File After E-Mail"
        'jncmbo_delimeterCharacter
        Me.jncmbo_delimeterCharacter.AccessibleRole = System.Windows.Forms.AccessibleRole.Cell
        Me.jncmbo_delimeterCharacter.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jncmbo_delimeterCharacter.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.jncmbo_delimeterCharacter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.jncmbo_delimeterCharacter.FormattingEnabled = True
        Me.jncmbo_delimeterCharacter.Location = New System.Drawing.Point(15, -336)
        Me.jncmbo_delimeterCharacter.Name = "jncmbo_delimeterCharacter"
        Me.jncmbo_delimeterCharacter.SelectedIndex = -1
        Me.jncmbo_delimeterCharacter.SelectedItem = Nothing
        Me.jncmbo_delimeterCharacter.SelectedValue = Nothing
        Me.jncmbo_delimeterCharacter.Size = New System.Drawing.Size(218, 22)
        Me.jncmbo_delimeterCharacter.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.jncmbo_delimeterCharacter.TabIndex = 34
        'jnchkbxlst_delimitedFieldCrossReferences
        Me.jnchkbxlst_delimitedFieldCrossReferences.AccessibleRole = System.Windows.Forms.AccessibleRole.List
        Me.jnchkbxlst_delimitedFieldCrossReferences.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnchkbxlst_delimitedFieldCrossReferences.Location = New System.Drawing.Point(14, -278)
        Me.jnchkbxlst_delimitedFieldCrossReferences.Name = "jnchkbxlst_delimitedFieldCrossReferences"
        Me.jnchkbxlst_delimitedFieldCrossReferences.Size = New System.Drawing.Size(199, 91)
        Me.jnchkbxlst_delimitedFieldCrossReferences.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.jnchkbxlst_delimitedFieldCrossReferences.TabIndex = 35
        'jnlbl_delimiterCharacter
        Me.jnlbl_delimiterCharacter.AccessibleRole = System.Windows.Forms.AccessibleRole.StaticText
        Me.jnlbl_delimiterCharacter.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnlbl_delimiterCharacter.ForeColor = System.Drawing.Color.Orange
        Me.jnlbl_delimiterCharacter.Location = New System.Drawing.Point(14, -349)
        Me.jnlbl_delimiterCharacter.Name = "jnlbl_delimiterCharacter"
        Me.jnlbl_delimiterCharacter.Size = New System.Drawing.Size(96, 14)
        Me.jnlbl_delimiterCharacter.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnlbl_delimiterCharacter.TabIndex = 36
        Me.jnlbl_delimiterCharacter.Text = "Delimeter Character:"
        'jnlbl_delimitedTextfileFieldCR
        Me.jnlbl_delimitedTextfileFieldCR.AccessibleRole = System.Windows.Forms.AccessibleRole.StaticText
        Me.jnlbl_delimitedTextfileFieldCR.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnlbl_delimitedTextfileFieldCR.ForeColor = System.Drawing.Color.Orange
        Me.jnlbl_delimitedTextfileFieldCR.Location = New System.Drawing.Point(14, -293)
        Me.jnlbl_delimitedTextfileFieldCR.Name = "jnlbl_delimitedTextfileFieldCR"
        Me.jnlbl_delimitedTextfileFieldCR.Size = New System.Drawing.Size(312, 14)
        Me.jnlbl_delimitedTextfileFieldCR.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnlbl_delimitedTextfileFieldCR.TabIndex = 37
        Me.jnlbl_delimitedTextfileFieldCR.Text = "Delimited Text File Field Cross-References:"
        'jnbtn_refreshReportColumns
        Me.jnbtn_refreshReportColumns.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.jnbtn_refreshReportColumns.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnbtn_refreshReportColumns.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnbtn_refreshReportColumns.Location = New System.Drawing.Point(134, 119)
        Me.jnbtn_refreshReportColumns.Name = "jnbtn_refreshReportColumns"
        Me.jnbtn_refreshReportColumns.Size = New System.Drawing.Size(221, 23)
        Me.jnbtn_refreshReportColumns.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnbtn_refreshReportColumns.TabIndex = 19
        Me.jnbtn_refreshReportColumns.Text = "Refresh"
        'jnpnl_bottomButtons
        Me.jnpnl_bottomButtons.Controls.Add(Me.jnbtn_printerSetup2)
        Me.jnpnl_bottomButtons.Controls.Add(Me.jnbtn_copy)
        Me.jnpnl_bottomButtons.Controls.Add(Me.jnbtn_scrollToTop)
        Me.jnpnl_bottomButtons.Controls.Add(Me.jnbtn_scrollBack)
        Me.jnpnl_bottomButtons.Controls.Add(Me.jnbtn_advSearch)
        Me.jnpnl_bottomButtons.Controls.Add(Me.jnbtn_searchCancel)
        Me.jnpnl_bottomButtons.Controls.Add(Me.jnbtn_searchNext)
        Me.jnpnl_bottomButtons.Controls.Add(Me.jnbtn_advZoom)
        Me.jnpnl_bottomButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.jnpnl_bottomButtons.Location = New System.Drawing.Point(0, 457)
        Me.jnpnl_bottomButtons.Margin = New System.Windows.Forms.Padding(0)
        Me.jnpnl_bottomButtons.Name = "jnpnl_bottomButtons"
        Me.jnpnl_bottomButtons.Size = New System.Drawing.Size(356, 22)
        Me.jnpnl_bottomButtons.TabIndex = 0
        'jnbtn_printerSetup2
        Me.jnbtn_printerSetup2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.jnbtn_printerSetup2.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.jnbtn_printerSetup2.ForeColor = System.Drawing.Color.LightGray
        Me.jnbtn_printerSetup2.Location = New System.Drawing.Point(271, -10)
        Me.jnbtn_printerSetup2.Name = "jnbtn_printerSetup2"
        Me.jnbtn_printerSetup2.Size = New System.Drawing.Size(75, 23)
        Me.jnbtn_printerSetup2.TabIndex = 24
        Me.jnbtn_printerSetup2.Text = "Printer Setup"
        Me.jnbtn_printerSetup2.Visible = False
        'jnbtn_copy
        Me.jnbtn_copy.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.jnbtn_copy.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.jnbtn_copy.ForeColor = System.Drawing.Color.LightGray
        Me.jnbtn_copy.Location = New System.Drawing.Point(1, -10)
        Me.jnbtn_copy.Name = "jnbtn_copy"
        Me.jnbtn_copy.Size = New System.Drawing.Size(75, 23)
        Me.jnbtn_copy.TabIndex = 24
        Me.jnbtn_copy.Text = "Top"
        Me.jnbtn_copy.Visible = False
        'jnbtn_scrollToTop
        Me.jnbtn_scrollToTop.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.jnbtn_scrollToTop.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.jnbtn_scrollToTop.ForeColor = System.Drawing.Color.LightGray
        Me.jnbtn_scrollToTop.Location = New System.Drawing.Point(221, -10)
        Me.jnbtn_scrollToTop.Name = "jnbtn_scrollToTop"
        Me.jnbtn_scrollToTop.Size = New System.Drawing.Size(41, 23)
        Me.jnbtn_scrollToTop.TabIndex = 25
        Me.jnbtn_scrollToTop.Text = "Top"
        Me.jnbtn_scrollToTop.Visible = False
        'jnbtn_scrollBack
        Me.jnbtn_scrollBack.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.jnbtn_scrollBack.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.jnbtn_scrollBack.ForeColor = System.Drawing.Color.LightGray
        Me.jnbtn_scrollBack.Location = New System.Drawing.Point(42, -10)
        Me.jnbtn_scrollBack.Name = "jnbtn_scrollBack"
        Me.jnbtn_scrollBack.Size = New System.Drawing.Size(41, 23)
        Me.jnbtn_scrollBack.TabIndex = 26
        Me.jnbtn_scrollBack.Text = "Back"
        Me.jnbtn_scrollBack.Visible = False
        'jnbtn_advSearch
        Me.jnbtn_advSearch.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.jnbtn_advSearch.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.jnbtn_advSearch.ForeColor = System.Drawing.Color.LightGray
        Me.jnbtn_advSearch.Location = New System.Drawing.Point(121, -10)
        Me.jnbtn_advSearch.Name = "jnbtn_advSearch"
        Me.jnbtn_advSearch.Size = New System.Drawing.Size(41, 23)
        Me.jnbtn_advSearch.TabIndex = 23
        Me.jnbtn_advSearch.Text = "Find"
        Me.jnbtn_advSearch.Visible = False
        'jnbtn_searchCancel
        Me.jnbtn_searchCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.jnbtn_searchCancel.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.jnbtn_searchCancel.ForeColor = System.Drawing.Color.LightGray
        Me.jnbtn_searchCancel.Location = New System.Drawing.Point(163, -10)
        Me.jnbtn_searchCancel.Name = "jnbtn_searchCancel"
        Me.jnbtn_searchCancel.Size = New System.Drawing.Size(51, 23)
        Me.jnbtn_searchCancel.TabIndex = 22
        Me.jnbtn_searchCancel.Text = "Cancel"
        Me.jnbtn_searchCancel.Visible = False
        'jnbtn_searchNext
        Me.jnbtn_searchNext.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.jnbtn_searchNext.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.jnbtn_searchNext.ForeColor = System.Drawing.Color.LightGray
        Me.jnbtn_searchNext.Location = New System.Drawing.Point(81, -10)
        Me.jnbtn_searchNext.Name = "jnbtn_searchNext"
        Me.jnbtn_searchNext.Size = New System.Drawing.Size(41, 23)
        Me.jnbtn_searchNext.TabIndex = 21
        Me.jnbtn_searchNext.Text = "Next"
        Me.jnbtn_searchNext.Visible = False
        'jnbtn_advZoom
        Me.jnbtn_advZoom.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.jnbtn_advZoom.ForeColor = System.Drawing.Color.LightGray
        Me.jnbtn_advZoom.Location = New System.Drawing.Point(344, -10)
        Me.jnbtn_advZoom.Name = "jnbtn_advZoom"
        Me.jnbtn_advZoom.Size = New System.Drawing.Size(108, 23)
        Me.jnbtn_advZoom.TabIndex = 12
        Me.jnbtn_advZoom.Text = "Advanced Zoom >>"
        Me.jnbtn_advZoom.Visible = False
        'jnchk_encryptExportedFile
        Me.jnchk_encryptExportedFile.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.jnchk_encryptExportedFile.AnchorStyles = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnchk_encryptExportedFile.Appearance = System.Windows.Forms.Appearance.Button
        Me.jnchk_encryptExportedFile.BackColor = System.Drawing.Color.Transparent
        Me.jnchk_encryptExportedFile.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnchk_encryptExportedFile.Location = New System.Drawing.Point(-215, -183)
        Me.jnchk_encryptExportedFile.Name = "jnchk_encryptExportedFile"
        Me.jnchk_encryptExportedFile.Size = New System.Drawing.Size(293, 20)
        Me.jnchk_encryptExportedFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnchk_encryptExportedFile.TabIndex = 13
        Me.jnchk_encryptExportedFile.Text = "Encrypt Exported File"
        'jnbtn_clearFilter
        Me.jnbtn_clearFilter.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.jnbtn_clearFilter.BackColor = System.Drawing.Color.Transparent
        Me.jnbtn_clearFilter.ForeColor = System.Drawing.Color.LightGray
        Me.jnbtn_clearFilter.Image = CType(resources.GetObject("jnbtn_clearFilter.Image"), System.Drawing.Image)
        Me.jnbtn_clearFilter.Location = New System.Drawing.Point(333, 0)
        Me.jnbtn_clearFilter.Name = "jnbtn_clearFilter"
        Me.jnbtn_clearFilter.Size = New System.Drawing.Size(21, 23)
        Me.jnbtn_clearFilter.TabIndex = 16
        Me.jnbtn_clearFilter.Text = "X"
        Me.jnbtn_clearFilter.Visible = False
        'jncntxtmnu_ExportToSQL_ReportColumns
        Me.jncntxtmnu_ExportToSQL_ReportColumns.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuPopup
        Me.jncntxtmnu_ExportToSQL_ReportColumns.Name = "jncntxtmnu_ExportToSQL_ReportColumns"
        Me.jncntxtmnu_ExportToSQL_ReportColumns.Size = New System.Drawing.Size(61, 4)
        'frmCrystalViewerExportOptions
        Me.AcceptButton = Me.jnbtn_OK
        Me.AccessibleRole = System.Windows.Forms.AccessibleRole.Dialog
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(356, 479)
        Me.Controls.Add(Me.jnpnl_Left)
        Me.Controls.Add(Me.jnbtn_clearFilter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Export Options"
        Me.jnpnl_Left.ResumeLayout(False)
        Me.jntabctl_ExportOptions.ResumeLayout(False)
        Me.jntbpg_temp_189135_jntabctl_ExportOptions.ResumeLayout(False)
        Me.jnpnl_exportFormats.ResumeLayout(False)
        Me.jntbpg_temp_210895_jntabctl_ExportOptions.ResumeLayout(False)
        Me.jnpnl_emailOptions.ResumeLayout(False)
        Me.jnpnl_emailOptions.PerformLayout()
        Me.jntbpg_temp_112806_jntabctl_ExportOptions.ResumeLayout(False)
        Me.jntbpg_temp_189155_jntabctl_ExportOptions.ResumeLayout(False)
        Me.jntbpg_temp_189158_jntabctl_ExportOptions.ResumeLayout(False)
        Me.jnpnl_buttomButtons.ResumeLayout(False)
        Me.jngrpbox_exportFormat_Other.ResumeLayout(False)
        Me.jncontextmnu_exportToSQLReportColumns.ResumeLayout(False)
        Me.jnpnl_bottomButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
