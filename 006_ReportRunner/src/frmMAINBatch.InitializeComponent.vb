' The Batch window's designer code, which the designer files declare but do not hold: the controls the code uses, in
' a plain layout (ribbon with its tabs and bars at the top, the batch file name and the job grid under it, the
' status bar at the bottom), and every handler wired.
Partial Class frmMAINBatch

    ' The same controls under the other names the window's code reads them by.
    Friend WithEvents OpenFileDialogBATCH As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' Shares SaveFileDialog1, which filters to XML files and adds "xml" as the default extension.
    ''' </summary>
    Friend WithEvents SaveFileDialogBATCH As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' InitializeComponent assigns this and jnDataGridViewX1 the same grid, so both names reach one
    ''' read-only, single-row job grid, and Handles clauses on either name fire for its events.
    ''' </summary>
    Friend WithEvents DataGridViewX1 As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents jnDataGridViewX1 As DevComponents.DotNetBar.Controls.DataGridViewX
    ''' <summary>
    ''' Holds a LabelX, the header above the grid, which starts with empty text.
    ''' </summary>
    Friend WithEvents TextBoxXBatchFile As DevComponents.DotNetBar.LabelX
    Friend WithEvents ColorPickerDropDown1 As DevComponents.DotNetBar.ColorPickerDropDown
    Friend WithEvents ribMAIN As DevComponents.DotNetBar.RibbonControl
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    ''' <summary>
    ''' This is the status label's menu, not the job grid's one.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ProgressBarXBar As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents jnBarNotificationArea As DevComponents.DotNetBar.Bar
    Friend WithEvents LabelItemStatus As DevComponents.DotNetBar.LabelItem

    ' Controls the code uses that no designer file declared.
    Friend WithEvents tvREADYQUEUE As System.Windows.Forms.TreeView
    Friend WithEvents JSTextBoxXEndOfMonth As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' A RibbonBar, not a tab: it sits on the Tools panel and holds the style slider and colour
    ''' picker.
    ''' </summary>
    Friend WithEvents RibbonTabItemGroupStyleandColorCustomization As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ButtonItemStyleandColorCustomization As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents EditorMenuItemStyleandColorCustomization As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel5TimeStamp As DevComponents.DotNetBar.LabelItem

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()

        Me.RibbonControl1 = New DevComponents.DotNetBar.RibbonControl()
        Me.RibbonPanel1 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonPanel2 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonPanel3 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonPanel4 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonTabHOME = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonTabTools = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonTabHelp = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonTabAbout = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonTabExit = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonBarBatches = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarJobs = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarActions = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarGlobalParameters = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarTasks = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarOptions = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarEventServer = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarDebug = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarHelp1 = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarTechSupport = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarLinks = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarCompany = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarLicensing = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonTabItemGroupStyleandColorCustomization = New DevComponents.DotNetBar.RibbonBar()

        Me.ButtonItemNew = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemOpen = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemSave = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemUtilitiesSaveAs = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemClose = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonResetBatch = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemAddJob = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemEditJob = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemDeleteJob = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemRun = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemScheduler = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemConstant = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemExpression = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemGlobalOptions = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemGenerate = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemGenerateCommandLine = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemGenerateDesktopShortcut = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemAnalyzeFindReplace = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemLaunchBatch = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemWindowsRun = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemSQLToRunPrePostBatch = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemBatchInformation = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemLast5 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemLast5CurrentBatch = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemXREFLogFile = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemMireNiaDataFolder = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemINISettings = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemINIHeader = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemINIFooter = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemMailEventRules = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemFileEvents = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemSQLEvents = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemDebugging = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemDebugOn = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemDebugOff = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemViewLogFile = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemViewLogFileDirectory = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemDocumentation = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemErrors = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemMyReportWontRun = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemMicrosoftODBCError = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemHelpDesk = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemKBForums = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemAllKBs = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemJNRRB = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemTwitterUpdates = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemOrderJNRRB = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemDownloads = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemCompanyInfo = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemLicensingManager = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemHelpLicensing = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemStyleandColorCustomization = New DevComponents.DotNetBar.ButtonItem()
        Me.SliderItemBatch = New DevComponents.DotNetBar.SliderItem()
        Me.ColorPickerDropDownBatch = New DevComponents.DotNetBar.ColorPickerDropDown()

        ' The application menu of the start button, and the quick access toolbar.
        Me.jnStartButton = New DevComponents.DotNetBar.Office2007StartButton()
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer2 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer3 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer4 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer5 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer6 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer7 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer8 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer9 = New DevComponents.DotNetBar.ItemContainer()
        Me.GalleryContainer1 = New DevComponents.DotNetBar.GalleryContainer()
        Me.GalleryContainer2 = New DevComponents.DotNetBar.GalleryContainer()
        Me.labelItem8 = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem5 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem6 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem7 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem8 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem9 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem10 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem11 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem12 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem13 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem14 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem16 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem17 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem18 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem19 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem20 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem21 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem22 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem23 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem24 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem25 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem26 = New DevComponents.DotNetBar.ButtonItem()
        Me.QatCustomizeItem1 = New DevComponents.DotNetBar.QatCustomizeItem()

        Me.barStatus = New DevComponents.DotNetBar.Bar()
        Me.lblBarStatus = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItemMachineTypeConRdpIcaOth = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItemBeginSpace = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItemEdition = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItemEndSpace = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItemUserIDLoggedIn = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItemCustomerName = New DevComponents.DotNetBar.LabelItem()
        Me.ToolStripStatusLabel5TimeStamp = New DevComponents.DotNetBar.LabelItem()
        Me.jnProgressBarX1 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.PanelBackground = New System.Windows.Forms.Panel()
        Me.LabelXBatchFileNameHeader = New DevComponents.DotNetBar.LabelX()
        Me.LabelSpacer1 = New System.Windows.Forms.Label()
        Me.jnDataGridViewXBatchJobList = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.tvREADYQUEUE = New System.Windows.Forms.TreeView()
        Me.JSTextBoxXEndOfMonth = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PanelSignOn = New System.Windows.Forms.Panel()
        Me.GroupBoxSignOn = New System.Windows.Forms.GroupBox()
        Me.ButtonLogon = New DevComponents.DotNetBar.ButtonX()
        Me.TextBoxPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.jnrrLogoImage = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.privoviaLogoImage = New DevComponents.DotNetBar.Controls.ReflectionImage()

        Me.ContextMenuStripForDataGridJobs = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RunToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TurnJobOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TurnJobOnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.FlagJobToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoteJobToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStripForLblStatus = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowPreviousToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowNextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.DisplayStatusMessageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditorMenuItemStyleandColorCustomization = New System.Windows.Forms.ToolStripMenuItem()

        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.NotifyIconBatch = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.StyleManagerBatch = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)

        ' The other names of the same controls.
        Me.OpenFileDialogBATCH = Me.OpenFileDialog1
        Me.SaveFileDialogBATCH = Me.SaveFileDialog1
        Me.DataGridViewX1 = Me.jnDataGridViewXBatchJobList
        Me.jnDataGridViewX1 = Me.jnDataGridViewXBatchJobList
        Me.TextBoxXBatchFile = Me.LabelXBatchFileNameHeader
        Me.ColorPickerDropDown1 = Me.ColorPickerDropDownBatch
        Me.ribMAIN = Me.RibbonControl1
        Me.NotifyIcon1 = Me.NotifyIconBatch
        Me.ContextMenuStrip1 = Me.ContextMenuStripForLblStatus
        Me.ProgressBarXBar = Me.jnProgressBarX1
        Me.jnBarNotificationArea = Me.barStatus
        Me.LabelItemStatus = Me.lblBarStatus

        Me.SuspendLayout()

        ' Texts of the buttons and tabs.
        Me.RibbonTabHOME.Text = "Batch"
        Me.RibbonTabTools.Text = "Tools"
        Me.RibbonTabHelp.Text = "Help"
        Me.RibbonTabAbout.Text = "About"
        Me.RibbonTabExit.Text = "Exit"
        Me.RibbonBarBatches.Text = "Batch"
        Me.RibbonBarJobs.Text = "Jobs"
        Me.RibbonBarActions.Text = "Actions"
        Me.RibbonBarGlobalParameters.Text = "Global Parameters"
        Me.RibbonBarTasks.Text = "Tasks"
        Me.RibbonBarOptions.Text = "Options"
        Me.RibbonBarEventServer.Text = "Event Server"
        Me.RibbonBarDebug.Text = "Debug"
        Me.RibbonBarHelp1.Text = "Help"
        Me.RibbonBarTechSupport.Text = "Support"
        Me.RibbonBarLinks.Text = "Links"
        Me.RibbonBarCompany.Text = "Company"
        Me.RibbonBarLicensing.Text = "Licensing"
        Me.RibbonTabItemGroupStyleandColorCustomization.Text = "Style"
        Me.ButtonItemNew.Text = "New"
        Me.ButtonItemOpen.Text = "Open"
        Me.ButtonItemSave.Text = "Save"
        Me.ButtonItemUtilitiesSaveAs.Text = "Save As"
        Me.ButtonItemClose.Text = "Close"
        Me.ButtonResetBatch.Text = "Reset"
        Me.ButtonItemAddJob.Text = "Add Job"
        Me.ButtonItemEditJob.Text = "Edit Job"
        Me.ButtonItemDeleteJob.Text = "Delete Job"
        Me.ButtonItemRun.Text = "Run"
        Me.ButtonItemScheduler.Text = "Scheduler"
        Me.ButtonItemConstant.Text = "Constants"
        Me.ButtonItemExpression.Text = "Expressions"
        Me.ButtonItemGlobalOptions.Text = "Global Options"
        Me.ButtonItemGenerate.Text = "Generate"
        Me.ButtonItemGenerateCommandLine.Text = "Command Line"
        Me.ButtonItemGenerateDesktopShortcut.Text = "Desktop Shortcut"
        Me.ButtonItemAnalyzeFindReplace.Text = "Find / Replace"
        Me.ButtonItemLaunchBatch.Text = "Launch Batch"
        Me.ButtonItemWindowsRun.Text = "Run..."
        Me.ButtonItemSQLToRunPrePostBatch.Text = "Pre/Post SQL"
        Me.ButtonItemBatchInformation.Text = "Batch Information"
        Me.ButtonItemLast5.Text = "Last 5 Logs"
        Me.ButtonItemLast5CurrentBatch.Text = "Last 5 (Batch)"
        Me.ButtonItemXREFLogFile.Text = "XREF Log"
        Me.ButtonItemMireNiaDataFolder.Text = "Data Folder"
        Me.ButtonItemINISettings.Text = "Settings"
        Me.ButtonItemINIHeader.Text = "Header"
        Me.ButtonItemINIFooter.Text = "Footer"
        Me.ButtonItemMailEventRules.Text = "Mail Events"
        Me.ButtonItemFileEvents.Text = "File Events"
        Me.ButtonItemSQLEvents.Text = "SQL Events"
        Me.ButtonItemDebugging.Text = "Debugging"
        Me.ButtonItemDebugOn.Text = "Debug On"
        Me.ButtonItemDebugOff.Text = "Debug Off"
        Me.ButtonItemViewLogFile.Text = "View Log"
        Me.ButtonItemViewLogFileDirectory.Text = "Log Folder"
        Me.ButtonItemDocumentation.Text = "Documentation"
        Me.ButtonItemErrors.Text = "Errors"
        Me.ButtonItemMyReportWontRun.Text = "My Report Won't Run"
        Me.ButtonItemMicrosoftODBCError.Text = "ODBC Error"
        Me.ButtonItemHelpDesk.Text = "Help Desk"
        Me.ButtonItemKBForums.Text = "Forums"
        Me.ButtonItemAllKBs.Text = "All KBs"
        Me.ButtonItemJNRRB.Text = "Product"
        Me.ButtonItemTwitterUpdates.Text = "Updates"
        Me.ButtonItemOrderJNRRB.Text = "Order"
        Me.ButtonItemDownloads.Text = "Downloads"
        Me.ButtonItemCompanyInfo.Text = "Company"
        Me.ButtonItemLicensingManager.Text = "Licensing Manager"
        Me.ButtonItemHelpLicensing.Text = "Licensing Help"
        Me.ButtonItemStyleandColorCustomization.Text = "Style"
        Me.ColorPickerDropDownBatch.Text = "Colour"
        Me.SliderItemBatch.Text = "Style"
        Me.EditToolStripMenuItem.Text = "Edit"
        Me.RunToolStripMenuItem.Text = "Run"
        Me.TurnJobOffToolStripMenuItem.Text = "Turn Job Off"
        Me.TurnJobOnToolStripMenuItem.Text = "Turn Job On"
        Me.FlagJobToolStripMenuItem.Text = "Flag Job"
        Me.NoteJobToolStripMenuItem.Text = "Note Job"
        Me.ShowPreviousToolStripMenuItem.Text = "Show Previous"
        Me.ShowNextToolStripMenuItem.Text = "Show Next"
        Me.HideToolStripMenuItem.Text = "Hide"
        Me.DisplayStatusMessageToolStripMenuItem.Text = "Display Status Message"
        Me.EditorMenuItemStyleandColorCustomization.Text = "Style and Colour"

        ' The ribbon: four tabs with their bars, and the exit tab.
        Me.RibbonBarBatches.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemNew, Me.ButtonItemOpen, Me.ButtonItemSave, Me.ButtonItemUtilitiesSaveAs, Me.ButtonItemClose, Me.ButtonResetBatch})
        Me.RibbonBarJobs.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemAddJob, Me.ButtonItemEditJob, Me.ButtonItemDeleteJob})
        Me.RibbonBarActions.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemRun, Me.ButtonItemScheduler})
        Me.RibbonBarGlobalParameters.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemConstant, Me.ButtonItemExpression, Me.ButtonItemGlobalOptions})
        Me.RibbonBarTasks.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemGenerateCommandLine, Me.ButtonItemGenerateDesktopShortcut, Me.ButtonItemAnalyzeFindReplace, Me.ButtonItemLaunchBatch, Me.ButtonItemWindowsRun, Me.ButtonItemSQLToRunPrePostBatch, Me.ButtonItemBatchInformation, Me.ButtonItemLast5, Me.ButtonItemLast5CurrentBatch, Me.ButtonItemXREFLogFile, Me.ButtonItemMireNiaDataFolder})
        Me.RibbonBarOptions.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemINISettings, Me.ButtonItemINIHeader, Me.ButtonItemINIFooter})
        Me.RibbonBarEventServer.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemMailEventRules, Me.ButtonItemFileEvents, Me.ButtonItemSQLEvents})
        Me.RibbonBarDebug.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemDebugOn, Me.ButtonItemDebugOff, Me.ButtonItemViewLogFile, Me.ButtonItemViewLogFileDirectory})
        Me.RibbonTabItemGroupStyleandColorCustomization.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.SliderItemBatch, Me.ColorPickerDropDownBatch})
        Me.RibbonBarHelp1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemDocumentation, Me.ButtonItemMyReportWontRun, Me.ButtonItemMicrosoftODBCError})
        Me.RibbonBarTechSupport.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemHelpDesk, Me.ButtonItemAllKBs})
        Me.RibbonBarLinks.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemJNRRB, Me.ButtonItemTwitterUpdates, Me.ButtonItemOrderJNRRB, Me.ButtonItemDownloads})
        Me.RibbonBarCompany.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemCompanyInfo})
        Me.RibbonBarLicensing.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemLicensingManager, Me.ButtonItemHelpLicensing})

        Me.RibbonPanel1.Controls.AddRange(New Control() {Me.RibbonBarGlobalParameters, Me.RibbonBarActions, Me.RibbonBarJobs, Me.RibbonBarBatches})
        Me.RibbonPanel3.Controls.AddRange(New Control() {Me.RibbonTabItemGroupStyleandColorCustomization, Me.RibbonBarTasks, Me.RibbonBarDebug, Me.RibbonBarOptions, Me.RibbonBarEventServer})
        Me.RibbonPanel2.Controls.AddRange(New Control() {Me.RibbonBarLinks, Me.RibbonBarTechSupport, Me.RibbonBarHelp1})
        Me.RibbonPanel4.Controls.AddRange(New Control() {Me.RibbonBarLicensing, Me.RibbonBarCompany})
        For Each oBar As DevComponents.DotNetBar.RibbonBar In New DevComponents.DotNetBar.RibbonBar() {Me.RibbonBarBatches, Me.RibbonBarJobs, Me.RibbonBarActions, Me.RibbonBarGlobalParameters, Me.RibbonBarTasks, Me.RibbonBarOptions, Me.RibbonBarEventServer, Me.RibbonBarDebug, Me.RibbonTabItemGroupStyleandColorCustomization, Me.RibbonBarHelp1, Me.RibbonBarTechSupport, Me.RibbonBarLinks, Me.RibbonBarCompany, Me.RibbonBarLicensing}
            oBar.Dock = DockStyle.Left
            oBar.AutoSize = True
        Next
        Me.RibbonTabHOME.Panel = Me.RibbonPanel1
        Me.RibbonTabTools.Panel = Me.RibbonPanel3
        Me.RibbonTabHelp.Panel = Me.RibbonPanel2
        Me.RibbonTabAbout.Panel = Me.RibbonPanel4
        Me.RibbonTabHOME.Checked = True
        Me.RibbonControl1.Controls.AddRange(New Control() {Me.RibbonPanel1, Me.RibbonPanel2, Me.RibbonPanel3, Me.RibbonPanel4})
        Me.RibbonControl1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.RibbonTabHOME, Me.RibbonTabTools, Me.RibbonTabHelp, Me.RibbonTabAbout, Me.RibbonTabExit})
        Me.RibbonControl1.Dock = DockStyle.Top
        Me.RibbonControl1.Height = 130
        Me.RibbonControl1.Name = "RibbonControl1"

        ' The batch: its file name and the grid of its jobs.
        Me.LabelXBatchFileNameHeader.Dock = DockStyle.Top
        Me.LabelXBatchFileNameHeader.Height = 24
        Me.LabelXBatchFileNameHeader.Text = ""
        Me.LabelXBatchFileNameHeader.Name = "LabelXBatchFileNameHeader"
        Me.jnDataGridViewXBatchJobList.Dock = DockStyle.Fill
        Me.jnDataGridViewXBatchJobList.Name = "jnDataGridViewXBatchJobList"
        Me.jnDataGridViewXBatchJobList.AllowUserToAddRows = False
        Me.jnDataGridViewXBatchJobList.AllowUserToDeleteRows = False
        Me.jnDataGridViewXBatchJobList.ReadOnly = True
        Me.jnDataGridViewXBatchJobList.MultiSelect = False
        Me.jnDataGridViewXBatchJobList.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.jnDataGridViewXBatchJobList.ContextMenuStrip = Me.ContextMenuStripForDataGridJobs
        Me.PanelBackground.Dock = DockStyle.Fill
        Me.PanelBackground.Controls.Add(Me.jnDataGridViewXBatchJobList)
        Me.PanelBackground.Controls.Add(Me.LabelXBatchFileNameHeader)
        Me.tvREADYQUEUE.Visible = False
        Me.JSTextBoxXEndOfMonth.Visible = False
        Me.PanelSignOn.Visible = False
        Me.GroupBoxSignOn.Controls.AddRange(New Control() {Me.ButtonLogon, Me.TextBoxPassword})
        Me.PanelSignOn.Controls.Add(Me.GroupBoxSignOn)
        Me.jnrrLogoImage.Visible = False
        Me.privoviaLogoImage.Visible = False

        ' The status bar and the progress bar under the grid.
        Me.barStatus.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblBarStatus, Me.LabelItemBeginSpace, Me.LabelItemEdition, Me.LabelItemEndSpace, Me.LabelItemUserIDLoggedIn, Me.LabelItemCustomerName, Me.LabelItemMachineTypeConRdpIcaOth, Me.ToolStripStatusLabel5TimeStamp})
        Me.barStatus.Dock = DockStyle.Bottom
        Me.barStatus.Name = "barStatus"
        Me.lblBarStatus.Text = "Ready"
        Me.jnProgressBarX1.Dock = DockStyle.Bottom
        Me.jnProgressBarX1.Height = 12

        Me.ContextMenuStripForDataGridJobs.Items.AddRange(New ToolStripItem() {Me.EditToolStripMenuItem, Me.ToolStripSeparator1, Me.RunToolStripMenuItem, Me.ToolStripSeparator2, Me.TurnJobOffToolStripMenuItem, Me.TurnJobOnToolStripMenuItem, Me.ToolStripSeparator3, Me.FlagJobToolStripMenuItem, Me.NoteJobToolStripMenuItem})
        Me.ContextMenuStripForLblStatus.Items.AddRange(New ToolStripItem() {Me.ShowPreviousToolStripMenuItem, Me.ShowNextToolStripMenuItem, Me.HideToolStripMenuItem, Me.ToolStripMenuItem2, Me.DisplayStatusMessageToolStripMenuItem, Me.ToolStripSeparator4, Me.EditorMenuItemStyleandColorCustomization})

        Me.OpenFileDialog1.Filter = "Batch Files (*.xml)|*.xml"
        Me.SaveFileDialog1.Filter = "Batch Files (*.xml)|*.xml"
        Me.SaveFileDialog1.DefaultExt = "xml"

        Me.ClientSize = New Size(1100, 680)
        Me.Controls.Add(Me.PanelBackground)
        Me.Controls.Add(Me.jnProgressBarX1)
        Me.Controls.Add(Me.barStatus)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Controls.Add(Me.PanelSignOn)
        Me.Controls.Add(Me.tvREADYQUEUE)
        Me.Controls.Add(Me.JSTextBoxXEndOfMonth)
        Me.Name = "frmMAINBatch"
        Me.Text = "Batch"
        Me.StartPosition = FormStartPosition.CenterScreen

        ' Handlers.
        AddHandler Me.ButtonItemNew.Click, AddressOf Me.jnNewBatchButton_Click
        AddHandler Me.ButtonItemSave.Click, AddressOf Me.jnSaveBatchButton_Click
        AddHandler Me.ButtonItemClose.Click, AddressOf Me.btnBatchClose_Click
        AddHandler Me.ButtonItemDeleteJob.Click, AddressOf Me.jnDeleteJobButton_Click
        AddHandler Me.ButtonItemExpression.Click, AddressOf Me.jnExpressionsButton_Click

        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
