' The Master console's designer code, which its designer files declare but do not hold: the controls the code uses, in
' a plain layout (the ribbon with its Home, Enterprise Viewer, Global Monitoring, Passwords and About tabs at the top;
' the sign-on pane and the task log in the middle, with the message line and progress bar under the log; the status bar
' at the bottom). The handlers are wired at the end of InitializeComponent.
Partial Public Class frmMAINMireNiaMaster

    ' The same controls under the other names the console's code reads them by.
    Friend WithEvents txtLogonPassword As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' Points to the same object as ButtonItemAdminDefineReports once InitializeComponent runs, so
    ''' enabling it by either name changes the one Enterprise Viewer button.
    ''' </summary>
    Friend WithEvents ButtonItemDefineEnterpriseReports As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' Same object as ButtonItemAdminPassword on the Passwords tab.
    ''' </summary>
    Friend WithEvents ButtonAdministrator As DevComponents.DotNetBar.ButtonItem

    ' Controls the code uses that no designer file declared.
    Friend WithEvents RichTextBoxLog As System.Windows.Forms.RichTextBox
    Friend WithEvents LabelLog As System.Windows.Forms.Label
    ''' <summary>
    ''' Sits on the Home tab and holds only the settings and viewer-settings buttons.
    ''' </summary>
    Friend WithEvents RibbonBarAdministration As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ButtonItemAdminAppSettings As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemViewerSettings As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' Switched on and off by jnEnableInterface and jnDisableInterface together with the other
    ''' admin buttons.
    ''' </summary>
    Friend WithEvents ButtonItemAdminBusinessInfo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemOrganizationDataModel As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemLicensingRegistration As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemEventsTable As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemResults As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemTrackingLogs As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' Added to the background panel but starts hidden.
    ''' </summary>
    Friend WithEvents panelSearchCurrentFiles As System.Windows.Forms.Panel
    Friend WithEvents panelSearchCurrentFilesResults As System.Windows.Forms.Panel
    Friend WithEvents panelLeftReverseSearchList As System.Windows.Forms.Panel
    ' The progress bar and message line that the admin lists update on the main window (frmMain), which finds them by
    ' late binding: they are Public.
    Public WithEvents JnProgressBarUpdatePercent As DevComponents.DotNetBar.Controls.ProgressBarX
    ''' <summary>
    ''' Fills the rest of that strip and starts empty.
    ''' </summary>
    Public WithEvents JnLabelReportRunnerStartup As jnWindowsControlsLibrary.jnLabelControl

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RibbonControl1 = New DevComponents.DotNetBar.RibbonControl()
        Me.RibbonPanelHome = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonPanelEnterpriseViewer = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonPanelGlobalMonitoring = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonPanelPasswords = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonPanelAbout = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonTabHOME = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonTabEnterpriseViewer = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonTabGlobalMonitoring = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonTabPasswords = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonTabAbout = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonBarViewer = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarAdministration = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarEnterpriseViewer = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarGlobalMonitoring = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarPasswords = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarLinks = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBarCompany = New DevComponents.DotNetBar.RibbonBar()
        Me.ButtonItemLaunchJNRRB = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemLaunchJNRRV = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemLaunchJNRRD = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemCloseAndExit = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemAdminAppSettings = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemViewerSettings = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemAdminBusinessInfo = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemOrganizationDataModel = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemLicensingRegistration = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemEventsTable = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemResults = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemTrackingLogs = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemAdminDefineReports = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemAdminDefineUsers = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemAdminConfigureSQL = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemGlobalMonitoring = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemGMMonitor = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemGMReports = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemAdminPassword = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemBatchPassword = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemDocumentorPassword = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemJNRRWebsite = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemTwitterUpdates = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemOrderMireNia = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemDownloads = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItemCompanyInfo = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonResetViewer = New DevComponents.DotNetBar.ButtonItem()
        Me.SliderItemViewer = New DevComponents.DotNetBar.SliderItem()
        Me.ColorPickerDropDownViewer = New DevComponents.DotNetBar.ColorPickerDropDown()
        Me.jnStartButton = New DevComponents.DotNetBar.Office2007StartButton()
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer2 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer3 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer4 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer6 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer7 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer8 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer9 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer10 = New DevComponents.DotNetBar.ItemContainer()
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
        Me.StyleManagerMireNiaMaster = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.PanelBackgroundColor = New System.Windows.Forms.Panel()
        Me.ReflectionImageMireNiaAdmin = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.PanelSignOn = New System.Windows.Forms.Panel()
        Me.GroupBoxSignOn = New System.Windows.Forms.GroupBox()
        Me.TextBoxPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonLogon = New DevComponents.DotNetBar.ButtonX()
        Me.RichTextBoxLog = New System.Windows.Forms.RichTextBox()
        Me.LabelLog = New System.Windows.Forms.Label()
        Me.panelSearchCurrentFiles = New System.Windows.Forms.Panel()
        Me.panelSearchCurrentFilesResults = New System.Windows.Forms.Panel()
        Me.panelLeftReverseSearchList = New System.Windows.Forms.Panel()
        Me.JnProgressBarUpdatePercent = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.JnLabelReportRunnerStartup = New jnWindowsControlsLibrary.jnLabelControl()
        Me.BarBottomStatusBar = New DevComponents.DotNetBar.Bar()
        Me.lblBarStatus = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItemBeginSpace = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItemEdition = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItemEndSpace = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItemUserIDLoggedIn = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItemCustomerName = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItemMachineTypeConRdpIcaOth = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItem2 = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItem3 = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItem5 = New DevComponents.DotNetBar.LabelItem()
        Me.ContextMenuStripForReports = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ViewReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewReportSavedDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenuStripForLblStatus = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowPreviousToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowNextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        ' The other names of the same controls.
        Me.txtLogonPassword = Me.TextBoxPassword
        Me.ButtonItemDefineEnterpriseReports = Me.ButtonItemAdminDefineReports
        Me.ButtonAdministrator = Me.ButtonItemAdminPassword
        Me.SuspendLayout()

        ' Texts of the tabs, bars and buttons.
        Me.RibbonTabHOME.Text = "Home"
        Me.RibbonTabEnterpriseViewer.Text = "Enterprise Viewer"
        Me.RibbonTabGlobalMonitoring.Text = "Global Monitoring"
        Me.RibbonTabPasswords.Text = "Passwords"
        Me.RibbonTabAbout.Text = "About"
        Me.RibbonBarViewer.Text = "Editions"
        Me.RibbonBarAdministration.Text = "Administration"
        Me.RibbonBarEnterpriseViewer.Text = "Enterprise Viewer"
        Me.RibbonBarGlobalMonitoring.Text = "Global Monitoring"
        Me.RibbonBarPasswords.Text = "Passwords"
        Me.RibbonBarLinks.Text = "Links"
        Me.RibbonBarCompany.Text = "Company"
        Me.ButtonItemLaunchJNRRB.Text = "Batch"
        Me.ButtonItemLaunchJNRRV.Text = "Viewer"
        Me.ButtonItemLaunchJNRRD.Text = "Documentor"
        Me.ButtonItemCloseAndExit.Text = "Close and Exit"
        Me.ButtonItemAdminAppSettings.Text = "Options and Settings"
        Me.ButtonItemViewerSettings.Text = "Viewer Settings"
        Me.ButtonItemAdminBusinessInfo.Text = "Business Info"
        Me.ButtonItemOrganizationDataModel.Text = "Data Model"
        Me.ButtonItemLicensingRegistration.Text = "Licensing"
        Me.ButtonItemEventsTable.Text = "Events"
        Me.ButtonItemResults.Text = "Results"
        Me.ButtonItemTrackingLogs.Text = "Tracking Logs"
        Me.ButtonItemAdminDefineReports.Text = "Define Reports"
        Me.ButtonItemAdminDefineUsers.Text = "Define Users"
        Me.ButtonItemAdminConfigureSQL.Text = "Configure SQL"
        Me.ButtonItemGlobalMonitoring.Text = "Global Monitoring Setup"
        Me.ButtonItemGMMonitor.Text = "Dashboard"
        Me.ButtonItemGMReports.Text = "Monitoring Reports"
        Me.ButtonItemAdminPassword.Text = "Administrator"
        Me.ButtonItemBatchPassword.Text = "Batch"
        Me.ButtonItemDocumentorPassword.Text = "Documentor"
        Me.ButtonItemJNRRWebsite.Text = "Website"
        Me.ButtonItemTwitterUpdates.Text = "Updates"
        Me.ButtonItemOrderMireNia.Text = "Order"
        Me.ButtonItemDownloads.Text = "Downloads"
        Me.ButtonItemCompanyInfo.Text = "Company"
        Me.ButtonResetViewer.Text = "Reset"
        Me.SliderItemViewer.Text = "Style"
        Me.ColorPickerDropDownViewer.Text = "Colour"
        Me.ViewReportToolStripMenuItem.Text = "View Report"
        Me.ViewReportSavedDataToolStripMenuItem.Text = "View Saved Data"
        Me.ReportInformationToolStripMenuItem.Text = "Report Information"
        Me.ShowPreviousToolStripMenuItem.Text = "Show Previous"
        Me.ShowNextToolStripMenuItem.Text = "Show Next"
        Me.HideToolStripMenuItem.Text = "Hide"

        ' The ribbon.
        Me.RibbonBarViewer.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemLaunchJNRRB, Me.ButtonItemLaunchJNRRV, Me.ButtonItemLaunchJNRRD, Me.ButtonItemCloseAndExit})
        Me.RibbonBarAdministration.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemAdminAppSettings, Me.ButtonItemViewerSettings})
        Me.RibbonBarEnterpriseViewer.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemAdminDefineReports, Me.ButtonItemAdminDefineUsers, Me.ButtonItemAdminConfigureSQL})
        Me.RibbonBarGlobalMonitoring.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemGlobalMonitoring, Me.ButtonItemGMMonitor, Me.ButtonItemGMReports})
        Me.RibbonBarPasswords.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemAdminPassword, Me.ButtonItemBatchPassword, Me.ButtonItemDocumentorPassword})
        Me.RibbonBarLinks.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemJNRRWebsite, Me.ButtonItemTwitterUpdates, Me.ButtonItemOrderMireNia, Me.ButtonItemDownloads})
        Me.RibbonBarCompany.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItemCompanyInfo, Me.SliderItemViewer, Me.ColorPickerDropDownViewer, Me.ButtonResetViewer})
        Me.RibbonPanelHome.Controls.AddRange(New Control() {Me.RibbonBarAdministration, Me.RibbonBarViewer})
        Me.RibbonPanelEnterpriseViewer.Controls.Add(Me.RibbonBarEnterpriseViewer)
        Me.RibbonPanelGlobalMonitoring.Controls.Add(Me.RibbonBarGlobalMonitoring)
        Me.RibbonPanelPasswords.Controls.Add(Me.RibbonBarPasswords)
        Me.RibbonPanelAbout.Controls.AddRange(New Control() {Me.RibbonBarCompany, Me.RibbonBarLinks})
        For Each oBar As DevComponents.DotNetBar.RibbonBar In New DevComponents.DotNetBar.RibbonBar() {Me.RibbonBarViewer, Me.RibbonBarAdministration, Me.RibbonBarEnterpriseViewer, Me.RibbonBarGlobalMonitoring, Me.RibbonBarPasswords, Me.RibbonBarLinks, Me.RibbonBarCompany}
            oBar.Dock = DockStyle.Left
            oBar.AutoSize = True
        Next
        Me.RibbonTabHOME.Panel = Me.RibbonPanelHome
        Me.RibbonTabEnterpriseViewer.Panel = Me.RibbonPanelEnterpriseViewer
        Me.RibbonTabGlobalMonitoring.Panel = Me.RibbonPanelGlobalMonitoring
        Me.RibbonTabPasswords.Panel = Me.RibbonPanelPasswords
        Me.RibbonTabAbout.Panel = Me.RibbonPanelAbout
        Me.RibbonTabHOME.Checked = True
        Me.RibbonControl1.Controls.AddRange(New Control() {Me.RibbonPanelHome, Me.RibbonPanelEnterpriseViewer, Me.RibbonPanelGlobalMonitoring, Me.RibbonPanelPasswords, Me.RibbonPanelAbout})
        Me.RibbonControl1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.RibbonTabHOME, Me.RibbonTabEnterpriseViewer, Me.RibbonTabGlobalMonitoring, Me.RibbonTabPasswords, Me.RibbonTabAbout})
        Me.RibbonControl1.Dock = DockStyle.Top
        Me.RibbonControl1.Height = 130
        Me.RibbonControl1.Name = "RibbonControl1"

        ' The sign-on pane and the task log.
        Me.GroupBoxSignOn.Text = "Administrator Logon"
        Me.TextBoxPassword.UseSystemPasswordChar = True
        Me.TextBoxPassword.Width = 200
        Me.ButtonLogon.Text = "Logon"
        Dim oSignOn As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False}
        oSignOn.Controls.AddRange(New Control() {New Label() With {.Text = "Password", .AutoSize = True}, Me.TextBoxPassword, Me.ButtonLogon})
        Me.GroupBoxSignOn.Dock = DockStyle.Fill
        Me.GroupBoxSignOn.Controls.Add(oSignOn)
        Me.PanelSignOn.Dock = DockStyle.Left
        Me.PanelSignOn.Width = 240
        Me.PanelSignOn.Controls.Add(Me.GroupBoxSignOn)
        Me.LabelLog.Text = "Task log"
        Me.LabelLog.Dock = DockStyle.Top
        Me.RichTextBoxLog.Dock = DockStyle.Fill
        Me.RichTextBoxLog.ReadOnly = True
        Me.RichTextBoxLog.Name = "RichTextBoxLog"
        Me.panelSearchCurrentFiles.Visible = False
        Me.panelSearchCurrentFilesResults.Visible = False
        Me.panelLeftReverseSearchList.Visible = False
        ' Under the task log: the message line, and the progress bar, shown while a list is saved.
        Me.JnProgressBarUpdatePercent.Dock = DockStyle.Right
        Me.JnProgressBarUpdatePercent.Width = 300
        Me.JnProgressBarUpdatePercent.Visible = False
        Me.JnLabelReportRunnerStartup.Dock = DockStyle.Fill
        Me.JnLabelReportRunnerStartup.Text = ""
        Dim oProgress As New Panel() With {.Dock = DockStyle.Bottom, .Height = 24}
        oProgress.Controls.AddRange(New Control() {Me.JnLabelReportRunnerStartup, Me.JnProgressBarUpdatePercent})
        Me.PanelBackgroundColor.Dock = DockStyle.Fill
        Me.PanelBackgroundColor.Controls.Add(Me.RichTextBoxLog)
        Me.PanelBackgroundColor.Controls.Add(Me.LabelLog)
        Me.PanelBackgroundColor.Controls.Add(oProgress)
        Me.PanelBackgroundColor.Controls.Add(Me.panelSearchCurrentFiles)
        Me.PanelBackgroundColor.Controls.Add(Me.panelSearchCurrentFilesResults)
        Me.PanelBackgroundColor.Controls.Add(Me.panelLeftReverseSearchList)

        ' The status bar.
        Me.lblBarStatus.Text = "Ready"
        Me.BarBottomStatusBar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblBarStatus, Me.LabelItemBeginSpace, Me.LabelItemEdition, Me.LabelItemEndSpace, Me.LabelItemUserIDLoggedIn, Me.LabelItemCustomerName, Me.LabelItemMachineTypeConRdpIcaOth})
        Me.BarBottomStatusBar.Dock = DockStyle.Bottom
        Me.BarBottomStatusBar.Name = "BarBottomStatusBar"
        Me.ContextMenuStripForReports.Items.AddRange(New ToolStripItem() {Me.ViewReportToolStripMenuItem, Me.ViewReportSavedDataToolStripMenuItem, Me.ToolStripSeparator1, Me.ReportInformationToolStripMenuItem})
        Me.ContextMenuStripForLblStatus.Items.AddRange(New ToolStripItem() {Me.ShowPreviousToolStripMenuItem, Me.ShowNextToolStripMenuItem, Me.ToolStripMenuItem2, Me.HideToolStripMenuItem})

        Me.Controls.Add(Me.PanelBackgroundColor)
        Me.Controls.Add(Me.PanelSignOn)
        Me.Controls.Add(Me.BarBottomStatusBar)
        Me.Controls.Add(Me.RibbonControl1)
        Me.ClientSize = New System.Drawing.Size(1100, 640)
        Me.Name = "frmMAINMireNiaMaster"
        Me.Text = "Master Console"
        Me.StartPosition = FormStartPosition.CenterScreen

        ' The handlers of the console.
        AddHandler Me.Load, AddressOf frmMAINMireNiaMaster_Load
        AddHandler Me.FormClosing, AddressOf frmMAINMireNiaMaster_FormClosing
        AddHandler Me.Resize, AddressOf frmMAINMireNiaMaster_Resize
        AddHandler Me.ButtonLogon.Click, AddressOf ButtonLogon_Click
        AddHandler Me.ButtonItemJNRRWebsite.Click, AddressOf ButtonItemJNRR_Click
        AddHandler Me.ButtonItemTwitterUpdates.Click, AddressOf ButtonItemTwitterUpdates_Click
        AddHandler Me.ButtonItemOrderMireNia.Click, AddressOf ButtonItemOrderJNRR_Click
        AddHandler Me.ButtonItemDownloads.Click, AddressOf ButtonItemDownloads_Click
        AddHandler Me.ButtonItemCloseAndExit.Click, AddressOf ButtonItemCloseAndExit_Click
        AddHandler Me.ButtonItemLaunchJNRRB.Click, AddressOf ButtonItemLaunchJNRRB_Click
        AddHandler Me.ButtonItemLaunchJNRRV.Click, AddressOf ButtonItemLaunchJNRRV_Click
        AddHandler Me.ButtonItemLaunchJNRRD.Click, AddressOf ButtonItemLaunchJNRRD_Click
        AddHandler Me.ButtonItemAdminDefineReports.Click, AddressOf ButtonItemDefineEnterpriseReports_Click
        AddHandler Me.ButtonItemAdminDefineUsers.Click, AddressOf ButtonItemAdminDefineUsers_Click
        AddHandler Me.ButtonItemAdminConfigureSQL.Click, AddressOf ButtonItemAdminConfigureSQL_Click
        AddHandler Me.ButtonItemGlobalMonitoring.Click, AddressOf ButtonItemGlobalMonitoring_Click
        AddHandler Me.ButtonItemGMMonitor.Click, AddressOf ButtonItemGMMonitor_Click
        AddHandler Me.ButtonItemGMReports.Click, AddressOf ButtonItemGMReports_Click
        AddHandler Me.ButtonItemAdminPassword.Click, AddressOf ButtonItemAdminPassword_Click
        AddHandler Me.ButtonItemBatchPassword.Click, AddressOf ButtonItemBatchPassword_Click
        AddHandler Me.ButtonItemDocumentorPassword.Click, AddressOf ButtonItemDocumentorPassword_Click
        AddHandler Me.ButtonItemCompanyInfo.Click, AddressOf ButtonItemCompanyInfo_Click
        AddHandler Me.ButtonItemAdminAppSettings.Click, AddressOf ButtonItemAdminAppSettings_Click
        AddHandler Me.ButtonItemViewerSettings.Click, AddressOf ButtonItemViewerSettings_Click

        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
