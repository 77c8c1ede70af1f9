' The Viewer window's designer code, which its designer files declare but do not hold: the controls the code uses, in
' a plain layout (the ribbon with its tabs and bars at the top; the folder tree on the left; the report search box and
' the report list in the middle; the data connection and record selection panes on the right; the status bar at the
' bottom). Each handler is wired by the Handles clause on its Sub.
Partial Public Class frmMAINViewer

    ' The same controls under the other names the window's code reads them by.
    Friend WithEvents ListView1 As DevComponents.DotNetBar.Controls.ListViewEx
    ''' <summary>
    ''' Set to ListViewExReportFileList only after that list is created, like every alias here; set
    ''' earlier it would stay Nothing. Handles clauses on this name and on ListView1 all subscribe
    ''' to the one list.
    ''' </summary>
    Friend WithEvents lstReports As DevComponents.DotNetBar.Controls.ListViewEx
    ''' <summary>
    ''' Holds MyTreeView, the two-column folder tree in the left bar.
    ''' </summary>
    Friend WithEvents treeFiles As DevComponents.AdvTree.AdvTree
    Friend WithEvents OverrideDSNToolStripMenuItem As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents OverrideDatabaseDSNToolStripMenuItem As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents TxtDSN As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TxtDatabase As DevComponents.DotNetBar.Controls.TextBoxX

    ' Controls the code uses that no designer file declared.
    Friend WithEvents UseLogonTableToolStripMenuItem1 As DevComponents.DotNetBar.Controls.CheckBoxX
    ''' <summary>
    ''' CheckOnClick flips Checked on each click; the item sits in the report list's context menu.
    ''' </summary>
    Friend WithEvents RunReportPrintOnlyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CboDBAccess As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboCurGroup As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ColumnHeaderFileListComments As System.Windows.Forms.ColumnHeader
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    ''' <summary>
    ''' Holds StyleManagerViewer, as StyleManager1 does, so changes through either name reach the
    ''' one manager.
    ''' </summary>
    Friend WithEvents StyleManagerAmbient1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents pbProgress As DevComponents.DotNetBar.Controls.ProgressBarX
    ''' <summary>
    ''' Holds Timer1 at 1000 ms; nothing here starts it, so it stays stopped until it is enabled.
    ''' </summary>
    Friend WithEvents TimerStatus As System.Windows.Forms.Timer
    Friend WithEvents NotifyMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SuperTabscheduledReports As System.Windows.Forms.Control
    ''' <summary>
    ''' Created hidden, as the last item of the Reports bar, after its separator.
    ''' </summary>
    Friend WithEvents ButtonItemReportTags As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemReportTagsSeparator As DevComponents.DotNetBar.LabelItem
    ' The scheduled reports tab of another program's window: the Viewer has none, so it stays hidden.
    Friend WithEvents tabcontrolSched As System.Windows.Forms.Control

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ButtonAdvanced = New DevComponents.DotNetBar.ButtonX()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonItemViewLogFileDirectory = New DevComponents.DotNetBar.ButtonItem()
        Me.PanelLogo = New System.Windows.Forms.Panel()
        Me.ReflectionImagejnRRVLogoImage = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.ColumnHeaderComments = New System.Windows.Forms.ColumnHeader()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CreateShortcutOnDesktopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextBoxSearchForReport = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonLanguage = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemLast5LogFiles = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemXREFLogFile = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemMireNiaDataFolder = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemHelpLicensing = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemFavorites = New DevComponents.DotNetBar.ButtonItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddToFavoritesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RibbonControl1 = New DevComponents.DotNetBar.RibbonControl()
        Me.RibbonPanel2 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarHelp1 = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonPanel1 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBarViewer = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonTabHOME = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonTabHelp = New DevComponents.DotNetBar.RibbonTabItem()
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer2 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer3 = New DevComponents.DotNetBar.ItemContainer()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem5 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem6 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem7 = New DevComponents.DotNetBar.ButtonItem()
        Me.GalleryContainer1 = New DevComponents.DotNetBar.GalleryContainer()
        Me.labelItem8 = New DevComponents.DotNetBar.LabelItem()
        Me.ButtonItem8 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem9 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem10 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem11 = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer4 = New DevComponents.DotNetBar.ItemContainer()
        Me.ButtonItem12 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem13 = New DevComponents.DotNetBar.ButtonItem()
        Me.QatCustomizeItem1 = New DevComponents.DotNetBar.QatCustomizeItem()
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip(Me.components)
        Me.ButtonItemViewReportSavedData = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemViewReport = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemReportInformation = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemDocumentation = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemErrors = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemMyReportWontRun = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemMicrosoftODBCError = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarTechSupport = New DevComponents.DotNetBar.RibbonBar()
        Me.ButtonItemHelpDesk = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemKBForums = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemAllKBs = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarDebug = New DevComponents.DotNetBar.RibbonBar()
        Me.ButtonItemDebugging = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemDebugOn = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemDebugOff = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanel4 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonTabAbout = New DevComponents.DotNetBar.RibbonTabItem()
        Me.NotifyIconViewer = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.jnStartButton = New DevComponents.DotNetBar.Office2007StartButton()
        Me.ItemContainer6 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer7 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer8 = New DevComponents.DotNetBar.ItemContainer()
        Me.ButtonItem14 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem16 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem17 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem18 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem19 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem20 = New DevComponents.DotNetBar.ButtonItem()
        Me.GalleryContainer2 = New DevComponents.DotNetBar.GalleryContainer()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.ButtonItem21 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem22 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem23 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem24 = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer9 = New DevComponents.DotNetBar.ItemContainer()
        Me.ButtonItem25 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem26 = New DevComponents.DotNetBar.ButtonItem()
        Me.ContextMenuStripForReports = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ViewReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStripForLblStatus = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowPreviousToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowNextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ViewReportSavedDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RibbonTabExit = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonBarLicensing = New DevComponents.DotNetBar.RibbonBar()
        Me.ButtonItemLicensingManager = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarLinks = New DevComponents.DotNetBar.RibbonBar()
        Me.ButtonItemJNRRB = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemTwitterUpdates = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemOrderJNRRB = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemDownloads = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBarCompany = New DevComponents.DotNetBar.RibbonBar()
        Me.ButtonItemCompanyInfo = New DevComponents.DotNetBar.ButtonItem()
        Me.DotNetBarManager1 = New DevComponents.DotNetBar.DotNetBarManager(Me.components)
        Me.DockSite4 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite1 = New DevComponents.DotNetBar.DockSite()
        Me.BarLeftBrowse = New DevComponents.DotNetBar.Bar()
        Me.PanelDockContainerLeft = New DevComponents.DotNetBar.PanelDockContainer()
        Me.DockContainerLeft = New DevComponents.DotNetBar.DockContainerItem()
        Me.PanelExMiddleReportList = New DevComponents.DotNetBar.PanelEx()
        Me.DockSite2 = New DevComponents.DotNetBar.DockSite()
        Me.BarRightDataConnection = New DevComponents.DotNetBar.Bar()
        Me.PanelDockContainerRight = New DevComponents.DotNetBar.PanelDockContainer()
        Me.DockContainerRight = New DevComponents.DotNetBar.DockContainerItem()
        Me.DockSite3 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite5 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite6 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite7 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite8 = New DevComponents.DotNetBar.DockSite()
        Me.CheckBoxNoSecurity = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.MyTreeView = New DevComponents.AdvTree.AdvTree()
        Me.columnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.columnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.elementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.ButtonItemCloseAndExit = New DevComponents.DotNetBar.ButtonItem()
        Me.ListViewExReportFileList = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ColumnHeaderFileName = New System.Windows.Forms.ColumnHeader()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReportInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBoxSecurity = New System.Windows.Forms.GroupBox()
        Me.CheckBoxOverrideDatabase = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxOverrideDSN = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TextBoxOverrideDatabase = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ComboBoxOverrideDSN = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TextBoxPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxUserID = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelPassword = New DevComponents.DotNetBar.LabelX()
        Me.LabelID = New DevComponents.DotNetBar.LabelX()
        Me.StyleManagerViewer = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.BarBottomRecordSelection = New DevComponents.DotNetBar.Bar()
        Me.PanelDockContainer1 = New DevComponents.DotNetBar.PanelDockContainer()
        Me.DockContainerBottomRecordSelection = New DevComponents.DotNetBar.DockContainerItem()
        Me.PanelExBottomStatus = New DevComponents.DotNetBar.PanelEx()
        Me.TextBoxRecordSelection = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonRecordSelection = New DevComponents.DotNetBar.ButtonX()
        Me.BarBottomStatusBar = New DevComponents.DotNetBar.Bar()
        Me.lblBarStatus = New DevComponents.DotNetBar.LabelItem()
        Me.ItemContainer10 = New DevComponents.DotNetBar.ItemContainer()
        Me.SliderItemViewer = New DevComponents.DotNetBar.SliderItem()
        Me.ColorPickerDropDownViewer = New DevComponents.DotNetBar.ColorPickerDropDown()
        Me.GroupBoxStatusBar = New System.Windows.Forms.GroupBox()
        Me.ProgressBarViewer = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.CheckBoxUseRecordSelection = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ButtonResetViewer = New DevComponents.DotNetBar.ButtonItem()
        Me.LabelItemMachineTypeConRdpIcaOth = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItemEdition = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItemBeginSpace = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItemEndSpace = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItemUserIDLoggedIn = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItemCustomerName = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItem5 = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItem2 = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItem3 = New DevComponents.DotNetBar.LabelItem()
        Me.ButtonItemViewLogFile = New DevComponents.DotNetBar.ButtonItem()

        Me.UseLogonTableToolStripMenuItem1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.RunReportPrintOnlyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CboDBAccess = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboCurGroup = New DevComponents.DotNetBar.Controls.ComboBoxEx()

        ' The other names of the same controls.
        Me.ListView1 = Me.ListViewExReportFileList
        Me.lstReports = Me.ListViewExReportFileList
        Me.treeFiles = Me.MyTreeView
        Me.OverrideDSNToolStripMenuItem = Me.CheckBoxOverrideDSN
        Me.OverrideDatabaseDSNToolStripMenuItem = Me.CheckBoxOverrideDatabase
        Me.TxtDSN = Me.ComboBoxOverrideDSN
        Me.TxtDatabase = Me.TextBoxOverrideDatabase
        Me.ColumnHeaderFileListComments = Me.ColumnHeaderComments
        Me.NotifyIcon1 = Me.NotifyIconViewer
        Me.StyleManager1 = Me.StyleManagerViewer
        Me.StyleManagerAmbient1 = Me.StyleManagerViewer
        Me.pbProgress = Me.ProgressBarViewer
        Me.TimerStatus = Me.Timer1
        Me.NotifyMenu = Me.ContextMenuStripForLblStatus
        Me.SuperTabscheduledReports = Me.PanelExMiddleReportList
        Me.ButtonItemReportTags = New DevComponents.DotNetBar.ButtonItem() With {.Name = "ButtonItemReportTags", .Text = "Report Tags", .Visible = False}
        Me.ButtonItemReportTagsSeparator = New DevComponents.DotNetBar.LabelItem() With {.Name = "ButtonItemReportTagsSeparator", .Visible = False}
        Me.tabcontrolSched = New System.Windows.Forms.Control() With {.Name = "tabcontrolSched", .Visible = False, .Enabled = False}

        Me.SuspendLayout()

        ' Texts of the tabs, bars and buttons.
        Me.RibbonTabHOME.Text = "Viewer"
        Me.RibbonTabHelp.Text = "Help"
        Me.RibbonTabAbout.Text = "About"
        Me.RibbonTabExit.Text = "Exit"
        Me.RibbonBarViewer.Text = "Reports"
        Me.RibbonBarDebug.Text = "Debug"
        Me.RibbonBarHelp1.Text = "Help"
        Me.RibbonBarTechSupport.Text = "Support"
        Me.RibbonBarLinks.Text = "Links"
        Me.RibbonBarCompany.Text = "Company"
        Me.RibbonBarLicensing.Text = "Licensing"
        Me.ButtonItemViewReport.Text = "View Report"
        Me.ButtonItemViewReportSavedData.Text = "View Saved Data"
        Me.ButtonItemReportInformation.Text = "Report Information"
        Me.ButtonItemFavorites.Text = "Favorites"
        Me.ButtonLanguage.Text = "Language"
        Me.ButtonResetViewer.Text = "Reset"
        Me.ButtonItemDebugging.Text = "Debugging"
        Me.ButtonItemDebugOn.Text = "Debug On"
        Me.ButtonItemDebugOff.Text = "Debug Off"
        Me.ButtonItemViewLogFile.Text = "View Log"
        Me.ButtonItemViewLogFileDirectory.Text = "Log Folder"
        Me.ButtonItemLast5LogFiles.Text = "Last 5 Logs"
        Me.ButtonItemXREFLogFile.Text = "XREF Log"
        Me.ButtonItemMireNiaDataFolder.Text = "Data Folder"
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
        Me.ButtonItemCloseAndExit.Text = "Close and Exit"
        Me.ColorPickerDropDownViewer.Text = "Colour"
        Me.SliderItemViewer.Text = "Style"
        Me.ViewReportToolStripMenuItem.Text = "View Report"
        Me.ViewReportSavedDataToolStripMenuItem.Text = "View Saved Data"
        Me.ReportInformationToolStripMenuItem.Text = "Report Information"
        Me.AddToFavoritesToolStripMenuItem.Text = "Add to Favorites"
        Me.CreateShortcutOnDesktopToolStripMenuItem.Text = "Create Shortcut on Desktop"
        Me.RunReportPrintOnlyToolStripMenuItem.Text = "Print Only"
        Me.RunReportPrintOnlyToolStripMenuItem.CheckOnClick = True
        Me.ShowPreviousToolStripMenuItem.Text = "Show Previous"
        Me.ShowNextToolStripMenuItem.Text = "Show Next"
        Me.HideToolStripMenuItem.Text = "Hide"

        ' The ribbon: the viewer, help and about tabs with their bars, and the exit tab.
        Me.RibbonBarViewer.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemViewReport, Me.ButtonItemViewReportSavedData, Me.ButtonItemReportInformation, Me.ButtonItemFavorites, Me.ButtonLanguage, Me.ButtonResetViewer, Me.SliderItemViewer, Me.ColorPickerDropDownViewer, Me.ButtonItemReportTagsSeparator, Me.ButtonItemReportTags})
        Me.RibbonBarDebug.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemDebugOn, Me.ButtonItemDebugOff, Me.ButtonItemViewLogFile, Me.ButtonItemViewLogFileDirectory, Me.ButtonItemLast5LogFiles, Me.ButtonItemXREFLogFile, Me.ButtonItemMireNiaDataFolder, Me.ButtonItemCloseAndExit})
        Me.RibbonBarHelp1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemDocumentation, Me.ButtonItemErrors, Me.ButtonItemMyReportWontRun, Me.ButtonItemMicrosoftODBCError})
        Me.RibbonBarTechSupport.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemHelpDesk, Me.ButtonItemKBForums, Me.ButtonItemAllKBs})
        Me.RibbonBarLinks.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemJNRRB, Me.ButtonItemTwitterUpdates, Me.ButtonItemOrderJNRRB, Me.ButtonItemDownloads})
        Me.RibbonBarCompany.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemCompanyInfo})
        Me.RibbonBarLicensing.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemLicensingManager, Me.ButtonItemHelpLicensing})
        Me.RibbonPanel1.Controls.AddRange(New Control() {Me.RibbonBarDebug, Me.RibbonBarViewer})
        Me.RibbonPanel2.Controls.AddRange(New Control() {Me.RibbonBarLinks, Me.RibbonBarTechSupport, Me.RibbonBarHelp1})
        Me.RibbonPanel4.Controls.AddRange(New Control() {Me.RibbonBarLicensing, Me.RibbonBarCompany})
        For Each oBar As DevComponents.DotNetBar.RibbonBar In New DevComponents.DotNetBar.RibbonBar() {Me.RibbonBarViewer, Me.RibbonBarDebug, Me.RibbonBarHelp1, Me.RibbonBarTechSupport, Me.RibbonBarLinks, Me.RibbonBarCompany, Me.RibbonBarLicensing}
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

        ' The folder tree on the left.
        Me.columnHeader1.Text = "Folder"
        Me.columnHeader2.Text = "Type"
        Me.MyTreeView.Columns.Add(Me.columnHeader1)
        Me.MyTreeView.Columns.Add(Me.columnHeader2)
        Me.MyTreeView.Dock = DockStyle.Fill
        Me.MyTreeView.Name = "MyTreeView"
        Me.MyTreeView.ImageList = Me.ImageList1
        Me.BarLeftBrowse.Text = "Folders"
        Me.BarLeftBrowse.Dock = DockStyle.Left
        Me.BarLeftBrowse.Width = 320
        Me.DockContainerLeft.Text = "Folders"
        Me.PanelDockContainerLeft.Controls.Add(Me.MyTreeView)
        Me.DockContainerLeft.Control = Me.PanelDockContainerLeft
        Me.BarLeftBrowse.Controls.Add(Me.PanelDockContainerLeft)
        Me.BarLeftBrowse.Items.Add(Me.DockContainerLeft)

        ' The report search box and the report list in the middle.
        Me.ColumnHeaderFileName.Text = "Report"
        Me.ColumnHeaderFileName.Width = 360
        Me.ColumnHeaderComments.Text = "Comments"
        Me.ColumnHeaderComments.Width = 300
        Me.ListViewExReportFileList.Columns.AddRange(New ColumnHeader() {Me.ColumnHeaderFileName, Me.ColumnHeaderComments})
        Me.ListViewExReportFileList.View = View.Details
        Me.ListViewExReportFileList.FullRowSelect = True
        Me.ListViewExReportFileList.MultiSelect = False
        Me.ListViewExReportFileList.HideSelection = False
        Me.ListViewExReportFileList.Dock = DockStyle.Fill
        Me.ListViewExReportFileList.Name = "ListViewExReportFileList"
        Me.ListViewExReportFileList.SmallImageList = Me.ImageList1
        Me.ListViewExReportFileList.ContextMenuStrip = Me.ContextMenuStripForReports
        Me.TextBoxSearchForReport.Dock = DockStyle.Top
        Me.TextBoxSearchForReport.Name = "TextBoxSearchForReport"
        Me.ComboCurGroup.Dock = DockStyle.Top
        Me.ComboCurGroup.Visible = False
        Me.PanelExMiddleReportList.Dock = DockStyle.Fill
        Me.PanelExMiddleReportList.Controls.Add(Me.ListViewExReportFileList)
        Me.PanelExMiddleReportList.Controls.Add(Me.ComboCurGroup)
        Me.PanelExMiddleReportList.Controls.Add(Me.TextBoxSearchForReport)

        ' The data connection pane on the right: logon, DSN and database overrides.
        Me.GroupBoxSecurity.Text = "Data Connection"
        Me.LabelID.Text = "User ID"
        Me.LabelPassword.Text = "Password"
        Me.TextBoxPassword.UseSystemPasswordChar = True
        Me.CheckBoxNoSecurity.Text = "No security"
        Me.UseLogonTableToolStripMenuItem1.Text = "Use logon table"
        Me.CheckBoxOverrideDSN.Text = "Override DSN"
        Me.CheckBoxOverrideDatabase.Text = "Override database"
        Me.ButtonAdvanced.Text = "Advanced..."
        Me.CboDBAccess.Visible = False
        Dim oConnection As New FlowLayoutPanel()
        oConnection.Dock = DockStyle.Fill
        oConnection.FlowDirection = FlowDirection.TopDown
        oConnection.WrapContents = False
        For Each oControl As Control In New Control() {Me.LabelID, Me.TextBoxUserID, Me.LabelPassword, Me.TextBoxPassword, Me.CheckBoxNoSecurity, Me.UseLogonTableToolStripMenuItem1, Me.CheckBoxOverrideDSN, Me.ComboBoxOverrideDSN, Me.CheckBoxOverrideDatabase, Me.TextBoxOverrideDatabase, Me.ButtonAdvanced, Me.CboDBAccess}
            oControl.Width = 200
            oConnection.Controls.Add(oControl)
        Next
        Me.GroupBoxSecurity.Dock = DockStyle.Fill
        Me.GroupBoxSecurity.Controls.Add(oConnection)
        Me.BarRightDataConnection.Text = "Data Connection"
        Me.BarRightDataConnection.Dock = DockStyle.Right
        Me.BarRightDataConnection.Width = 230
        Me.DockContainerRight.Text = "Data Connection"
        Me.PanelDockContainerRight.Controls.Add(Me.GroupBoxSecurity)
        Me.DockContainerRight.Control = Me.PanelDockContainerRight
        Me.BarRightDataConnection.Controls.Add(Me.PanelDockContainerRight)
        Me.BarRightDataConnection.Items.Add(Me.DockContainerRight)

        ' The record selection bar under the list.
        Me.CheckBoxUseRecordSelection.Text = "Record selection"
        Me.CheckBoxUseRecordSelection.Dock = DockStyle.Left
        Me.CheckBoxUseRecordSelection.Width = 130
        Me.TextBoxRecordSelection.Dock = DockStyle.Fill
        Me.ButtonRecordSelection.Text = "..."
        Me.ButtonRecordSelection.Dock = DockStyle.Right
        Me.ButtonRecordSelection.Width = 40
        Me.BarBottomRecordSelection.Dock = DockStyle.Bottom
        Me.BarBottomRecordSelection.Height = 28
        Me.BarBottomRecordSelection.Controls.AddRange(New Control() {Me.TextBoxRecordSelection, Me.ButtonRecordSelection, Me.CheckBoxUseRecordSelection})

        ' The status bar and the progress bar.
        Me.BarBottomStatusBar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblBarStatus, Me.LabelItemBeginSpace, Me.LabelItemEdition, Me.LabelItemEndSpace, Me.LabelItemUserIDLoggedIn, Me.LabelItemCustomerName, Me.LabelItemMachineTypeConRdpIcaOth, Me.LabelItem1, Me.LabelItem2})
        Me.BarBottomStatusBar.Dock = DockStyle.Bottom
        Me.BarBottomStatusBar.Name = "BarBottomStatusBar"
        Me.lblBarStatus.Text = "Ready"
        Me.ProgressBarViewer.Dock = DockStyle.Bottom
        Me.ProgressBarViewer.Height = 12

        Me.ContextMenuStripForReports.Items.AddRange(New ToolStripItem() {Me.ViewReportToolStripMenuItem, Me.ViewReportSavedDataToolStripMenuItem, Me.ToolStripSeparator1, Me.ReportInformationToolStripMenuItem, Me.RunReportPrintOnlyToolStripMenuItem, Me.ToolStripSeparator2, Me.AddToFavoritesToolStripMenuItem, Me.CreateShortcutOnDesktopToolStripMenuItem})
        Me.ContextMenuStripForLblStatus.Items.AddRange(New ToolStripItem() {Me.ShowPreviousToolStripMenuItem, Me.ShowNextToolStripMenuItem, Me.HideToolStripMenuItem})
        Me.NotifyIconViewer.Text = "Report Viewer"
        Me.Timer1.Interval = 1000

        Me.Controls.Add(Me.PanelExMiddleReportList)
        Me.Controls.Add(Me.BarRightDataConnection)
        Me.Controls.Add(Me.BarLeftBrowse)
        Me.Controls.Add(Me.BarBottomRecordSelection)
        Me.Controls.Add(Me.ProgressBarViewer)
        Me.Controls.Add(Me.BarBottomStatusBar)
        Me.Controls.Add(Me.RibbonControl1)
        Me.ClientSize = New System.Drawing.Size(1200, 760)
        Me.KeyPreview = True
        Me.Name = "frmMAINViewer"
        Me.Text = "Report Viewer"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
