' The Documentor window's designer code, which its designer files declare but do not hold: the controls the code uses,
' in a plain layout (the ribbon with its tabs and bars at the top; the filter and sign-on pane on the left; the grid
' of documented reports in the middle with its context menu; the progress bar, the Cancel button and the status bar
' at the bottom). The handlers are wired at the end of InitializeComponent (AddHandler) or by their Handles clause.
Partial Public Class frmMAINDocumentor

    ' The same controls under the other names the window's code reads them by.
    Friend WithEvents SliderItem1 As DevComponents.DotNetBar.SliderItem
    ''' <summary>
    ''' Each alias in this group is assigned the same instance as a primary control inside
    ''' InitializeComponent, so reading or changing an alias acts on that control. Because they are
    ''' WithEvents, a Handles clause on an alias binds to that control's events. A handler bound
    ''' both by a Handles clause and by AddHandler runs once for each binding.
    ''' </summary>
    Friend WithEvents styleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents bSelectPrimaryColor As DevComponents.DotNetBar.ColorPickerDropDown
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ProgressBar1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents ProgressBarX1 As DevComponents.DotNetBar.Controls.ProgressBarX
    ''' <summary>
    ''' DataGridView1 and the six grid names after it all point to jnDataGridView, so sorting,
    ''' filtering or clearing through any of them changes the one grid.
    ''' </summary>
    Friend WithEvents DataGridView1 As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents dataGridViewX1 As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents DataGridViewReportConfiguration As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents jnUxGridBatchJobList As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents jnDataGridViewXBatchJobList As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents jnDataGridViewXMainGrid As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents DataGridViewHeaderedDocumentor As DevComponents.DotNetBar.Controls.DataGridViewX
    ''' <summary>
    ''' StatusLabel, LabelItemStatusBar and ToolStripComboText all point to lblBarStatus, whose text
    ''' starts as "Ready".
    ''' </summary>
    Friend WithEvents StatusLabel As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItemStatusBar As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ToolStripComboText As DevComponents.DotNetBar.LabelItem
    Friend WithEvents jnBindingSourceJobs As System.Windows.Forms.BindingSource
    Friend WithEvents SideNav As DevComponents.DotNetBar.PanelEx
    Friend WithEvents LabelXRecordCount As System.Windows.Forms.Label
    ''' <summary>
    ''' Typed as BaseItem but holding the slider, so code that reads this name sees only BaseItem
    ''' members unless it casts.
    ''' </summary>
    Friend WithEvents ButtonItemStyleManager As DevComponents.DotNetBar.BaseItem
    Friend WithEvents ColorSchemeSelectorItem As DevComponents.DotNetBar.BaseItem

    ' Controls the code uses that no designer file declared.
    Friend WithEvents ButtonCancel As DevComponents.DotNetBar.ButtonX
    ''' <summary>
    ''' Starts hidden and docked right inside the 24-pixel progress panel, so the progress bar fills
    ''' whatever width the button leaves.
    ''' </summary>
    Friend WithEvents TextBoxPickListUserName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxXFilterColumns As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' Despite its name this is a check box, and it starts checked.
    ''' </summary>
    Friend WithEvents TextBoxXFilterFindValueOption As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ListViewDocAll As DevComponents.DotNetBar.Controls.ListViewEx
    ''' <summary>
    ''' Its drop-down is ContextMenuStripForLblStatus, so Show Previous, Show Next and Hide open
    ''' from this button.
    ''' </summary>
    Friend WithEvents ToolStripDropDownButtonNews As jnNewsDropDownButton
    Friend WithEvents QatCustomizeItemDebugOn As DevComponents.DotNetBar.QatCustomizeItem
    Friend WithEvents DisplayStatusMessageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents DotNetBarManager As DevComponents.DotNetBar.DotNetBarManager
    ''' <summary>
    ''' Holds the style slider and the colour picker. In RibbonPanel1 every bar docks left, and
    ''' WinForms docks the last-added control first. RibbonBarJobs is added last, so it sits
    ''' leftmost, followed by Reports and Settings, Debug and Style, then the task strips in reverse
    ''' order.
    ''' </summary>
    Friend WithEvents ribbonStyleCustomization As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ribbonTabItemLogin As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents ButtonItemDocumentorAutoEmailExecNow As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemEmulateDocX As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonStripDocumentation As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents jnRRDSKB As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemViewPSR As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemUploadAllRecordsToProduction As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' Of the task strips in this group, only this one and RibbonStrip_RR_MAINT receive a button;
    ''' the others are added to RibbonPanel1 empty.
    ''' </summary>
    Friend WithEvents RibbonStrip_dW_VIEW As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonStrip_PSR_VIEW As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonStrip_Proofs As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonStrip_DR_MGT As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonStrip_RR_MAINT As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonStrip_New_DR As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonStrip_Copy_DR As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonStrip_Rename_DR As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonStrip_Delete_DR As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonStrip_Edit_DW As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonStripBatchMaint As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonStripColumnBatchMaint As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ribbonStripBatchSetup As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonStripMassEmailAllBatches As DevComponents.DotNetBar.RibbonBar

    ''' <summary>
    ''' InitializeComponent creates every control before it copies the aliases, so each alias refers
    ''' to a live instance. It wires the handlers last, after the layout is complete.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        ' The ribbon, its tabs, panels and bars.
        Me.RibbonControl1 = New DevComponents.DotNetBar.RibbonControl()
        Me.RibbonPanel1 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonPanel2 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonPanel4 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonTabHOME = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonTabHelp = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonTabAbout = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonTabExit = New DevComponents.DotNetBar.RibbonTabItem()
        Me.ribbonTabItemLogin = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonBarJobs = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarReportsAndSettings = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarDebug = New DevComponents.DotNetBar.RibbonBar()
        Me.ribbonStyleCustomization = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarHelp1 = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarTechSupport = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarLinks = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarLicensing = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarCompany = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarAbout = New DevComponents.DotNetBar.RibbonBar()
        Me.ButtonStripDocumentation = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonStrip_dW_VIEW = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonStrip_PSR_VIEW = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonStrip_Proofs = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonStrip_DR_MGT = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonStrip_RR_MAINT = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonStrip_New_DR = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonStrip_Copy_DR = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonStrip_Rename_DR = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonStrip_Delete_DR = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonStrip_Edit_DW = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonStripBatchMaint = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonStripColumnBatchMaint = New DevComponents.DotNetBar.RibbonBar()
        Me.ribbonStripBatchSetup = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonStripMassEmailAllBatches = New DevComponents.DotNetBar.RibbonBar()
        ' The buttons of the bars.
        Me.ButtonItemAddDirectoryAndSubDirectoriesRecursively = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemRefreshDirectoryAndSubDirectoriesRecursively = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemAddDirectory = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemRefreshDirectory = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemAddReports = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemRefreshReport = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemDeleteReport = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemAddManualDirectory = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemDeleteDirectory = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemDeleteDirectoryAndSubDirectoriesWithSelection = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemReports = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemConfigureSettings = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemSave = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemRun = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonResetBatch = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemDebugging = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemDebugOn = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemDebugOff = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemViewLogFile = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemViewLogFileDirectory = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemLast5LogFiles = New DevComponents.DotNetBar.ButtonItem()
        Me.SliderItemDocumentor = New DevComponents.DotNetBar.SliderItem()
        Me.ColorPickerDropDownDocumentor = New DevComponents.DotNetBar.ColorPickerDropDown()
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
        Me.ButtonItemLicensingManager = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemCompanyInfo = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemAboutMireNia = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemDocumentorAutoEmailExecNow = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemEmulateDocX = New DevComponents.DotNetBar.ButtonItem()
        Me.jnRRDSKB = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemViewPSR = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemUploadAllRecordsToProduction = New DevComponents.DotNetBar.ButtonItem()
        Me.QatCustomizeItemDebugOn = New DevComponents.DotNetBar.QatCustomizeItem()
        ' The application menu of the start button.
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
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip(Me.components)
        Me.StyleManagerDocumentor = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.DotNetBarManager = New DevComponents.DotNetBar.DotNetBarManager(Me.components)
        ' The left pane: filter, sign-on, links.
        Me.jnPanelExLeftSide = New DevComponents.DotNetBar.PanelEx()
        Me.ComboBoxExFieldNames = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TextBoxXFilterColumns = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxXFilterFindValue = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxXFilterFindValueOption = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ButtonReset = New DevComponents.DotNetBar.ButtonX()
        Me.CheckBoxHideSubReports = New System.Windows.Forms.CheckBox()
        Me.LabelRecordTotal = New System.Windows.Forms.Label()
        Me.PanelSignOn = New System.Windows.Forms.Panel()
        Me.GroupBoxSignOn = New System.Windows.Forms.GroupBox()
        Me.TextBoxPickListUserName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonLogon = New DevComponents.DotNetBar.ButtonX()
        Me.PanelEx1 = New DevComponents.DotNetBar.PanelEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LinkLabelJNRRB = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelJNRRV = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelJNRRBW = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelJNRRBES = New System.Windows.Forms.LinkLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.jnrrLogoImage = New DevComponents.DotNetBar.Controls.ReflectionImage()
        ' The grid of documented reports and its menus.
        Me.PanelBackground = New System.Windows.Forms.Panel()
        Me.jnDataGridView = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.ListViewDocAll = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.jnBindingSourceJobs = New System.Windows.Forms.BindingSource(Me.components)
        Me.ContextMenuStripForDataGridJobs = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyPathAndFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyPathOnlyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyFileNameOnlyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.QuickExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.RunReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayStatusMessageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        ' The bottom: progress, cancel, status bar and its news menu.
        Me.jnProgressBarX1 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.ButtonCancel = New DevComponents.DotNetBar.ButtonX()
        Me.LabelSpacer1 = New System.Windows.Forms.Label()
        Me.barStatus = New DevComponents.DotNetBar.Bar()
        Me.lblBarStatus = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItemBeginSpace = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItemEdition = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItemEndSpace = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItemUserIDLoggedIn = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItemCustomerName = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItemMachineTypeConRdpIcaOth = New DevComponents.DotNetBar.LabelItem()
        Me.ContextMenuStripForLblStatus = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowPreviousToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowNextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.HideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropDownButtonNews = New jnNewsDropDownButton()
        Me.NotifyIconDocumentor = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        ' The other names of the same controls.
        Me.SliderItem1 = Me.SliderItemDocumentor
        Me.styleManager1 = Me.StyleManagerDocumentor
        Me.bSelectPrimaryColor = Me.ColorPickerDropDownDocumentor
        Me.NotifyIcon1 = Me.NotifyIconDocumentor
        Me.ProgressBar1 = Me.jnProgressBarX1
        Me.ProgressBarX1 = Me.jnProgressBarX1
        Me.DataGridView1 = Me.jnDataGridView
        Me.dataGridViewX1 = Me.jnDataGridView
        Me.DataGridViewReportConfiguration = Me.jnDataGridView
        Me.jnUxGridBatchJobList = Me.jnDataGridView
        Me.jnDataGridViewXBatchJobList = Me.jnDataGridView
        Me.jnDataGridViewXMainGrid = Me.jnDataGridView
        Me.DataGridViewHeaderedDocumentor = Me.jnDataGridView
        Me.StatusLabel = Me.lblBarStatus
        Me.LabelItemStatusBar = Me.lblBarStatus
        Me.ToolStripComboText = Me.lblBarStatus
        Me.SideNav = Me.jnPanelExLeftSide
        Me.LabelXRecordCount = Me.LabelRecordTotal
        Me.ButtonItemStyleManager = Me.SliderItemDocumentor
        Me.ColorSchemeSelectorItem = Me.ColorPickerDropDownDocumentor
        Me.SuspendLayout()

        ' Texts of the tabs, bars and buttons.
        Me.RibbonTabHOME.Text = "Documentor"
        Me.RibbonTabHelp.Text = "Help"
        Me.RibbonTabAbout.Text = "About"
        Me.RibbonTabExit.Text = "Exit"
        Me.ribbonTabItemLogin.Text = "Logon"
        Me.RibbonBarJobs.Text = "Reports"
        Me.RibbonBarReportsAndSettings.Text = "Reports and Settings"
        Me.RibbonBarDebug.Text = "Debug"
        Me.ribbonStyleCustomization.Text = "Style"
        Me.RibbonBarHelp1.Text = "Help"
        Me.RibbonBarTechSupport.Text = "Support"
        Me.RibbonBarLinks.Text = "Links"
        Me.RibbonBarLicensing.Text = "Licensing"
        Me.RibbonBarCompany.Text = "Company"
        Me.RibbonBarAbout.Text = "About"
        Me.ButtonItemAddDirectoryAndSubDirectoriesRecursively.Text = "Add Folder and Subfolders"
        Me.ButtonItemRefreshDirectoryAndSubDirectoriesRecursively.Text = "Refresh Folder and Subfolders"
        Me.ButtonItemAddDirectory.Text = "Add Folder"
        Me.ButtonItemRefreshDirectory.Text = "Refresh Folder"
        Me.ButtonItemAddReports.Text = "Add Reports"
        Me.ButtonItemRefreshReport.Text = "Refresh Report"
        Me.ButtonItemDeleteReport.Text = "Delete Report"
        Me.ButtonItemAddManualDirectory.Text = "Add Folder by Name"
        Me.ButtonItemDeleteDirectory.Text = "Delete Folder"
        Me.ButtonItemDeleteDirectoryAndSubDirectoriesWithSelection.Text = "Delete Folder and Subfolders"
        Me.ButtonItemReports.Text = "Documentor Reports"
        Me.ButtonItemConfigureSettings.Text = "Configure Settings"
        Me.ButtonItemSave.Text = "Save"
        Me.ButtonItemRun.Text = "Run"
        Me.ButtonResetBatch.Text = "Reset"
        Me.ButtonItemDebugging.Text = "Debugging"
        Me.ButtonItemDebugOn.Text = "Debug On"
        Me.ButtonItemDebugOff.Text = "Debug Off"
        Me.ButtonItemViewLogFile.Text = "View Log"
        Me.ButtonItemViewLogFileDirectory.Text = "Log Folder"
        Me.ButtonItemLast5LogFiles.Text = "Last 5 Logs"
        Me.SliderItemDocumentor.Text = "Style"
        Me.ColorPickerDropDownDocumentor.Text = "Colour"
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
        Me.ButtonItemLicensingManager.Text = "Licensing Manager"
        Me.ButtonItemCompanyInfo.Text = "Company"
        Me.ButtonItemAboutMireNia.Text = "About"
        Me.ButtonItemDocumentorAutoEmailExecNow.Text = "Auto E-mail Now"
        Me.ButtonItemEmulateDocX.Text = "Emulate DocX"
        Me.jnRRDSKB.Text = "Knowledge Base"
        Me.ButtonItemViewPSR.Text = "View"
        Me.ButtonItemUploadAllRecordsToProduction.Text = "Upload All Records"
        Me.QatCustomizeItemDebugOn.Text = "Debug On"
        Me.RefreshToolStripMenuItem.Text = "Refresh"
        Me.CopyPathAndFileToolStripMenuItem.Text = "Copy Path and File Name"
        Me.CopyPathOnlyToolStripMenuItem.Text = "Copy Path Only"
        Me.CopyFileNameOnlyToolStripMenuItem.Text = "Copy File Name Only"
        Me.QuickExportToolStripMenuItem.Text = "Quick Export"
        Me.RunReportsToolStripMenuItem.Text = "Run"
        Me.DisplayStatusMessageToolStripMenuItem.Text = "Status Message"
        Me.DeleteToolStripMenuItem.Text = "Delete"
        Me.ShowPreviousToolStripMenuItem.Text = "Show Previous"
        Me.ShowNextToolStripMenuItem.Text = "Show Next"
        Me.HideToolStripMenuItem.Text = "Hide"
        Me.ToolStripDropDownButtonNews.Text = "News"

        ' The ribbon: the documentor, help and about tabs with their bars, and the exit tab.
        Me.RibbonBarJobs.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemAddDirectoryAndSubDirectoriesRecursively, Me.ButtonItemRefreshDirectoryAndSubDirectoriesRecursively, Me.ButtonItemAddDirectory, Me.ButtonItemRefreshDirectory, Me.ButtonItemAddReports, Me.ButtonItemAddManualDirectory, Me.ButtonItemDeleteDirectoryAndSubDirectoriesWithSelection, Me.ButtonItemRefreshReport, Me.ButtonItemDeleteReport, Me.ButtonItemDeleteDirectory})
        Me.RibbonBarReportsAndSettings.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemReports, Me.ButtonItemConfigureSettings, Me.ButtonItemSave, Me.ButtonItemRun, Me.ButtonResetBatch, Me.ButtonItemDocumentorAutoEmailExecNow})
        Me.RibbonBarDebug.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemDebugOn, Me.ButtonItemDebugOff, Me.ButtonItemViewLogFile, Me.ButtonItemViewLogFileDirectory, Me.ButtonItemLast5LogFiles})
        Me.ribbonStyleCustomization.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.SliderItemDocumentor, Me.ColorPickerDropDownDocumentor})
        Me.RibbonBarHelp1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemDocumentation, Me.ButtonItemErrors, Me.ButtonItemMyReportWontRun, Me.ButtonItemMicrosoftODBCError})
        Me.RibbonBarTechSupport.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemHelpDesk, Me.ButtonItemKBForums, Me.ButtonItemAllKBs, Me.jnRRDSKB})
        Me.RibbonBarLinks.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemJNRRB, Me.ButtonItemTwitterUpdates, Me.ButtonItemOrderJNRRB, Me.ButtonItemDownloads})
        Me.RibbonBarLicensing.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemLicensingManager})
        Me.RibbonBarCompany.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemCompanyInfo})
        Me.RibbonBarAbout.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemAboutMireNia})
        ' The strips of the other documentor tasks (review, proofs, batch set-up): the window shows or hides them.
        Me.RibbonStrip_dW_VIEW.Items.Add(Me.ButtonItemViewPSR)
        Me.RibbonStrip_RR_MAINT.Items.Add(Me.ButtonItemUploadAllRecordsToProduction)
        Me.ButtonStripDocumentation.Items.Add(Me.ButtonItemEmulateDocX)
        Me.RibbonPanel1.Controls.AddRange(New Control() {Me.RibbonStrip_dW_VIEW, Me.RibbonStrip_PSR_VIEW, Me.RibbonStrip_Proofs, Me.RibbonStrip_DR_MGT, Me.RibbonStrip_RR_MAINT, Me.RibbonStrip_New_DR, Me.RibbonStrip_Copy_DR, Me.RibbonStrip_Rename_DR, Me.RibbonStrip_Delete_DR, Me.RibbonStrip_Edit_DW, Me.RibbonStripBatchMaint, Me.RibbonStripColumnBatchMaint, Me.ribbonStripBatchSetup, Me.RibbonStripMassEmailAllBatches})
        Me.RibbonPanel1.Controls.AddRange(New Control() {Me.ribbonStyleCustomization, Me.RibbonBarDebug, Me.RibbonBarReportsAndSettings, Me.RibbonBarJobs})
        Me.RibbonPanel2.Controls.AddRange(New Control() {Me.RibbonBarLinks, Me.RibbonBarTechSupport, Me.RibbonBarHelp1})
        Me.RibbonPanel4.Controls.AddRange(New Control() {Me.ButtonStripDocumentation, Me.RibbonBarAbout, Me.RibbonBarCompany, Me.RibbonBarLicensing})
        For Each oBar As Control In Me.RibbonPanel1.Controls
            oBar.Dock = DockStyle.Left
            oBar.AutoSize = True
        Next
        For Each oBar As Control In New Control() {Me.RibbonBarHelp1, Me.RibbonBarTechSupport, Me.RibbonBarLinks, Me.RibbonBarLicensing, Me.RibbonBarCompany, Me.RibbonBarAbout, Me.ButtonStripDocumentation}
            oBar.Dock = DockStyle.Left
            oBar.AutoSize = True
        Next
        Me.RibbonTabHOME.Panel = Me.RibbonPanel1
        Me.RibbonTabHelp.Panel = Me.RibbonPanel2
        Me.RibbonTabAbout.Panel = Me.RibbonPanel4
        Me.RibbonTabHOME.Checked = True
        Me.RibbonControl1.Controls.AddRange(New Control() {Me.RibbonPanel1, Me.RibbonPanel2, Me.RibbonPanel4})
        Me.RibbonControl1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.RibbonTabHOME, Me.RibbonTabHelp, Me.RibbonTabAbout, Me.RibbonTabExit})
        Me.RibbonControl1.Dock = DockStyle.Top
        Me.RibbonControl1.Height = 130
        Me.RibbonControl1.Name = "RibbonControl1"

        ' The left pane: the filter of the grid, the sign-on and the links.
        Me.ComboBoxExFieldNames.DropDownStyle = ComboBoxStyle.DropDownList
        Me.TextBoxXFilterFindValueOption.Text = "And with the filter"
        Me.TextBoxXFilterFindValueOption.Checked = True
        Me.ButtonReset.Text = "Reset"
        Me.CheckBoxHideSubReports.Text = "Hide subreports"
        Me.LabelRecordTotal.Text = ""
        Me.LabelRecordTotal.AutoSize = True
        Dim oFilter As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False}
        For Each oControl As Control In New Control() {New Label() With {.Text = "Column", .AutoSize = True}, Me.ComboBoxExFieldNames, New Label() With {.Text = "Columns to filter", .AutoSize = True}, Me.TextBoxXFilterColumns, New Label() With {.Text = "Find", .AutoSize = True}, Me.TextBoxXFilterFindValue, Me.TextBoxXFilterFindValueOption, Me.ButtonReset, Me.CheckBoxHideSubReports, Me.LabelRecordTotal}
            If Not TypeOf oControl Is Label Then oControl.Width = 200
            oFilter.Controls.Add(oControl)
        Next
        Me.GroupBoxSignOn.Text = "Sign On"
        Me.TextBoxPassword.UseSystemPasswordChar = True
        Me.ButtonLogon.Text = "Logon"
        Dim oSignOn As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False}
        For Each oControl As Control In New Control() {New Label() With {.Text = "User", .AutoSize = True}, Me.TextBoxPickListUserName, New Label() With {.Text = "Password", .AutoSize = True}, Me.TextBoxPassword, Me.ButtonLogon}
            If Not TypeOf oControl Is Label Then oControl.Width = 200
            oSignOn.Controls.Add(oControl)
        Next
        Me.GroupBoxSignOn.Dock = DockStyle.Fill
        Me.GroupBoxSignOn.Controls.Add(oSignOn)
        Me.PanelSignOn.Dock = DockStyle.Bottom
        Me.PanelSignOn.Height = 150
        Me.PanelSignOn.Controls.Add(Me.GroupBoxSignOn)
        Me.Label1.Text = "Batch"
        Me.Label2.Text = "Viewer"
        Me.Label3.Text = "Batch Web"
        Me.Label4.Text = "Batch Enterprise"
        Me.Label5.Text = "Editions"
        Me.LinkLabelJNRRB.Text = "Batch"
        Me.LinkLabelJNRRV.Text = "Viewer"
        Me.LinkLabelJNRRBW.Text = "Batch Web"
        Me.LinkLabelJNRRBES.Text = "Batch Enterprise"
        Dim oLinks As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False}
        oLinks.Controls.AddRange(New Control() {Me.Label5, Me.LinkLabelJNRRB, Me.LinkLabelJNRRV, Me.LinkLabelJNRRBW, Me.LinkLabelJNRRBES})
        For Each oLabel As Label In New Label() {Me.Label5, Me.LinkLabelJNRRB, Me.LinkLabelJNRRV, Me.LinkLabelJNRRBW, Me.LinkLabelJNRRBES}
            oLabel.AutoSize = True
        Next
        Me.PanelEx1.Dock = DockStyle.Bottom
        Me.PanelEx1.Height = 110
        Me.PanelEx1.Controls.Add(oLinks)
        Me.jnPanelExLeftSide.Dock = DockStyle.Left
        Me.jnPanelExLeftSide.Width = 230
        Me.jnPanelExLeftSide.Name = "jnPanelExLeftSide"
        Me.jnPanelExLeftSide.Controls.Add(oFilter)
        Me.jnPanelExLeftSide.Controls.Add(Me.PanelSignOn)
        Me.jnPanelExLeftSide.Controls.Add(Me.PanelEx1)

        ' The grid of documented reports, in the middle, with its context menu.
        Me.ContextMenuStripForDataGridJobs.Items.AddRange(New ToolStripItem() {Me.RefreshToolStripMenuItem, Me.ToolStripSeparator1, Me.CopyPathAndFileToolStripMenuItem, Me.CopyPathOnlyToolStripMenuItem, Me.CopyFileNameOnlyToolStripMenuItem, Me.ToolStripSeparator2, Me.QuickExportToolStripMenuItem, Me.ToolStripSeparator3, Me.RunReportsToolStripMenuItem, Me.DisplayStatusMessageToolStripMenuItem, Me.ToolStripSeparator4, Me.DeleteToolStripMenuItem})
        Me.jnDataGridView.Dock = DockStyle.Fill
        Me.jnDataGridView.Name = "jnDataGridView"
        Me.jnDataGridView.ReadOnly = True
        Me.jnDataGridView.AllowUserToAddRows = False
        Me.jnDataGridView.AllowUserToDeleteRows = False
        Me.jnDataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.jnDataGridView.MultiSelect = False
        Me.jnDataGridView.ContextMenuStrip = Me.ContextMenuStripForDataGridJobs
        Me.ListViewDocAll.View = View.Details
        Me.ListViewDocAll.Visible = False
        Me.ListViewDocAll.Name = "ListViewDocAll"
        Me.PanelBackground.Dock = DockStyle.Fill
        Me.PanelBackground.Controls.Add(Me.jnDataGridView)
        Me.PanelBackground.Controls.Add(Me.ListViewDocAll)

        ' The progress bar with the Cancel button of a documenting run, and the status bar.
        Me.jnProgressBarX1.Dock = DockStyle.Fill
        Me.jnProgressBarX1.Visible = False
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.Dock = DockStyle.Right
        Me.ButtonCancel.Width = 90
        Me.ButtonCancel.Visible = False
        Dim oProgress As New Panel() With {.Dock = DockStyle.Bottom, .Height = 24}
        oProgress.Controls.Add(Me.jnProgressBarX1)
        oProgress.Controls.Add(Me.ButtonCancel)
        Me.ContextMenuStripForLblStatus.Items.AddRange(New ToolStripItem() {Me.ShowPreviousToolStripMenuItem, Me.ShowNextToolStripMenuItem, Me.ToolStripMenuItem2, Me.HideToolStripMenuItem})
        Me.ToolStripDropDownButtonNews.DropDown = Me.ContextMenuStripForLblStatus
        Me.lblBarStatus.Text = "Ready"
        Me.barStatus.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblBarStatus, Me.LabelItemBeginSpace, Me.LabelItemEdition, Me.LabelItemEndSpace, Me.LabelItemUserIDLoggedIn, Me.LabelItemCustomerName, Me.LabelItemMachineTypeConRdpIcaOth})
        Me.barStatus.Dock = DockStyle.Bottom
        Me.barStatus.Name = "barStatus"
        Me.NotifyIconDocumentor.Text = "Report Documentor"
        Me.Timer1.Interval = 1000
        Me.FolderBrowserDialog1.ShowNewFolderButton = False

        Me.Controls.Add(Me.PanelBackground)
        Me.Controls.Add(Me.jnPanelExLeftSide)
        Me.Controls.Add(oProgress)
        Me.Controls.Add(Me.barStatus)
        Me.Controls.Add(Me.RibbonControl1)
        Me.ClientSize = New System.Drawing.Size(1200, 760)
        Me.KeyPreview = True
        Me.Name = "frmMAINDocumentor"
        Me.Text = "Report Documentor"
        Me.StartPosition = FormStartPosition.CenterScreen

        ' The handlers of the window, its ribbon, its grid and its menus.
        AddHandler Me.Load, AddressOf frmMAINDocumentor_Load
        AddHandler Me.ButtonLogon.Click, AddressOf ButtonLogon_Click
        AddHandler Me.ButtonCancel.Click, AddressOf ButtonCancel_Click
        AddHandler Me.ButtonItemAddDirectoryAndSubDirectoriesRecursively.Click, AddressOf ButtonItemAddDirectoryAndSubDirectoriesRecursively_Click
        AddHandler Me.ButtonItemRefreshDirectoryAndSubDirectoriesRecursively.Click, AddressOf ButtonItemRefreshDirectoryAndSubDirectoriesRecursively_Click
        AddHandler Me.ButtonItemAddDirectory.Click, AddressOf ButtonItemAddDirectory_Click
        AddHandler Me.ButtonItemRefreshDirectory.Click, AddressOf ButtonItemRefreshDirectory_Click
        AddHandler Me.ButtonItemAddReports.Click, AddressOf ButtonItemAddReports_Click
        AddHandler Me.ButtonItemAddManualDirectory.Click, AddressOf ButtonItemAddManualDirectory_Click
        AddHandler Me.ButtonItemDeleteDirectoryAndSubDirectoriesWithSelection.Click, AddressOf ButtonItemDeleteDirectoryAndSubDirectoriesWithPrompt_Click
        AddHandler Me.ButtonItemReports.Click, AddressOf ButtonItemReports_Click
        AddHandler Me.ButtonResetBatch.Click, AddressOf Reset_Click
        AddHandler Me.ButtonItemDebugOn.Click, AddressOf ButtonItemDebugOn_Click
        AddHandler Me.ButtonItemDebugOff.Click, AddressOf ButtonItemDebugOff_Click
        AddHandler Me.ButtonItemViewLogFile.Click, AddressOf ButtonItemViewLogFile_Click
        AddHandler Me.ButtonItemViewLogFileDirectory.Click, AddressOf ButtonItemViewLogFileDirectory_Click
        AddHandler Me.ButtonItemLast5LogFiles.Click, AddressOf ButtonItemLast5LogFiles_Click
        AddHandler Me.SliderItemDocumentor.ValueChanged, AddressOf SliderItem1_ValueChanged
        AddHandler Me.ColorPickerDropDownDocumentor.PopupOpen, AddressOf ColorPickerDropDown1_PopupOpen
        AddHandler Me.ColorPickerDropDownDocumentor.SelectedColorChanged, AddressOf ColorPickerDropDown1_SelectedColorChanged
        AddHandler Me.ButtonItemDocumentation.Click, AddressOf ButtonItemDocumentation_Click
        AddHandler Me.ButtonItemMyReportWontRun.Click, AddressOf ButtonItemMyReportWontRun_Click
        AddHandler Me.ButtonItemMicrosoftODBCError.Click, AddressOf ButtonItemMicrosoftODBCError_Click
        AddHandler Me.ButtonItemAllKBs.Click, AddressOf ButtonItemAllKBs_Click
        AddHandler Me.ButtonItemHelpDesk.Click, AddressOf ButtonItemHelpDesk_Click
        AddHandler Me.ButtonItemTwitterUpdates.Click, AddressOf ButtonItemTwitterUpdates_Click
        AddHandler Me.ButtonItemDownloads.Click, AddressOf ButtonItemDownloads_Click
        AddHandler Me.ButtonItemLicensingManager.Click, AddressOf ButtonItemLicensingManager_Click
        AddHandler Me.ButtonItemCompanyInfo.Click, AddressOf ButtonItemCompanyInfo_Click
        AddHandler Me.ComboBoxExFieldNames.SelectedIndexChanged, AddressOf ComboBoxExFieldNames_SelectedIndexChanged
        AddHandler Me.CheckBoxHideSubReports.CheckedChanged, AddressOf CheckBoxHideSubReports_CheckedChanged
        AddHandler Me.TextBoxXFilterFindValue.TextChanged, AddressOf TextBoxXFilterFindValue_TextChanged
        AddHandler Me.ButtonReset.Click, AddressOf ButtonReset_Click
        AddHandler Me.jnDataGridView.ColumnHeaderMouseClick, AddressOf jnDataGridViewXBatchJobList_ColumnHeaderMouseClick
        AddHandler Me.RefreshToolStripMenuItem.Click, AddressOf ButtonItemRefresh_Click
        AddHandler Me.CopyPathAndFileToolStripMenuItem.Click, AddressOf CopyPathAndFileToolStripMenuItem_Click
        AddHandler Me.CopyPathOnlyToolStripMenuItem.Click, AddressOf CopyPathOnlyToolStripMenuItem_Click
        AddHandler Me.CopyFileNameOnlyToolStripMenuItem.Click, AddressOf CopyFileNameOnlyToolStripMenuItem_Click
        AddHandler Me.QuickExportToolStripMenuItem.Click, AddressOf QuickExportToolStripMenuItem_Click
        AddHandler Me.RunReportsToolStripMenuItem.Click, AddressOf RunToolStripMenuItem_Click
        AddHandler Me.DisplayStatusMessageToolStripMenuItem.Click, AddressOf DisplayStatusMessageToolStripMenuItem_Click
        AddHandler Me.ShowPreviousToolStripMenuItem.Click, AddressOf ShowPreviousToolStripMenuItem_Click
        AddHandler Me.ShowNextToolStripMenuItem.Click, AddressOf ShowNextToolStripMenuItem_Click
        AddHandler Me.HideToolStripMenuItem.Click, AddressOf HideToolStripMenuItem_Click
        AddHandler Me.NotifyIconDocumentor.BalloonTipClicked, AddressOf NotifyIcon1_BalloonTipClicked
        AddHandler Me.Timer1.Tick, AddressOf Timer1_Tick
        AddHandler Me.SaveFileDialog1.FileOk, AddressOf SaveFileDialog1_FileOk

        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>The news button of the status bar: its drop-down (show previous/next, hide) opens where it is asked.</summary>
    Friend Class jnNewsDropDownButton
        Inherits ToolStripDropDownButton
        ''' <summary>
        ''' Overloads adds a Point version beside the inherited parameterless ShowDropDown.
        ''' ToolStripDropDown.Show(Point) treats the point as screen coordinates.
        ''' </summary>
        Public Overloads Sub ShowDropDown(ByVal ptLocation As Point)
            Me.DropDown.Show(ptLocation)
        End Sub
    End Class

End Class
