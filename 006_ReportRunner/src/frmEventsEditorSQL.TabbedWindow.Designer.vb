Partial Public Class frmEventsEditorSQL
    Inherits DevComponents.DotNetBar.Office2007Form
    ''' <summary>
    ''' Declared WithEvents, so assigning another control to this field moves any Handles-clause
    ''' handlers to the new instance.
    ''' </summary>
    Friend WithEvents SuperTabControlPanel8 As DevComponents.DotNetBar.SuperTabControlPanel
    ''' <summary>
    ''' Shows "Custom Parameters:" beside txtCommandLineParams on the Before / After panel.
    ''' </summary>
    Friend WithEvents lblOptionalPrinterName As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX352 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX350 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lstSavedSqlQueries As System.Windows.Forms.ListBox
    Friend WithEvents SuperTabControlPanel9 As DevComponents.DotNetBar.SuperTabControlPanel
    ''' <summary>
    ''' Shows "Delivery_Type" on the Database panel.
    ''' </summary>
    Friend WithEvents lblOptionalPrinterNameMultiProcess As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX355 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX356 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lstSavedSqlQueriesMultiProcess As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Shows the "Database" tab, attached to SuperTabControlPanel8 rather than panel 9.
    ''' </summary>
    Friend WithEvents SuperTabItem9 As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCleanupExcludeRemoteLib As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Multiline with word wrap off, so each typed line stays on one line. The designer seeds it
    ''' with a single pattern.
    ''' </summary>
    Friend WithEvents txtCleanupRemoteLib As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelX32 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtPDFSaveLocation As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonX15 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX16 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX17 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX28 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Shows "Agent:" above cboAgent, not a printer.
    ''' </summary>
    Friend WithEvents lblOptionalPrinter As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX100 As DevComponents.DotNetBar.LabelX
    ''' <summary>
    ''' Shows "Backup Shortcuts" in the backup folder row.
    ''' </summary>
    Friend WithEvents btnPrintEachReportOption As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cboDestinationDrive As System.Windows.Forms.ComboBox
    Friend WithEvents LabelX118 As DevComponents.DotNetBar.LabelX
    ''' <summary>
    ''' Private fields like this one can only be reached from this class. Friend fields can be
    ''' reached from anywhere in the assembly.
    ''' </summary>
    Private WithEvents ConnectionString As System.Windows.Forms.TextBox
    Private WithEvents CodeStringOpen As System.Windows.Forms.TextBox
    Private WithEvents CodeStringUse As System.Windows.Forms.TextBox
    Friend WithEvents lblScheduleList As DevComponents.DotNetBar.LabelX
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents PanelEx1 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents SuperTabItem2 As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel2 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents SuperTabItem4 As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel4 As DevComponents.DotNetBar.SuperTabControlPanel
    Private WithEvents Server_Path As System.Windows.Forms.TextBox
    Private WithEvents Import_File_Location As System.Windows.Forms.TextBox
    Private WithEvents Export_File_Location As System.Windows.Forms.TextBox
    Private WithEvents Success_File_Location As System.Windows.Forms.TextBox
    Private WithEvents Error_File_Location As System.Windows.Forms.TextBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ButtonX5 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX6 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX7 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    ''' <summary>
    ''' Accepts Enter as a new line, so the command text can span several lines.
    ''' </summary>
    Friend WithEvents txtCustomCommand As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cboEditBefore As System.Windows.Forms.ComboBox
    Friend WithEvents LabelX39 As DevComponents.DotNetBar.LabelX
    Friend WithEvents chkEnableWatchdog As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cboDeliveryShortcuts1 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ButtonX2 As DevComponents.DotNetBar.ButtonX
    ''' <summary>
    ''' Caption says the custom command shortcuts are saved apart from the event settings.
    ''' </summary>
    Friend WithEvents btnDeliveryShortcutDelete As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SuperTabItem3 As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel3 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents tbDescription As System.Windows.Forms.TextBox
    Friend WithEvents LabelX28 As DevComponents.DotNetBar.LabelX
    ''' <summary>
    ''' A CheckBoxX despite the "cbo" prefix. Its caption "Override With:" pairs it with
    ''' txtOverrideDefaultPrinter.
    ''' </summary>
    Friend WithEvents cboOverrideDefaultPrinter As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtOverrideDefaultPrinter As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonX23 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtEventServerLog As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents FolderBrowserDialog2 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents LabelX52 As DevComponents.DotNetBar.LabelX
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents LabelX53 As DevComponents.DotNetBar.LabelX
    Private WithEvents txtQuery As System.Windows.Forms.TextBox
    Friend WithEvents cboEditAfter As System.Windows.Forms.ComboBox
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX56 As DevComponents.DotNetBar.LabelX
    ''' <summary>
    ''' Uses the Long date format with up/down buttons, the same as dtStart, dtEnd and
    ''' dtStopMultiProcess.
    ''' </summary>
    Friend WithEvents dtStop As DevComponents.Editors.DateTimeAdv.DateTimeInput
    ''' <summary>
    ''' Tabs show in the order of Tabs.AddRange (items 5, 10, 9, 2, 4, 3), not in numeric order.
    ''' Each panel is bound to its tab through TabItem and AttachedControl, so panel and tab numbers
    ''' differ.
    ''' </summary>
    Friend WithEvents SuperTabControl1 As DevComponents.DotNetBar.SuperTabControl
    Friend WithEvents SuperTabControlPanel5 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents SuperTabItem5 As DevComponents.DotNetBar.SuperTabItem
    ''' <summary>
    ''' Holds a fixed list of drive roots and folder names and is ReadOnly. cboAgent2 has the same
    ''' 12 entries, so an index taken from one picks the same entry in the other.
    ''' </summary>
    Friend WithEvents cboAgent As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LabelX150 As DevComponents.DotNetBar.LabelX
    Friend WithEvents grpPDFServerSettings As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents btnClearAgent As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LabelX204 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX201 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtAgentImportFile As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX202 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtAgentExportFile As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX205 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtAgentSaveReportPath As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtAgentPrinter As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonX24 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SuperTabItem6 As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel6 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents cboAgent2 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents SuperTabItem7 As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel7 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents LabelX206 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX207 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX208 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtAgentImportFile2 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtAgentExportFile2 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtAgentSaveReportPath2 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX196 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX9 As DevComponents.DotNetBar.LabelX
    Friend WithEvents UpAgent As DevComponents.DotNetBar.ButtonX
    Friend WithEvents DownAgent As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LabelX10 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX211 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX212 As DevComponents.DotNetBar.LabelX
    Friend WithEvents UpAgent2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents DownAgent2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtAgentPrinter2 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonX25 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX26 As DevComponents.DotNetBar.ButtonX
    ''' <summary>
    ''' Shell combo that starts hidden, shows file names without extension and sorts descending.
    ''' PersistSettings is on, so the control keeps its own settings in addition to anything this
    ''' form saves.
    ''' </summary>
    Friend WithEvents cboAgentList1 As LogicNP.ShellObjects.ShComboBox
    Friend WithEvents cboAgentList2 As LogicNP.ShellObjects.ShComboBox
    Friend WithEvents LabelX13 As DevComponents.DotNetBar.LabelX
    ''' <summary>
    ''' Holds the "Reload Agent List" item and the "Clear Default Primary and Secondary Selections"
    ''' item.
    ''' </summary>
    Friend WithEvents ContextMenuBar1 As DevComponents.DotNetBar.ContextMenuBar
    Friend WithEvents btnRefreshAgentLists As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSetFTPAgentsDefault As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Private, so only code in this form reads or sets its text.
    ''' </summary>
    Private WithEvents txtPassword As System.Windows.Forms.TextBox
    Private WithEvents BatchFileLocation As System.Windows.Forms.TextBox
    Private WithEvents BatchFileName As System.Windows.Forms.TextBox
    Private WithEvents txtEmailSubject As System.Windows.Forms.TextBox
    Private WithEvents txtEmailMessage As System.Windows.Forms.TextBox
    Private WithEvents txtEmailTo As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Multiline at one line's height, so its Text can contain line breaks that a single-line box
    ''' would not keep.
    ''' </summary>
    Private WithEvents txtDatabaseName As System.Windows.Forms.TextBox
    Private WithEvents txtNextRunTime As System.Windows.Forms.TextBox
    Private WithEvents txtEveryRunTime As System.Windows.Forms.TextBox
    Friend WithEvents lblInitialModeMultiProcess As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX354 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX353 As DevComponents.DotNetBar.LabelX
    ''' <summary>
    ''' Holds the same 24 connection-type names as lstConnectionDropDownOptionalDB and is created
    ''' hidden. Its items can still be read or selected from code.
    ''' </summary>
    Friend WithEvents lstConnectionDropDownMultiProcess As System.Windows.Forms.ListBox
    Friend WithEvents lblMergedModeMultiProcess As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblDestinationModeMultiProcess As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX317 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX318 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX319 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblBrarotraGroupMultiProcess As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblEmployeeIDMultiProcess As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtUploadedFileLocationMultiProcess As System.Windows.Forms.TextBox
    Friend WithEvents LabelX320 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX321 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX322 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX324 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX325 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtQueryMultiProcess As System.Windows.Forms.TextBox
    Friend WithEvents cboEditAfterMultiProcess As System.Windows.Forms.ComboBox
    Friend WithEvents LabelX300 As DevComponents.DotNetBar.LabelX
    Friend WithEvents dtStopMultiProcess As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents LabelX301 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX302 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX303 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX304 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX305 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX306 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX307 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX308 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX309 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX310 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX311 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX312 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX313 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtDatabaseNameMultiProcess As System.Windows.Forms.TextBox
    Friend WithEvents txtLogonServerNameMultiProcess As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Starts checked, so a new event is enabled unless the user clears it.
    ''' </summary>
    Friend WithEvents chkAllowSQLEvents As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents SuperTabItem8 As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel10 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents LabelX323 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX326 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX327 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX328 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX329 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX330 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX331 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX332 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX333 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX334 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX335 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX336 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX337 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX338 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX351 As DevComponents.DotNetBar.LabelX
    Friend WithEvents SaveAggregateList As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelX57 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX75 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX55 As DevComponents.DotNetBar.LabelX
    Friend WithEvents dtStart As DevComponents.Editors.DateTimeAdv.DateTimeInput
    ''' <summary>
    ''' A plain WinForms picker, separate from the DateTimeInput dtStart. Setting one does not
    ''' change the other.
    ''' </summary>
    Friend WithEvents dtStartPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtEndPicker As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' Its caption says the setting is not kept. TabStop is off, so keyboard tabbing skips it.
    ''' </summary>
    Friend WithEvents chkRunImmediately As DevComponents.DotNetBar.Controls.CheckBoxX
    ''' <summary>
    ''' Shows the "Workspace Setup" tab and is attached to SuperTabControlPanel9.
    ''' </summary>
    Friend WithEvents SuperTabItem10 As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel11 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents lblServerPath As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX363 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX364 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lstConnectionDropDownOptionalDB As System.Windows.Forms.ListBox
    Friend WithEvents lstConnectionDropDown As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Same 31 provider names, in the same order, as CmbLogonServer. Code that maps a SelectedIndex
    ''' from one list onto the other depends on the two staying identical.
    ''' </summary>
    Friend WithEvents CmbLogonServerOptionalDB As ComboBox
    ''' <summary>
    ''' Anchored to the top and right edges, so it moves with the right edge when the form resizes.
    ''' It has no design-time items.
    ''' </summary>
    Friend WithEvents CmbLoadProfile As ComboBox
    ''' <summary>
    ''' Items hold repeated names: "DB2OLEDB" and "SQLOLEDB" appear twice, "MSDASQL" three times.
    ''' Code that matches by index tells the copies apart; a text lookup such as FindStringExact
    ''' returns the first match.
    ''' </summary>
    Friend WithEvents CmbLogonServer As ComboBox
    ''' <summary>
    ''' Carries a custom button captioned "Save" inside the text box.
    ''' </summary>
    Friend WithEvents txtMultiProcessServerSQLPath As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' Also multiline at single-line height, so readers of Text should expect possible line breaks.
    ''' </summary>
    Friend WithEvents txtDatabaseNameOptionalDB As System.Windows.Forms.TextBox
    Friend WithEvents txtMultiProcessDatabaseNameOptionalDB As System.Windows.Forms.TextBox
    Friend WithEvents BtnReloadProfile As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblServerPath2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblServerPath3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents PanelEx2 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents TabControl1 As DevComponents.DotNetBar.TabControl
    Friend WithEvents tabGeneral As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tabTransmissions As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonX27 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TextBoxX2 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX11 As DevComponents.DotNetBar.LabelX
    Friend WithEvents CboPrinterList As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ButtonX29 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LabelX110 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX111 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX112 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX113 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX116 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX117 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX119 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX120 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX105 As DevComponents.DotNetBar.LabelX
    Friend WithEvents cboSaveDrive As System.Windows.Forms.ComboBox
    Friend WithEvents LabelX103 As DevComponents.DotNetBar.LabelX
    Friend WithEvents OpenFileDialog4 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ButtonX30 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents dtEnd As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Private WithEvents txtCommandLineParams As System.Windows.Forms.TextBox
    Friend WithEvents LabelX370 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX369 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX368 As DevComponents.DotNetBar.LabelX
    Friend WithEvents TextBoxX1 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblOptionalPrinterNameHidden As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ButtonX8 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX9 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cboEditAfterHidden As System.Windows.Forms.ComboBox
    Friend WithEvents dtCleanupKeep As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboCleanupAgeMeasurement As System.Windows.Forms.ComboBox
    Friend WithEvents txtLocalFilesToKeep As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtRemoteFilesToKeep As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' This label and the other hidden labels below start with Visible off. Their Text can still be
    ''' set and read while they stay off screen.
    ''' </summary>
    Friend WithEvents lblEmployeeIDHidden As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblDestinationModeHidden As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblInitialModeHidden As DevComponents.DotNetBar.LabelX
    ''' <summary>
    ''' Starts with design-time Text and is hidden.
    ''' </summary>
    Friend WithEvents DBName As DevComponents.DotNetBar.LabelX
    Friend WithEvents EveryRunTime As DevComponents.DotNetBar.LabelX
    Friend WithEvents NextRunTime As DevComponents.DotNetBar.LabelX
    Friend WithEvents EmailTo As DevComponents.DotNetBar.LabelX
    Friend WithEvents EmailSubject As DevComponents.DotNetBar.LabelX
    Friend WithEvents EmailMessage As DevComponents.DotNetBar.LabelX
#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEventsEditorSQL))
        Me.PanelEx1 = New DevComponents.DotNetBar.PanelEx()
        Me.SuperTabControl1 = New DevComponents.DotNetBar.SuperTabControl()
        Me.SuperTabControlPanel8 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtDatabaseNameMultiProcess = New System.Windows.Forms.TextBox()
        Me.dtStopMultiProcess = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.txtLogonServerNameMultiProcess = New System.Windows.Forms.TextBox()
        Me.LabelX370 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX369 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX368 = New DevComponents.DotNetBar.LabelX()
        Me.lblMergedModeMultiProcess = New DevComponents.DotNetBar.LabelX()
        Me.lblDestinationModeMultiProcess = New DevComponents.DotNetBar.LabelX()
        Me.LabelX317 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX318 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX319 = New DevComponents.DotNetBar.LabelX()
        Me.lblBrarotraGroupMultiProcess = New DevComponents.DotNetBar.LabelX()
        Me.lblEmployeeIDMultiProcess = New DevComponents.DotNetBar.LabelX()
        Me.txtUploadedFileLocationMultiProcess = New System.Windows.Forms.TextBox()
        Me.LabelX320 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX321 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX322 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX324 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX325 = New DevComponents.DotNetBar.LabelX()
        Me.txtQueryMultiProcess = New System.Windows.Forms.TextBox()
        Me.cboEditAfterMultiProcess = New System.Windows.Forms.ComboBox()
        Me.LabelX300 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX301 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX302 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX303 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX304 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX305 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX306 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX307 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX308 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX309 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX310 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX311 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX312 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX313 = New DevComponents.DotNetBar.LabelX()
        Me.cboAgentList2 = New LogicNP.ShellObjects.ShComboBox()
        Me.cboAgentList1 = New LogicNP.ShellObjects.ShComboBox()
        Me.LabelX13 = New DevComponents.DotNetBar.LabelX()
        Me.ButtonX26 = New DevComponents.DotNetBar.ButtonX()
        Me.txtAgentPrinter2 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonX25 = New DevComponents.DotNetBar.ButtonX()
        Me.LabelX11 = New DevComponents.DotNetBar.LabelX()
        Me.TextBoxX2 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtAgentSaveReportPath = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtMultiProcessDatabaseNameOptionalDB = New System.Windows.Forms.TextBox()
        Me.lstConnectionDropDownOptionalDB = New System.Windows.Forms.ListBox()
        Me.lblServerPath3 = New DevComponents.DotNetBar.LabelX()
        Me.txtMultiProcessServerSQLPath = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtDatabaseNameOptionalDB = New System.Windows.Forms.TextBox()
        Me.lblServerPath2 = New DevComponents.DotNetBar.LabelX()
        Me.CmbLogonServerOptionalDB = New System.Windows.Forms.ComboBox()
        Me.CmbLoadProfile = New System.Windows.Forms.ComboBox()
        Me.CmbLogonServer = New System.Windows.Forms.ComboBox()
        Me.lblInitialModeMultiProcess = New DevComponents.DotNetBar.LabelX()
        Me.LabelX354 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX353 = New DevComponents.DotNetBar.LabelX()
        Me.lstConnectionDropDownMultiProcess = New System.Windows.Forms.ListBox()
        Me.lblOptionalPrinterNameMultiProcess = New DevComponents.DotNetBar.LabelX()
        Me.LabelX355 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX356 = New DevComponents.DotNetBar.LabelX()
        Me.lstSavedSqlQueriesMultiProcess = New System.Windows.Forms.ListBox()
        Me.SuperTabItem9 = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel9 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.cboEditBefore = New System.Windows.Forms.ComboBox()
        Me.LabelX39 = New DevComponents.DotNetBar.LabelX()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtCleanupRemoteLib = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnCleanupExcludeRemoteLib = New DevComponents.DotNetBar.ButtonX()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtPDFSaveLocation = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX32 = New DevComponents.DotNetBar.LabelX()
        Me.ButtonX15 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX30 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX16 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX17 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX28 = New DevComponents.DotNetBar.ButtonX()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblOptionalPrinter = New DevComponents.DotNetBar.LabelX()
        Me.LabelX100 = New DevComponents.DotNetBar.LabelX()
        Me.btnPrintEachReportOption = New DevComponents.DotNetBar.ButtonX()
        Me.cboDestinationDrive = New System.Windows.Forms.ComboBox()
        Me.cboAgent = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LabelX118 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.SuperTabItem10 = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel11 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.lblServerPath = New DevComponents.DotNetBar.LabelX()
        Me.CboPrinterList = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ButtonX29 = New DevComponents.DotNetBar.ButtonX()
        Me.TextBoxX1 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.SuperTabItem2 = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel2 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.lblOptionalPrinterName = New DevComponents.DotNetBar.LabelX()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.txtCustomCommand = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        Me.cboDeliveryShortcuts1 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.btnDeliveryShortcutDelete = New DevComponents.DotNetBar.ButtonX()
        Me.chkEnableWatchdog = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ButtonX23 = New DevComponents.DotNetBar.ButtonX()
        Me.txtEventServerLog = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX52 = New DevComponents.DotNetBar.LabelX()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.LabelX53 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX56 = New DevComponents.DotNetBar.LabelX()
        Me.dtStop = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.cboEditAfter = New System.Windows.Forms.ComboBox()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.lblOptionalPrinterNameHidden = New DevComponents.DotNetBar.LabelX()
        Me.LabelX350 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX352 = New DevComponents.DotNetBar.LabelX()
        Me.lstSavedSqlQueries = New System.Windows.Forms.ListBox()
        Me.SuperTabItem4 = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel4 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.btnClearAgent = New DevComponents.DotNetBar.ButtonX()
        Me.cboOverrideDefaultPrinter = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtOverrideDefaultPrinter = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX196 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX120 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX117 = New DevComponents.DotNetBar.LabelX()
        Me.DownAgent = New DevComponents.DotNetBar.ButtonX()
        Me.UpAgent = New DevComponents.DotNetBar.ButtonX()
        Me.LabelX9 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX10 = New DevComponents.DotNetBar.LabelX()
        Me.grpPDFServerSettings = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.txtDatabaseName = New System.Windows.Forms.TextBox()
        Me.txtUserID = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblScheduleList = New DevComponents.DotNetBar.LabelX()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Server_Path = New System.Windows.Forms.TextBox()
        Me.chkAllowSQLEvents = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRunImmediately = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.dtEnd = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.dtStartPicker = New System.Windows.Forms.DateTimePicker()
        Me.dtEndPicker = New System.Windows.Forms.DateTimePicker()
        Me.LabelX55 = New DevComponents.DotNetBar.LabelX()
        Me.dtStart = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.cboAgent2 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LabelX75 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX364 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX363 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.Import_File_Location = New System.Windows.Forms.TextBox()
        Me.Export_File_Location = New System.Windows.Forms.TextBox()
        Me.Success_File_Location = New System.Windows.Forms.TextBox()
        Me.Error_File_Location = New System.Windows.Forms.TextBox()
        Me.ButtonX5 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX6 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX7 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX8 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX9 = New DevComponents.DotNetBar.ButtonX()
        Me.cboEditAfterHidden = New System.Windows.Forms.ComboBox()
        Me.LabelX57 = New DevComponents.DotNetBar.LabelX()
        Me.dtCleanupKeep = New System.Windows.Forms.DateTimePicker()
        Me.cboCleanupAgeMeasurement = New System.Windows.Forms.ComboBox()
        Me.txtLocalFilesToKeep = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtRemoteFilesToKeep = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.SuperTabItem5 = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel5 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.lblEmployeeIDHidden = New DevComponents.DotNetBar.LabelX()
        Me.lblDestinationModeHidden = New DevComponents.DotNetBar.LabelX()
        Me.lblInitialModeHidden = New DevComponents.DotNetBar.LabelX()
        Me.DBName = New DevComponents.DotNetBar.LabelX()
        Me.EveryRunTime = New DevComponents.DotNetBar.LabelX()
        Me.NextRunTime = New DevComponents.DotNetBar.LabelX()
        Me.EmailTo = New DevComponents.DotNetBar.LabelX()
        Me.EmailSubject = New DevComponents.DotNetBar.LabelX()
        Me.EmailMessage = New DevComponents.DotNetBar.LabelX()
        Me.SuperTabItem3 = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel3 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.tbDescription = New System.Windows.Forms.TextBox()
        Me.LabelX28 = New DevComponents.DotNetBar.LabelX()
        Me.ContextMenuBar1 = New DevComponents.DotNetBar.ContextMenuBar()
        Me.btnRefreshAgentLists = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSetFTPAgentsDefault = New DevComponents.DotNetBar.ButtonItem()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.FolderBrowserDialog2 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog4 = New System.Windows.Forms.OpenFileDialog()
        Me.txtCommandLineParams = New System.Windows.Forms.TextBox()
        Me.PanelEx1.SuspendLayout()
        CType(Me.SuperTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuperTabControl1.SuspendLayout()
        Me.SuperTabControlPanel8.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.dtStopMultiProcess, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuperTabControlPanel9.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuperTabControlPanel11.SuspendLayout()
        Me.SuperTabControlPanel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.dtStop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuperTabControlPanel4.SuspendLayout()
        Me.grpPDFServerSettings.SuspendLayout()
        CType(Me.dtEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuperTabControlPanel5.SuspendLayout()
        Me.SuperTabControlPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelEx1
        '
        Me.PanelEx1.BackColor = System.Drawing.SystemColors.Control
        Me.PanelEx1.CanvasColor = System.Drawing.SystemColors.Control
        Me.PanelEx1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.PanelEx1.Controls.Add(Me.SuperTabControl1)
        Me.PanelEx1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelEx1.DrawTitleBox = False
        Me.PanelEx1.Location = New System.Drawing.Point(0, 0)
        Me.PanelEx1.Name = "PanelEx1"
        Me.PanelEx1.Size = New System.Drawing.Size(656, 660)
        Me.PanelEx1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelEx1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.PanelEx1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.PanelEx1.Style.GradientAngle = 90
        Me.PanelEx1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelEx1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.PanelEx1.Style.BorderSide = CType((((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Top) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.PanelEx1.Style.BorderWidth = 1
        Me.PanelEx1.Style.CornerDiameter = 4
        Me.PanelEx1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.PanelEx1.Style.ForeColor.Color = System.Drawing.Color.Black
        Me.PanelEx1.Style.LineAlignment = System.Drawing.StringAlignment.Far
        Me.PanelEx1.TabIndex = 13
        '
        'SuperTabControl1
        '
        Me.SuperTabControl1.ActiveTabIndex = 0
        Me.SuperTabControl1.BackColor = System.Drawing.SystemColors.Control
        Me.SuperTabControl1.CanReorderTabs = True
        Me.SuperTabControl1.ColorScheme.TabBackground2 = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SuperTabControl1.ColorScheme.TabItemBackground = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SuperTabControl1.ColorScheme.TabItemBackground2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.SuperTabControl1.Controls.Add(Me.SuperTabControlPanel11)
        Me.SuperTabControl1.Controls.Add(Me.SuperTabControlPanel8)
        Me.SuperTabControl1.Controls.Add(Me.SuperTabControlPanel9)
        Me.SuperTabControl1.Controls.Add(Me.SuperTabControlPanel2)
        Me.SuperTabControl1.Controls.Add(Me.SuperTabControlPanel4)
        Me.SuperTabControl1.Controls.Add(Me.SuperTabControlPanel5)
        Me.SuperTabControl1.Controls.Add(Me.SuperTabControlPanel3)
        Me.SuperTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControl1.FixedTabSize = New System.Drawing.Size(120, 19)
        Me.SuperTabControl1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.SuperTabControl1.Location = New System.Drawing.Point(0, 0)
        Me.SuperTabControl1.Name = "SuperTabControl1"
        Me.SuperTabControl1.ReorderTabsEnabled = True
        Me.SuperTabControl1.SelectedTabFont = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.SuperTabControl1.SelectedTabIndex = 0
        Me.SuperTabControl1.Size = New System.Drawing.Size(656, 660)
        Me.SuperTabControl1.TabFont = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.SuperTabControl1.TabIndex = 49
        Me.SuperTabControl1.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.SuperTabItem5, Me.SuperTabItem10, Me.SuperTabItem9, Me.SuperTabItem2, Me.SuperTabItem4, Me.SuperTabItem3})
        Me.SuperTabControl1.Text = "SuperTabControl1"
        '
        'SuperTabControlPanel8
        '
        Me.SuperTabControlPanel8.Controls.Add(Me.GroupBox4)
        Me.SuperTabControlPanel8.Controls.Add(Me.cboAgentList2)
        Me.SuperTabControlPanel8.Controls.Add(Me.cboAgentList1)
        Me.SuperTabControlPanel8.Controls.Add(Me.LabelX13)
        Me.SuperTabControlPanel8.Controls.Add(Me.ButtonX26)
        Me.SuperTabControlPanel8.Controls.Add(Me.txtAgentPrinter2)
        Me.SuperTabControlPanel8.Controls.Add(Me.ButtonX25)
        Me.SuperTabControlPanel8.Controls.Add(Me.LabelX11)
        Me.SuperTabControlPanel8.Controls.Add(Me.TextBoxX2)
        Me.SuperTabControlPanel8.Controls.Add(Me.txtAgentSaveReportPath)
        Me.SuperTabControlPanel8.Controls.Add(Me.txtMultiProcessDatabaseNameOptionalDB)
        Me.SuperTabControlPanel8.Controls.Add(Me.lstConnectionDropDownOptionalDB)
        Me.SuperTabControlPanel8.Controls.Add(Me.lblServerPath3)
        Me.SuperTabControlPanel8.Controls.Add(Me.txtMultiProcessServerSQLPath)
        Me.SuperTabControlPanel8.Controls.Add(Me.txtDatabaseNameOptionalDB)
        Me.SuperTabControlPanel8.Controls.Add(Me.lblServerPath2)
        Me.SuperTabControlPanel8.Controls.Add(Me.CmbLogonServerOptionalDB)
        Me.SuperTabControlPanel8.Controls.Add(Me.CmbLoadProfile)
        Me.SuperTabControlPanel8.Controls.Add(Me.CmbLogonServer)
        Me.SuperTabControlPanel8.Controls.Add(Me.lblInitialModeMultiProcess)
        Me.SuperTabControlPanel8.Controls.Add(Me.LabelX354)
        Me.SuperTabControlPanel8.Controls.Add(Me.LabelX353)
        Me.SuperTabControlPanel8.Controls.Add(Me.lstConnectionDropDownMultiProcess)
        Me.SuperTabControlPanel8.Controls.Add(Me.lblOptionalPrinterNameMultiProcess)
        Me.SuperTabControlPanel8.Controls.Add(Me.LabelX355)
        Me.SuperTabControlPanel8.Controls.Add(Me.LabelX356)
        Me.SuperTabControlPanel8.Controls.Add(Me.lstSavedSqlQueriesMultiProcess)
        Me.SuperTabControlPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel8.Location = New System.Drawing.Point(0, 19)
        Me.SuperTabControlPanel8.Name = "SuperTabControlPanel8"
        Me.SuperTabControlPanel8.Padding = New System.Windows.Forms.Padding(2)
        Me.SuperTabControlPanel8.Size = New System.Drawing.Size(656, 641)
        Me.SuperTabControlPanel8.TabIndex = 0
        Me.SuperTabControlPanel8.TabItem = Me.SuperTabItem9
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtDatabaseNameMultiProcess)
        Me.GroupBox4.Controls.Add(Me.dtStopMultiProcess)
        Me.GroupBox4.Controls.Add(Me.txtLogonServerNameMultiProcess)
        Me.GroupBox4.Controls.Add(Me.LabelX370)
        Me.GroupBox4.Controls.Add(Me.LabelX369)
        Me.GroupBox4.Controls.Add(Me.LabelX368)
        Me.GroupBox4.Controls.Add(Me.lblMergedModeMultiProcess)
        Me.GroupBox4.Controls.Add(Me.lblDestinationModeMultiProcess)
        Me.GroupBox4.Controls.Add(Me.LabelX317)
        Me.GroupBox4.Controls.Add(Me.LabelX318)
        Me.GroupBox4.Controls.Add(Me.LabelX319)
        Me.GroupBox4.Controls.Add(Me.lblBrarotraGroupMultiProcess)
        Me.GroupBox4.Controls.Add(Me.lblEmployeeIDMultiProcess)
        Me.GroupBox4.Controls.Add(Me.txtUploadedFileLocationMultiProcess)
        Me.GroupBox4.Controls.Add(Me.LabelX320)
        Me.GroupBox4.Controls.Add(Me.LabelX321)
        Me.GroupBox4.Controls.Add(Me.LabelX322)
        Me.GroupBox4.Controls.Add(Me.LabelX324)
        Me.GroupBox4.Controls.Add(Me.LabelX325)
        Me.GroupBox4.Controls.Add(Me.txtQueryMultiProcess)
        Me.GroupBox4.Controls.Add(Me.cboEditAfterMultiProcess)
        Me.GroupBox4.Controls.Add(Me.LabelX300)
        Me.GroupBox4.Controls.Add(Me.LabelX301)
        Me.GroupBox4.Controls.Add(Me.LabelX302)
        Me.GroupBox4.Controls.Add(Me.LabelX303)
        Me.GroupBox4.Controls.Add(Me.LabelX304)
        Me.GroupBox4.Controls.Add(Me.LabelX305)
        Me.GroupBox4.Controls.Add(Me.LabelX306)
        Me.GroupBox4.Controls.Add(Me.LabelX307)
        Me.GroupBox4.Controls.Add(Me.LabelX308)
        Me.GroupBox4.Controls.Add(Me.LabelX309)
        Me.GroupBox4.Controls.Add(Me.LabelX310)
        Me.GroupBox4.Controls.Add(Me.LabelX311)
        Me.GroupBox4.Controls.Add(Me.LabelX312)
        Me.GroupBox4.Controls.Add(Me.LabelX313)
        Me.GroupBox4.Location = New System.Drawing.Point(5, 318)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox4.Size = New System.Drawing.Size(645, 314)
        Me.GroupBox4.TabIndex = 57
        Me.GroupBox4.TabStop = False
        '
        'txtDatabaseNameMultiProcess
        '
        Me.txtDatabaseNameMultiProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDatabaseNameMultiProcess.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDatabaseNameMultiProcess.Location = New System.Drawing.Point(313, 151)
        Me.txtDatabaseNameMultiProcess.Name = "txtDatabaseNameMultiProcess"
        Me.txtDatabaseNameMultiProcess.Size = New System.Drawing.Size(237, 23)
        Me.txtDatabaseNameMultiProcess.TabIndex = 114
        '
        'dtStopMultiProcess
        '
        '
        '
        '
        Me.dtStopMultiProcess.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtStopMultiProcess.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtStopMultiProcess.ButtonDropDown.Visible = True
        Me.dtStopMultiProcess.Format = DevComponents.Editors.eDateTimePickerFormat.[Long]
        Me.dtStopMultiProcess.IsPopupCalendarOpen = False
        Me.dtStopMultiProcess.Location = New System.Drawing.Point(410, 124)
        '
        '
        '
        Me.dtStopMultiProcess.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.dtStopMultiProcess.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.dtStopMultiProcess.MonthCalendar.BackgroundStyle.Class = "DateTimeInputMonthCalendar"
        '
        '
        '
        Me.dtStopMultiProcess.MonthCalendar.DisplayMonth = New Date(2018, 4, 1, 0, 0, 0, 0)
        Me.dtStopMultiProcess.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.dtStopMultiProcess.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.dtStopMultiProcess.MonthCalendar.NavigationBackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dtStopMultiProcess.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.dtStopMultiProcess.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtStopMultiProcess.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.dtStopMultiProcess.Name = "dtStopMultiProcess"
        Me.dtStopMultiProcess.ShowUpDown = True
        Me.dtStopMultiProcess.Size = New System.Drawing.Size(122, 23)
        Me.dtStopMultiProcess.BackgroundStyle.BackColor = System.Drawing.SystemColors.Highlight
        Me.dtStopMultiProcess.BackgroundStyle.BackColor2 = System.Drawing.SystemColors.Highlight
        Me.dtStopMultiProcess.BackgroundStyle.BackColorGradientAngle = 90
        Me.dtStopMultiProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.dtStopMultiProcess.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.dtStopMultiProcess.TabIndex = 113
        '
        'txtLogonServerNameMultiProcess
        '
        Me.txtLogonServerNameMultiProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLogonServerNameMultiProcess.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLogonServerNameMultiProcess.Location = New System.Drawing.Point(313, 41)
        Me.txtLogonServerNameMultiProcess.Name = "txtLogonServerNameMultiProcess"
        Me.txtLogonServerNameMultiProcess.Size = New System.Drawing.Size(216, 23)
        Me.txtLogonServerNameMultiProcess.TabIndex = 112
        '
        'LabelX370
        '
        Me.LabelX370.Location = New System.Drawing.Point(236, 43)
        '
        '
        '
        Me.LabelX370.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX370.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX370.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX370.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX370.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX370.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX370.ForeColor = System.Drawing.Color.White
        Me.LabelX370.TabIndex = 111
        Me.LabelX370.Text = "D. Server:"
        '
        'LabelX369
        '
        Me.LabelX369.Location = New System.Drawing.Point(16, 152)
        '
        '
        '
        Me.LabelX369.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX369.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX369.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX369.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX369.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX369.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX369.ForeColor = System.Drawing.Color.White
        Me.LabelX369.TabIndex = 110
        Me.LabelX369.Text = "D. Name:"
        '
        'LabelX368
        '
        Me.LabelX368.Location = New System.Drawing.Point(6, 70)
        '
        '
        '
        Me.LabelX368.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX368.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX368.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX368.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX368.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX368.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX368.ForeColor = System.Drawing.Color.White
        Me.LabelX368.TabIndex = 108
        Me.LabelX368.Text = "D. S.SQL:"
        '
        'lblMergedModeMultiProcess
        '
        Me.lblMergedModeMultiProcess.Location = New System.Drawing.Point(111, 215)
        Me.lblMergedModeMultiProcess.Name = "lblMergedModeMultiProcess"
        Me.lblMergedModeMultiProcess.Size = New System.Drawing.Size(284, 23)
        '
        '
        '
        Me.lblMergedModeMultiProcess.TextAlignment = System.Drawing.StringAlignment.Center
        Me.lblMergedModeMultiProcess.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.lblMergedModeMultiProcess.BackgroundStyle.BorderLeftWidth = 2
        Me.lblMergedModeMultiProcess.BackgroundStyle.BorderRightWidth = 2
        Me.lblMergedModeMultiProcess.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblMergedModeMultiProcess.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.lblMergedModeMultiProcess.ForeColor = System.Drawing.Color.White
        Me.lblMergedModeMultiProcess.TabIndex = 62
        '
        'lblDestinationModeMultiProcess
        '
        Me.lblDestinationModeMultiProcess.Location = New System.Drawing.Point(112, 188)
        Me.lblDestinationModeMultiProcess.Name = "lblDestinationModeMultiProcess"
        Me.lblDestinationModeMultiProcess.Size = New System.Drawing.Size(283, 23)
        '
        '
        '
        Me.lblDestinationModeMultiProcess.TextAlignment = System.Drawing.StringAlignment.Center
        Me.lblDestinationModeMultiProcess.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.lblDestinationModeMultiProcess.BackgroundStyle.BorderLeftWidth = 2
        Me.lblDestinationModeMultiProcess.BackgroundStyle.BorderRightWidth = 2
        Me.lblDestinationModeMultiProcess.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblDestinationModeMultiProcess.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.lblDestinationModeMultiProcess.ForeColor = System.Drawing.Color.White
        Me.lblDestinationModeMultiProcess.TabIndex = 61
        '
        'LabelX317
        '
        Me.LabelX317.Location = New System.Drawing.Point(111, 216)
        '
        '
        '
        Me.LabelX317.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX317.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX317.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX317.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX317.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX317.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX317.ForeColor = System.Drawing.Color.White
        Me.LabelX317.TabIndex = 58
        Me.LabelX317.Text = "Att. D.:"
        '
        'LabelX318
        '
        Me.LabelX318.Location = New System.Drawing.Point(111, 189)
        '
        '
        '
        Me.LabelX318.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX318.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX318.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX318.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX318.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX318.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX318.ForeColor = System.Drawing.Color.White
        Me.LabelX318.TabIndex = 57
        Me.LabelX318.Text = "Dest. M."
        '
        'LabelX319
        '
        Me.LabelX319.Location = New System.Drawing.Point(164, 242)
        '
        '
        '
        Me.LabelX319.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX319.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX319.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX319.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX319.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX319.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX319.ForeColor = System.Drawing.Color.White
        Me.LabelX319.TabIndex = 56
        Me.LabelX319.Text = "Up. S.F.:"
        '
        'lblBrarotraGroupMultiProcess
        '
        Me.lblBrarotraGroupMultiProcess.Location = New System.Drawing.Point(111, 244)
        Me.lblBrarotraGroupMultiProcess.Name = "lblBrarotraGroupMultiProcess"
        Me.lblBrarotraGroupMultiProcess.Size = New System.Drawing.Size(284, 23)
        '
        '
        '
        Me.lblBrarotraGroupMultiProcess.TextAlignment = System.Drawing.StringAlignment.Center
        Me.lblBrarotraGroupMultiProcess.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.lblBrarotraGroupMultiProcess.BackgroundStyle.BorderLeftWidth = 2
        Me.lblBrarotraGroupMultiProcess.BackgroundStyle.BorderRightWidth = 2
        Me.lblBrarotraGroupMultiProcess.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblBrarotraGroupMultiProcess.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.lblBrarotraGroupMultiProcess.ForeColor = System.Drawing.Color.White
        Me.lblBrarotraGroupMultiProcess.TabIndex = 55
        '
        'lblEmployeeIDMultiProcess
        '
        Me.lblEmployeeIDMultiProcess.Location = New System.Drawing.Point(111, 269)
        Me.lblEmployeeIDMultiProcess.Name = "lblEmployeeIDMultiProcess"
        Me.lblEmployeeIDMultiProcess.Size = New System.Drawing.Size(284, 23)
        '
        '
        '
        Me.lblEmployeeIDMultiProcess.TextAlignment = System.Drawing.StringAlignment.Center
        Me.lblEmployeeIDMultiProcess.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.lblEmployeeIDMultiProcess.BackgroundStyle.BorderLeftWidth = 2
        Me.lblEmployeeIDMultiProcess.BackgroundStyle.BorderRightWidth = 2
        Me.lblEmployeeIDMultiProcess.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblEmployeeIDMultiProcess.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.lblEmployeeIDMultiProcess.ForeColor = System.Drawing.Color.White
        Me.lblEmployeeIDMultiProcess.TabIndex = 54
        '
        'txtUploadedFileLocationMultiProcess
        '
        Me.txtUploadedFileLocationMultiProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUploadedFileLocationMultiProcess.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUploadedFileLocationMultiProcess.Location = New System.Drawing.Point(111, 14)
        Me.txtUploadedFileLocationMultiProcess.Name = "txtUploadedFileLocationMultiProcess"
        Me.txtUploadedFileLocationMultiProcess.Size = New System.Drawing.Size(285, 23)
        Me.txtUploadedFileLocationMultiProcess.TabIndex = 49
        '
        'LabelX320
        '
        Me.LabelX320.Location = New System.Drawing.Point(111, 22)
        Me.LabelX320.Name = "LabelX320"
        Me.LabelX320.Size = New System.Drawing.Size(99, 30)
        '
        '
        '
        Me.LabelX320.TextAlignment = System.Drawing.StringAlignment.Near
        Me.LabelX320.BackgroundStyle.BackColor = System.Drawing.Color.Empty
        Me.LabelX320.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX320.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.None
        Me.LabelX320.ForeColor = System.Drawing.Color.White
        Me.LabelX320.TabIndex = 48
        Me.LabelX320.Text = "Deliver Uploaded  to:"
        Me.LabelX320.WordWrap = True
        '
        'LabelX321
        '
        Me.LabelX321.Location = New System.Drawing.Point(70, 296)
        '
        '
        '
        Me.LabelX321.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX321.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX321.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX321.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX321.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX321.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX321.ForeColor = System.Drawing.Color.White
        Me.LabelX321.TabIndex = 44
        Me.LabelX321.Text = "E. After:"
        '
        'LabelX322
        '
        Me.LabelX322.Location = New System.Drawing.Point(54, 121)
        '
        '
        '
        Me.LabelX322.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX322.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX322.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX322.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX322.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX322.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX322.ForeColor = System.Drawing.Color.White
        Me.LabelX322.TabIndex = 43
        Me.LabelX322.Text = "Query:"
        '
        'LabelX324
        '
        Me.LabelX324.Location = New System.Drawing.Point(380, 121)
        '
        '
        '
        Me.LabelX324.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX324.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX324.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX324.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX324.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX324.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX324.ForeColor = System.Drawing.Color.White
        Me.LabelX324.TabIndex = 36
        Me.LabelX324.Text = "Stop:"
        '
        'LabelX325
        '
        Me.LabelX325.Location = New System.Drawing.Point(536, 124)
        Me.LabelX325.Name = "LabelX325"
        Me.LabelX325.Size = New System.Drawing.Size(97, 23)
        Me.LabelX325.TabIndex = 33
        Me.LabelX325.Text = "Every Run Time"
        '
        'txtQueryMultiProcess
        '
        Me.txtQueryMultiProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQueryMultiProcess.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQueryMultiProcess.Location = New System.Drawing.Point(7, 124)
        Me.txtQueryMultiProcess.Multiline = True
        Me.txtQueryMultiProcess.Name = "txtQueryMultiProcess"
        Me.txtQueryMultiProcess.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtQueryMultiProcess.Size = New System.Drawing.Size(649, 42)
        Me.txtQueryMultiProcess.TabIndex = 29
        '
        'cboEditAfterMultiProcess
        '
        Me.cboEditAfterMultiProcess.Location = New System.Drawing.Point(111, 295)
        Me.cboEditAfterMultiProcess.Name = "cboEditAfterMultiProcess"
        Me.cboEditAfterMultiProcess.Size = New System.Drawing.Size(284, 21)
        Me.cboEditAfterMultiProcess.TabIndex = 45
        '
        'LabelX300
        '
        Me.LabelX300.Location = New System.Drawing.Point(146, 162)
        '
        '
        '
        Me.LabelX300.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX300.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX300.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX300.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX300.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX300.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX300.ForeColor = System.Drawing.Color.White
        Me.LabelX300.TabIndex = 70
        Me.LabelX300.Text = "U. S.P.:"
        '
        'LabelX301
        '
        Me.LabelX301.Location = New System.Drawing.Point(285, 69)
        '
        '
        '
        Me.LabelX301.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX301.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX301.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX301.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX301.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX301.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX301.ForeColor = System.Drawing.Color.White
        Me.LabelX301.TabIndex = 69
        Me.LabelX301.Text = "U. U. ID:"
        '
        'LabelX302
        '
        Me.LabelX302.Location = New System.Drawing.Point(13, 178)
        '
        '
        '
        Me.LabelX302.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX302.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX302.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX302.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX302.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX302.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX302.ForeColor = System.Drawing.Color.White
        Me.LabelX302.TabIndex = 68
        Me.LabelX302.Text = "D. U. Name:"
        '
        'LabelX303
        '
        Me.LabelX303.Location = New System.Drawing.Point(32, 96)
        '
        '
        '
        Me.LabelX303.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX303.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX303.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX303.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX303.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX303.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX303.ForeColor = System.Drawing.Color.White
        Me.LabelX303.TabIndex = 67
        Me.LabelX303.Text = "U. L. Name:"
        '
        'LabelX304
        '
        Me.LabelX304.Location = New System.Drawing.Point(30, 43)
        Me.LabelX304.Name = "LabelX304"
        Me.LabelX304.Size = New System.Drawing.Size(75, 23)
        '
        '
        '
        Me.LabelX304.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX304.BackgroundStyle.BackColor = System.Drawing.Color.Empty
        Me.LabelX304.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX304.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.None
        Me.LabelX304.ForeColor = System.Drawing.Color.White
        Me.LabelX304.TabIndex = 66
        Me.LabelX304.Text = "U. S.SQL:"
        '
        'LabelX305
        '
        Me.LabelX305.Location = New System.Drawing.Point(270, 216)
        '
        '
        '
        Me.LabelX305.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX305.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX305.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX305.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX305.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX305.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX305.ForeColor = System.Drawing.Color.White
        Me.LabelX305.TabIndex = 65
        Me.LabelX305.Text = "U. M.:"
        '
        'LabelX306
        '
        Me.LabelX306.Location = New System.Drawing.Point(13, 152)
        '
        '
        '
        Me.LabelX306.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX306.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX306.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX306.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX306.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX306.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX306.ForeColor = System.Drawing.Color.White
        Me.LabelX306.TabIndex = 64
        Me.LabelX306.Text = "D. L. Name:"
        '
        'LabelX307
        '
        Me.LabelX307.Location = New System.Drawing.Point(271, 188)
        '
        '
        '
        Me.LabelX307.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX307.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX307.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX307.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX307.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX307.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX307.ForeColor = System.Drawing.Color.White
        Me.LabelX307.TabIndex = 63
        Me.LabelX307.Text = "GROUP:"
        '
        'LabelX308
        '
        Me.LabelX308.Location = New System.Drawing.Point(16, 124)
        '
        '
        '
        Me.LabelX308.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX308.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX308.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX308.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX308.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX308.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX308.ForeColor = System.Drawing.Color.White
        Me.LabelX308.TabIndex = 61
        Me.LabelX308.Text = "D. U. S.SQL:"
        '
        'LabelX309
        '
        Me.LabelX309.Location = New System.Drawing.Point(14, 97)
        '
        '
        '
        Me.LabelX309.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX309.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX309.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX309.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX309.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX309.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX309.ForeColor = System.Drawing.Color.White
        Me.LabelX309.TabIndex = 58
        Me.LabelX309.Text = "U. Mode:"
        '
        'LabelX310
        '
        Me.LabelX310.Location = New System.Drawing.Point(170, 96)
        Me.LabelX310.Name = "LabelX310"
        Me.LabelX310.Size = New System.Drawing.Size(137, 23)
        '
        '
        '
        Me.LabelX310.TextAlignment = System.Drawing.StringAlignment.Center
        Me.LabelX310.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX310.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX310.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX310.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX310.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX310.ForeColor = System.Drawing.Color.White
        Me.LabelX310.TabIndex = 57
        '
        'LabelX311
        '
        Me.LabelX311.Location = New System.Drawing.Point(28, 69)
        '
        '
        '
        Me.LabelX311.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX311.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX311.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX311.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX311.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX311.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX311.ForeColor = System.Drawing.Color.White
        Me.LabelX311.TabIndex = 56
        Me.LabelX311.Text = "U. D.:"
        '
        'LabelX312
        '
        Me.LabelX312.Location = New System.Drawing.Point(383, 216)
        '
        '
        '
        Me.LabelX312.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX312.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX312.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX312.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX312.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX312.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX312.ForeColor = System.Drawing.Color.White
        Me.LabelX312.TabIndex = 55
        Me.LabelX312.Text = "U. F.:"
        '
        'LabelX313
        '
        Me.LabelX313.Location = New System.Drawing.Point(101, 41)
        '
        '
        '
        Me.LabelX313.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX313.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX313.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX313.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX313.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX313.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX313.ForeColor = System.Drawing.Color.White
        Me.LabelX313.TabIndex = 54
        Me.LabelX313.Text = "U. U.:"
        '
        'cboAgentList2
        '
        Me.cboAgentList2.BackColor = System.Drawing.SystemColors.Window
        Me.cboAgentList2.Filter = Nothing
        Me.cboAgentList2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAgentList2.FullRowSelect = False
        Me.cboAgentList2.HideSelection = False
        Me.cboAgentList2.ImageList = Nothing
        Me.cboAgentList2.Location = New System.Drawing.Point(5, 258)
        Me.cboAgentList2.Name = "cboAgentList2"
        Me.cboAgentList2.PersistSettings = True
        Me.cboAgentList2.ShowFileName = LogicNP.ShellObjects.ShowFileNameEnum.WithoutExtension
        Me.cboAgentList2.Size = New System.Drawing.Size(108, 22)
        Me.cboAgentList2.SortOrder = System.Windows.Forms.SortOrder.Descending
        Me.cboAgentList2.SuperHidden = False
        Me.cboAgentList2.TabIndex = 59
        Me.cboAgentList2.Visible = False
        '
        'cboAgentList1
        '
        Me.cboAgentList1.BackColor = System.Drawing.SystemColors.Window
        Me.cboAgentList1.Filter = Nothing
        Me.cboAgentList1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAgentList1.FullRowSelect = False
        Me.cboAgentList1.HideSelection = False
        Me.cboAgentList1.ImageList = Nothing
        Me.cboAgentList1.Location = New System.Drawing.Point(5, 232)
        Me.cboAgentList1.Name = "cboAgentList1"
        Me.cboAgentList1.PersistSettings = True
        Me.cboAgentList1.ShowFileName = LogicNP.ShellObjects.ShowFileNameEnum.WithoutExtension
        Me.cboAgentList1.Size = New System.Drawing.Size(108, 22)
        Me.cboAgentList1.SortOrder = System.Windows.Forms.SortOrder.Descending
        Me.cboAgentList1.SuperHidden = False
        Me.cboAgentList1.TabIndex = 58
        Me.cboAgentList1.Visible = False
        '
        'LabelX13
        '
        Me.LabelX13.BackColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX13.BackgroundStyle.Class = ""
        Me.LabelX13.BackgroundStyle.CornerDiameter = 5
        Me.LabelX13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.LabelX13.ForeColor = System.Drawing.Color.White
        Me.LabelX13.Location = New System.Drawing.Point(317, 258)
        Me.LabelX13.Name = "LabelX13"
        Me.LabelX13.Size = New System.Drawing.Size(75, 23)
        Me.LabelX13.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX13.TabIndex = 57
        Me.LabelX13.Text = "Printer 2"
        '
        'ButtonX26
        '
        Me.ButtonX26.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.ButtonX26.Location = New System.Drawing.Point(248, 230)
        Me.ButtonX26.Name = "ButtonX26"
        Me.ButtonX26.Size = New System.Drawing.Size(23, 23)
        Me.ButtonX26.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButtonX26.TabIndex = 9
        Me.ButtonX26.Text = "..."
        '
        'txtAgentPrinter2
        '
        Me.txtAgentPrinter2.Border.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtAgentPrinter2.Border.Class = "TextBoxBorder"
        Me.txtAgentPrinter2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAgentPrinter2.Border.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.txtAgentPrinter2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtAgentPrinter2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.txtAgentPrinter2.Location = New System.Drawing.Point(395, 258)
        Me.txtAgentPrinter2.Name = "txtAgentPrinter2"
        Me.txtAgentPrinter2.PreventEnterBeep = True
        Me.txtAgentPrinter2.Size = New System.Drawing.Size(197, 23)
        Me.txtAgentPrinter2.TabIndex = 56
        '
        'ButtonX25
        '
        Me.ButtonX25.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.ButtonX25.Location = New System.Drawing.Point(4, 18)
        Me.ButtonX25.Name = "ButtonX25"
        Me.ButtonX25.Size = New System.Drawing.Size(23, 23)
        Me.ButtonX25.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButtonX25.TabIndex = 7
        Me.ButtonX25.Text = "..."
        '
        'LabelX11
        '
        Me.LabelX11.BackColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX11.BackgroundStyle.Class = ""
        Me.LabelX11.BackgroundStyle.CornerDiameter = 5
        Me.LabelX11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.LabelX11.ForeColor = System.Drawing.Color.White
        Me.LabelX11.Location = New System.Drawing.Point(730, 17)
        Me.LabelX11.Name = "LabelX11"
        Me.LabelX11.Size = New System.Drawing.Size(75, 23)
        Me.LabelX11.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX11.TabIndex = 55
        Me.LabelX11.Text = "Location"
        '
        'TextBoxX2
        '
        Me.TextBoxX2.Border.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.TextBoxX2.Border.Class = "TextBoxBorder"
        Me.TextBoxX2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxX2.Border.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.TextBoxX2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.TextBoxX2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.TextBoxX2.Location = New System.Drawing.Point(356, 230)
        Me.TextBoxX2.Name = "TextBoxX2"
        Me.TextBoxX2.PreventEnterBeep = True
        Me.TextBoxX2.Size = New System.Drawing.Size(236, 23)
        Me.TextBoxX2.TabIndex = 54
        '
        'txtAgentSaveReportPath
        '
        Me.txtAgentSaveReportPath.Border.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtAgentSaveReportPath.Border.Class = "TextBoxBorder"
        Me.txtAgentSaveReportPath.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAgentSaveReportPath.Border.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.txtAgentSaveReportPath.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtAgentSaveReportPath.ForeColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.txtAgentSaveReportPath.Location = New System.Drawing.Point(275, 18)
        Me.txtAgentSaveReportPath.Name = "txtAgentSaveReportPath"
        Me.txtAgentSaveReportPath.PreventEnterBeep = True
        Me.txtAgentSaveReportPath.Size = New System.Drawing.Size(377, 23)
        Me.txtAgentSaveReportPath.TabIndex = 10
        '
        'txtMultiProcessDatabaseNameOptionalDB
        '
        Me.txtMultiProcessDatabaseNameOptionalDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMultiProcessDatabaseNameOptionalDB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMultiProcessDatabaseNameOptionalDB.Location = New System.Drawing.Point(356, 177)
        Me.txtMultiProcessDatabaseNameOptionalDB.Name = "txtMultiProcessDatabaseNameOptionalDB"
        Me.txtMultiProcessDatabaseNameOptionalDB.Size = New System.Drawing.Size(195, 23)
        Me.txtMultiProcessDatabaseNameOptionalDB.TabIndex = 75
        '
        'lstConnectionDropDownOptionalDB
        '
        Me.lstConnectionDropDownOptionalDB.FormattingEnabled = True
        Me.lstConnectionDropDownOptionalDB.ItemHeight = 14
        Me.lstConnectionDropDownOptionalDB.Items.AddRange(New Object() {"SQL Server", "Oracle Server", "Oracle Native Server", "DB2 Server", "MySQL Server", "PostgreSQL Server", "Teradata Server", "Advantage Data Architect", "OLE DB", "ODBC DSN", "MS Excel", "Text File", "XML file", "IBM DB2 OLE DB Provider", "Microsoft Jet OLE DB Provider", "Microsoft OLE DB Provider for Indexing Service", "Microsoft OLE DB Provider for ODBC", "Oracle Provider for OLE DB", "SQLOLEDB", "DB2 OLE DB Provider", "MySQL ODBC 3.51 Driver", "MySQL ODBC 5.1 Driver", "PostgreSQL 30 USE THIS", "NPGSQLQUERY STRING"})
        Me.lstConnectionDropDownOptionalDB.Location = New System.Drawing.Point(356, 202)
        Me.lstConnectionDropDownOptionalDB.Name = "lstConnectionDropDownOptionalDB"
        Me.lstConnectionDropDownOptionalDB.Size = New System.Drawing.Size(197, 18)
        Me.lstConnectionDropDownOptionalDB.TabIndex = 84
        Me.lstConnectionDropDownOptionalDB.Visible = False
        '
        'lblServerPath3
        '
        Me.lblServerPath3.BackColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.lblServerPath3.BackgroundStyle.Class = ""
        Me.lblServerPath3.BackgroundStyle.CornerDiameter = 5
        Me.lblServerPath3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.lblServerPath3.ForeColor = System.Drawing.Color.White
        Me.lblServerPath3.Location = New System.Drawing.Point(203, 176)
        Me.lblServerPath3.Name = "lblServerPath3"
        Me.lblServerPath3.Size = New System.Drawing.Size(153, 23)
        Me.lblServerPath3.TextAlignment = System.Drawing.StringAlignment.Far
        Me.lblServerPath3.TabIndex = 72
        Me.lblServerPath3.Text = "Optional Database: "
        '
        'txtMultiProcessServerSQLPath
        '
        '
        '
        '
        Me.txtMultiProcessServerSQLPath.Border.Class = "TextBoxBorder"
        Me.txtMultiProcessServerSQLPath.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtMultiProcessServerSQLPath.Border.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.txtMultiProcessServerSQLPath.ButtonCustom.Text = "Save"
        Me.txtMultiProcessServerSQLPath.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtMultiProcessServerSQLPath.ForeColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.txtMultiProcessServerSQLPath.Location = New System.Drawing.Point(83, 68)
        Me.txtMultiProcessServerSQLPath.Name = "txtMultiProcessServerSQLPath"
        Me.txtMultiProcessServerSQLPath.PreventEnterBeep = True
        Me.txtMultiProcessServerSQLPath.Size = New System.Drawing.Size(470, 23)
        Me.txtMultiProcessServerSQLPath.TabIndex = 67
        '
        'txtDatabaseNameOptionalDB
        '
        Me.txtDatabaseNameOptionalDB.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtDatabaseNameOptionalDB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.txtDatabaseNameOptionalDB.Location = New System.Drawing.Point(356, 149)
        Me.txtDatabaseNameOptionalDB.Multiline = True
        Me.txtDatabaseNameOptionalDB.Name = "txtDatabaseNameOptionalDB"
        Me.txtDatabaseNameOptionalDB.Size = New System.Drawing.Size(195, 23)
        Me.txtDatabaseNameOptionalDB.TabIndex = 68
        '
        'lblServerPath2
        '
        Me.lblServerPath2.BackColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.lblServerPath2.BackgroundStyle.Class = ""
        Me.lblServerPath2.BackgroundStyle.CornerDiameter = 5
        Me.lblServerPath2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.lblServerPath2.ForeColor = System.Drawing.Color.White
        Me.lblServerPath2.Location = New System.Drawing.Point(203, 149)
        Me.lblServerPath2.Name = "lblServerPath2"
        Me.lblServerPath2.Size = New System.Drawing.Size(153, 23)
        Me.lblServerPath2.TextAlignment = System.Drawing.StringAlignment.Far
        Me.lblServerPath2.TabIndex = 66
        Me.lblServerPath2.Text = "Optional Database: "
        '
        'CmbLogonServerOptionalDB
        '
        Me.CmbLogonServerOptionalDB.FormattingEnabled = True
        Me.CmbLogonServerOptionalDB.Items.AddRange(New Object() {"CodeFluent Client Provider", "SQL Server Native Client 11.0", "Microsoft OLE DB Provider for SQL Server", "Microsoft OLE DB Provider for Analysis Services", "Microsoft Data Mining Services Provider ", "Microsoft OLE DB Provider for Data Mining ", "Microsoft OLE DB Provider for Microsoft Directory Services", "Microsoft OLE DB Provider for Exchange 4.0", "Microsoft OLE DB Provider for Exchange 5.0", "Microsoft OLE DB Provider for Internet Publishing", "Microsoft OLE DB Simple Provider", "Microsoft OLE DB Provider for Microsoft Jet", "Microsoft OLE DB Provider for Indexing Service", "Microsoft OLE DB Provider for ODBC Drivers", "Oracle Provider for OLE DB, Version 9.0.0", "Microsoft OLE DB Provider for SQL", "Microsoft Persistent Query Processor", "Provider=TDOLEDB.DLL", "Microsoft Remote Data Services Data Factory", "Microsoft OLE DB Provider for Visual FoxPro", "DB2OLEDB", "MSDASQL", "SQLOLEDB", "SQLNCLI10", "DB2OLEDB", "SQLOLEDB", "NPSQLOLEDB", "MySQLConnector(Net)", "OraOLEDB", "MSDASQL", "MSDASQL"})
        Me.CmbLogonServerOptionalDB.Location = New System.Drawing.Point(13, 150)
        Me.CmbLogonServerOptionalDB.Name = "CmbLogonServerOptionalDB"
        Me.CmbLogonServerOptionalDB.Size = New System.Drawing.Size(186, 22)
        Me.CmbLogonServerOptionalDB.TabIndex = 69
        '
        'CmbLoadProfile
        '
        Me.CmbLoadProfile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbLoadProfile.FormattingEnabled = True
        Me.CmbLoadProfile.Location = New System.Drawing.Point(395, 98)
        Me.CmbLoadProfile.Name = "CmbLoadProfile"
        Me.CmbLoadProfile.Size = New System.Drawing.Size(252, 22)
        Me.CmbLoadProfile.TabIndex = 71
        '
        'CmbLogonServer
        '
        Me.CmbLogonServer.FormattingEnabled = True
        Me.CmbLogonServer.Items.AddRange(New Object() {"CodeFluent Client Provider", "SQL Server Native Client 11.0", "Microsoft OLE DB Provider for SQL Server", "Microsoft OLE DB Provider for Analysis Services", "Microsoft Data Mining Services Provider ", "Microsoft OLE DB Provider for Data Mining ", "Microsoft OLE DB Provider for Microsoft Directory Services", "Microsoft OLE DB Provider for Exchange 4.0", "Microsoft OLE DB Provider for Exchange 5.0", "Microsoft OLE DB Provider for Internet Publishing", "Microsoft OLE DB Simple Provider", "Microsoft OLE DB Provider for Microsoft Jet", "Microsoft OLE DB Provider for Indexing Service", "Microsoft OLE DB Provider for ODBC Drivers", "Oracle Provider for OLE DB, Version 9.0.0", "Microsoft OLE DB Provider for SQL", "Microsoft Persistent Query Processor", "Provider=TDOLEDB.DLL", "Microsoft Remote Data Services Data Factory", "Microsoft OLE DB Provider for Visual FoxPro", "DB2OLEDB", "MSDASQL", "SQLOLEDB", "SQLNCLI10", "DB2OLEDB", "SQLOLEDB", "NPSQLOLEDB", "MySQLConnector(Net)", "OraOLEDB", "MSDASQL", "MSDASQL"})
        Me.CmbLogonServer.Location = New System.Drawing.Point(13, 41)
        Me.CmbLogonServer.Name = "CmbLogonServer"
        Me.CmbLogonServer.Size = New System.Drawing.Size(186, 22)
        Me.CmbLogonServer.TabIndex = 70
        '
        'lblInitialModeMultiProcess
        '
        Me.lblInitialModeMultiProcess.BackColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.lblInitialModeMultiProcess.BackgroundStyle.Class = ""
        Me.lblInitialModeMultiProcess.BackgroundStyle.CornerDiameter = 5
        Me.lblInitialModeMultiProcess.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.lblInitialModeMultiProcess.ForeColor = System.Drawing.Color.White
        Me.lblInitialModeMultiProcess.Location = New System.Drawing.Point(13, 98)
        Me.lblInitialModeMultiProcess.Name = "lblInitialModeMultiProcess"
        Me.lblInitialModeMultiProcess.Size = New System.Drawing.Size(83, 23)
        Me.lblInitialModeMultiProcess.TextAlignment = System.Drawing.StringAlignment.Far
        Me.lblInitialModeMultiProcess.TabIndex = 60
        Me.lblInitialModeMultiProcess.Text = "Mode:"
        '
        'LabelX354
        '
        Me.LabelX354.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LabelX354.Location = New System.Drawing.Point(262, 126)
        '
        '
        '
        Me.LabelX354.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX354.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX354.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX354.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX354.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX354.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX354.ForeColor = System.Drawing.Color.White
        Me.LabelX354.TabIndex = 47
        Me.LabelX354.Text = "U. U.L.:"
        '
        'LabelX353
        '
        Me.LabelX353.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LabelX353.Location = New System.Drawing.Point(504, 96)
        '
        '
        '
        Me.LabelX353.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX353.BackgroundStyle.BackColor = System.Drawing.Color.Empty
        Me.LabelX353.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX353.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.None
        Me.LabelX353.ForeColor = System.Drawing.Color.White
        Me.LabelX353.TabIndex = 46
        Me.LabelX353.Text = "Save Profile"
        Me.LabelX353.WordWrap = True
        '
        'lstConnectionDropDownMultiProcess
        '
        Me.lstConnectionDropDownMultiProcess.FormattingEnabled = True
        Me.lstConnectionDropDownMultiProcess.ItemHeight = 14
        Me.lstConnectionDropDownMultiProcess.Items.AddRange(New Object() {"SQL Server", "Oracle Server", "Oracle Native Server", "DB2 Server", "MySQL Server", "PostgreSQL Server", "Teradata Server", "Advantage Data Architect", "OLE DB", "ODBC DSN", "MS Excel", "Text File", "XML file", "IBM DB2 OLE DB Provider", "Microsoft Jet OLE DB Provider", "Microsoft OLE DB Provider for Indexing Service", "Microsoft OLE DB Provider for ODBC", "Oracle Provider for OLE DB", "SQLOLEDB", "DB2 OLE DB Provider", "MySQL ODBC 3.51 Driver", "MySQL ODBC 5.1 Driver", "PostgreSQL 30 USE THIS", "NPGSQLQUERY STRING"})
        Me.lstConnectionDropDownMultiProcess.Location = New System.Drawing.Point(84, 43)
        Me.lstConnectionDropDownMultiProcess.Name = "lstConnectionDropDownMultiProcess"
        Me.lstConnectionDropDownMultiProcess.Size = New System.Drawing.Size(197, 18)
        Me.lstConnectionDropDownMultiProcess.TabIndex = 44
        Me.lstConnectionDropDownMultiProcess.Visible = False
        '
        'lblOptionalPrinterNameMultiProcess
        '
        Me.lblOptionalPrinterNameMultiProcess.BackColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.lblOptionalPrinterNameMultiProcess.BackgroundStyle.Class = ""
        Me.lblOptionalPrinterNameMultiProcess.BackgroundStyle.CornerDiameter = 5
        Me.lblOptionalPrinterNameMultiProcess.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.lblOptionalPrinterNameMultiProcess.ForeColor = System.Drawing.Color.White
        Me.lblOptionalPrinterNameMultiProcess.Location = New System.Drawing.Point(4, 448)
        Me.lblOptionalPrinterNameMultiProcess.Name = "lblOptionalPrinterNameMultiProcess"
        Me.lblOptionalPrinterNameMultiProcess.Size = New System.Drawing.Size(112, 23)
        Me.lblOptionalPrinterNameMultiProcess.TextAlignment = System.Drawing.StringAlignment.Far
        Me.lblOptionalPrinterNameMultiProcess.TabIndex = 7
        Me.lblOptionalPrinterNameMultiProcess.Text = "Delivery_Type"
        '
        'LabelX355
        '
        Me.LabelX355.Location = New System.Drawing.Point(320, 0)
        '
        '
        '
        Me.LabelX355.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX355.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.LabelX355.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.LabelX355.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX355.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX355.TabIndex = 1
        Me.LabelX355.Text = "Database Servers"
        '
        'LabelX356
        '
        Me.LabelX356.Location = New System.Drawing.Point(84, 285)
        Me.LabelX356.Name = "LabelX356"
        Me.LabelX356.Size = New System.Drawing.Size(102, 23)
        Me.LabelX356.TabIndex = 38
        Me.LabelX356.Text = "Saved SQL Statements"
        '
        'lstSavedSqlQueriesMultiProcess
        '
        Me.lstSavedSqlQueriesMultiProcess.ItemHeight = 14
        Me.lstSavedSqlQueriesMultiProcess.Location = New System.Drawing.Point(82, 298)
        Me.lstSavedSqlQueriesMultiProcess.Name = "lstSavedSqlQueriesMultiProcess"
        Me.lstSavedSqlQueriesMultiProcess.ScrollAlwaysVisible = True
        Me.lstSavedSqlQueriesMultiProcess.Size = New System.Drawing.Size(479, 144)
        Me.lstSavedSqlQueriesMultiProcess.TabIndex = 39
        '
        'SuperTabItem9
        '
        Me.SuperTabItem9.AttachedControl = Me.SuperTabControlPanel8
        Me.SuperTabItem9.BeginGroup = True
        Me.SuperTabItem9.GlobalItem = False
        Me.SuperTabItem9.Icon = CType(resources.GetObject("SuperTabItem9.Icon"), System.Drawing.Icon)
        Me.SuperTabItem9.Text = "Database"
        '
        'SuperTabControlPanel9
        '
        Me.SuperTabControlPanel9.Controls.Add(Me.lblDestinationModeHidden)
        Me.SuperTabControlPanel9.Controls.Add(Me.cboEditBefore)
        Me.SuperTabControlPanel9.Controls.Add(Me.LabelX39)
        Me.SuperTabControlPanel9.Controls.Add(Me.GroupBox2)
        Me.SuperTabControlPanel9.Controls.Add(Me.GroupBox3)
        Me.SuperTabControlPanel9.Controls.Add(Me.TableLayoutPanel3)
        Me.SuperTabControlPanel9.Controls.Add(Me.LabelX105)
        Me.SuperTabControlPanel9.Controls.Add(Me.cboSaveDrive)
        Me.SuperTabControlPanel9.Controls.Add(Me.LabelX103)
        Me.SuperTabControlPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel9.Location = New System.Drawing.Point(0, 19)
        Me.SuperTabControlPanel9.Name = "SuperTabControlPanel9"
        Me.SuperTabControlPanel9.Padding = New System.Windows.Forms.Padding(2)
        Me.SuperTabControlPanel9.Size = New System.Drawing.Size(656, 641)
        Me.SuperTabControlPanel9.TabIndex = 0
        Me.SuperTabControlPanel9.TabItem = Me.SuperTabItem10
        '
        'cboEditBefore
        '
        Me.cboEditBefore.FormattingEnabled = True
        Me.cboEditBefore.Location = New System.Drawing.Point(76, 351)
        Me.cboEditBefore.Name = "cboEditBefore"
        Me.cboEditBefore.Size = New System.Drawing.Size(519, 22)
        Me.cboEditBefore.TabIndex = 49
        '
        'LabelX39
        '
        Me.LabelX39.Location = New System.Drawing.Point(15, 357)
        '
        '
        '
        Me.LabelX39.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX39.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX39.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX39.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX39.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX39.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX39.ForeColor = System.Drawing.Color.White
        Me.LabelX39.TabIndex = 48
        Me.LabelX39.Text = "E. Before: "
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 395)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(624, 148)
        Me.GroupBox2.TabIndex = 37
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Remote Library    (No longer used)"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 85.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtCleanupRemoteLib, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCleanupExcludeRemoteLib, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(36, 17)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 64.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(578, 114)
        Me.TableLayoutPanel1.TabIndex = 40
        '
        'txtCleanupRemoteLib
        '
        Me.txtCleanupRemoteLib.AcceptsReturn = True
        '
        '
        '
        Me.txtCleanupRemoteLib.Border.Class = "TextBoxBorder"
        Me.txtCleanupRemoteLib.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCleanupRemoteLib.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtCleanupRemoteLib.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCleanupRemoteLib.Location = New System.Drawing.Point(87, 44)
        Me.txtCleanupRemoteLib.Multiline = True
        Me.txtCleanupRemoteLib.Name = "txtCleanupRemoteLib"
        Me.txtCleanupRemoteLib.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtCleanupRemoteLib.Size = New System.Drawing.Size(122, 64)
        Me.txtCleanupRemoteLib.TabIndex = 42
        Me.txtCleanupRemoteLib.Text = "*.frxcem.opendocument"
        Me.txtCleanupRemoteLib.WordWrap = False
        '
        'btnCleanupExcludeRemoteLib
        '
        Me.btnCleanupExcludeRemoteLib.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonDropDown
        Me.btnCleanupExcludeRemoteLib.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.TableLayoutPanel1.SetColumnSpan(Me.btnCleanupExcludeRemoteLib, 2)
        Me.btnCleanupExcludeRemoteLib.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnCleanupExcludeRemoteLib.Image = CType(resources.GetObject("resource.Images"), System.Drawing.Image)
        Me.btnCleanupExcludeRemoteLib.Location = New System.Drawing.Point(3, 3)
        Me.btnCleanupExcludeRemoteLib.Name = "btnCleanupExcludeRemoteLib"
        Me.btnCleanupExcludeRemoteLib.Size = New System.Drawing.Size(438, 35)
        Me.btnCleanupExcludeRemoteLib.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCleanupExcludeRemoteLib.TabIndex = 43
        Me.btnCleanupExcludeRemoteLib.Text = "Exclude Patterns in Remote Library from Cleanup"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TableLayoutPanel5)
        Me.GroupBox3.Location = New System.Drawing.Point(13, 159)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(624, 154)
        Me.GroupBox3.TabIndex = 38
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "PDF Server Settings   (No longer used)"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 85.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.txtPDFSaveLocation, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.LabelX32, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.ButtonX15, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.ButtonX16, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.ButtonX17, 0, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.ButtonX28, 0, 5)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(5, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 6
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(614, 147)
        Me.TableLayoutPanel5.TabIndex = 26
        '
        'txtPDFSaveLocation
        '
        Me.txtPDFSaveLocation.Border.Class = "TextBoxBorder"
        Me.txtPDFSaveLocation.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPDFSaveLocation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPDFSaveLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPDFSaveLocation.Location = New System.Drawing.Point(95, 3)
        Me.txtPDFSaveLocation.Name = "txtPDFSaveLocation"
        Me.txtPDFSaveLocation.Size = New System.Drawing.Size(516, 21)
        Me.txtPDFSaveLocation.TabIndex = 27
        '
        'LabelX32
        '
        Me.LabelX32.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.LabelX32.BackgroundStyle.Class = ""
        Me.LabelX32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX32.ForeColor = System.Drawing.Color.White
        Me.LabelX32.Location = New System.Drawing.Point(3, 3)
        Me.LabelX32.Name = "LabelX32"
        Me.TableLayoutPanel5.SetRowSpan(Me.LabelX32, 2)
        Me.LabelX32.Size = New System.Drawing.Size(86, 44)
        Me.LabelX32.TabIndex = 26
        Me.LabelX32.Text = "Save Folder: "
        '
        'ButtonX15
        '
        Me.ButtonX15.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonDropDown
        Me.ButtonX15.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.TableLayoutPanel5.SetColumnSpan(Me.ButtonX15, 2)
        Me.ButtonX15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonX15.Image = CType(resources.GetObject("resource.Images1"), System.Drawing.Image)
        Me.ButtonX15.Location = New System.Drawing.Point(3, 53)
        Me.ButtonX15.Name = "ButtonX15"
        Me.ButtonX15.Size = New System.Drawing.Size(606, 23)
        Me.ButtonX15.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX15.TabIndex = 4
        Me.ButtonX15.Text = "Save Folder Shortcuts"
        '
        'ButtonX30
        '
        Me.ButtonX30.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.ButtonX30.Location = New System.Drawing.Point(4, 18)
        Me.ButtonX30.Name = "ButtonX30"
        Me.ButtonX30.Size = New System.Drawing.Size(23, 23)
        Me.ButtonX30.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButtonX30.TabIndex = 7
        Me.ButtonX30.Text = "..."
        '
        'ButtonX16
        '
        Me.ButtonX16.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonDropDown
        Me.ButtonX16.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.TableLayoutPanel5.SetColumnSpan(Me.ButtonX16, 2)
        Me.ButtonX16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonX16.Image = CType(resources.GetObject("resource.Images2"), System.Drawing.Image)
        Me.ButtonX16.Location = New System.Drawing.Point(3, 79)
        Me.ButtonX16.Name = "ButtonX16"
        Me.ButtonX16.Size = New System.Drawing.Size(606, 23)
        Me.ButtonX16.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX16.TabIndex = 5
        Me.ButtonX16.Text = "Reports Folder Shortcuts"
        '
        'ButtonX17
        '
        Me.ButtonX17.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonDropDown
        Me.ButtonX17.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.TableLayoutPanel5.SetColumnSpan(Me.ButtonX17, 2)
        Me.ButtonX17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonX17.Image = CType(resources.GetObject("resource.Images3"), System.Drawing.Image)
        Me.ButtonX17.Location = New System.Drawing.Point(3, 105)
        Me.ButtonX17.Name = "ButtonX17"
        Me.ButtonX17.Size = New System.Drawing.Size(606, 23)
        Me.ButtonX17.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX17.TabIndex = 6
        Me.ButtonX17.Text = "Burst Folder Shortcuts"
        '
        'ButtonX28
        '
        Me.ButtonX28.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonDropDown
        Me.ButtonX28.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.TableLayoutPanel5.SetColumnSpan(Me.ButtonX28, 2)
        Me.ButtonX28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonX28.Image = CType(resources.GetObject("resource.Images4"), System.Drawing.Image)
        Me.ButtonX28.Location = New System.Drawing.Point(3, 131)
        Me.ButtonX28.Name = "ButtonX28"
        Me.ButtonX28.Size = New System.Drawing.Size(606, 23)
        Me.ButtonX28.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX28.TabIndex = 12
        Me.ButtonX28.Text = "Working Folder Shortcuts"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 13.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 26.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 46.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonX30, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblOptionalPrinter, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelX100, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnPrintEachReportOption, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.cboDestinationDrive, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.cboAgent, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelX118, 3, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(13, 24)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(615, 47)
        Me.TableLayoutPanel3.TabIndex = 22
        '
        'lblOptionalPrinter
        '
        Me.lblOptionalPrinter.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.lblOptionalPrinter.BackgroundStyle.Class = ""
        Me.TableLayoutPanel3.SetColumnSpan(Me.lblOptionalPrinter, 1)
        Me.lblOptionalPrinter.ForeColor = System.Drawing.Color.White
        Me.lblOptionalPrinter.Location = New System.Drawing.Point(177, 3)
        Me.lblOptionalPrinter.Name = "lblOptionalPrinter"
        Me.lblOptionalPrinter.Size = New System.Drawing.Size(106, 17)
        Me.lblOptionalPrinter.TextAlignment = System.Drawing.StringAlignment.Far
        Me.lblOptionalPrinter.TabIndex = 55
        Me.lblOptionalPrinter.Text = "Agent:"
        '
        'LabelX100
        '
        Me.LabelX100.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.LabelX100.BackgroundStyle.Class = ""
        Me.LabelX100.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX100.ForeColor = System.Drawing.Color.White
        Me.LabelX100.Location = New System.Drawing.Point(26, 3)
        Me.LabelX100.Name = "LabelX100"
        Me.LabelX100.Size = New System.Drawing.Size(125, 17)
        Me.LabelX100.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX100.TabIndex = 80
        Me.LabelX100.Text = "Backup Folder:"
        '
        'btnPrintEachReportOption
        '
        Me.btnPrintEachReportOption.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonDropDown
        Me.btnPrintEachReportOption.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnPrintEachReportOption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPrintEachReportOption.Image = CType(resources.GetObject("resource.Images5"), System.Drawing.Image)
        Me.btnPrintEachReportOption.Location = New System.Drawing.Point(3, 26)
        Me.btnPrintEachReportOption.Name = "btnPrintEachReportOption"
        Me.btnPrintEachReportOption.Size = New System.Drawing.Size(147, 18)
        Me.btnPrintEachReportOption.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnPrintEachReportOption.TabIndex = 81
        Me.btnPrintEachReportOption.Text = "Backup Shortcuts"
        '
        'cboDestinationDrive
        '
        Me.cboDestinationDrive.Dock = System.Windows.Forms.DockStyle.Top
        Me.cboDestinationDrive.ItemHeight = 14
        Me.cboDestinationDrive.Location = New System.Drawing.Point(156, 23)
        Me.cboDestinationDrive.Name = "cboDestinationDrive"
        Me.cboDestinationDrive.Size = New System.Drawing.Size(15, 22)
        Me.cboDestinationDrive.TabIndex = 83
        '
        'cboAgent
        '
        '
        '
        '
        Me.cboAgent.Border.Class = "TextBoxBorder"
        Me.cboAgent.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cboAgent.Border.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.cboAgent.DropDownHeight = 250
        Me.cboAgent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboAgent.ItemHeight = 14
        Me.cboAgent.Items.AddRange(New Object() {"Entire C Drive", "Entire D Drive", "Entire E Drive", "Entire F Drive", "Entire G Drive", "Entire H Drive", "Entire I Drive", "Entire J Drive", "Entire K Drive", "Reports", "Pending", "Archive"})
        Me.cboAgent.Location = New System.Drawing.Point(177, 26)
        Me.cboAgent.Name = "cboAgent"
        Me.cboAgent.ReadOnly = True
        Me.cboAgent.Size = New System.Drawing.Size(278, 20)
        Me.cboAgent.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cboAgent.TabIndex = 84
        '
        'LabelX118
        '
        Me.LabelX118.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.LabelX118.BackgroundStyle.Class = ""
        Me.LabelX118.ForeColor = System.Drawing.Color.White
        Me.LabelX118.Location = New System.Drawing.Point(462, 3)
        Me.LabelX118.Name = "LabelX118"
        Me.LabelX118.Size = New System.Drawing.Size(150, 17)
        Me.LabelX118.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX118.TabIndex = 90
        Me.LabelX118.Text = "PDF Server:"
        '
        'LabelX3
        '
        Me.LabelX3.BackColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX3.ForeColor = System.Drawing.Color.White
        Me.LabelX3.Location = New System.Drawing.Point(368, 72)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(46, 12)
        Me.LabelX3.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX3.TabIndex = 28
        Me.LabelX3.Text = "At:"
        '
        'SuperTabItem10
        '
        Me.SuperTabItem10.AttachedControl = Me.SuperTabControlPanel9
        Me.SuperTabItem10.BeginGroup = True
        Me.SuperTabItem10.Icon = CType(resources.GetObject("SuperTabItem10.Icon"), System.Drawing.Icon)
        Me.SuperTabItem10.Text = "Workspace Setup"
        '
        'SuperTabControlPanel11
        '
        Me.SuperTabControlPanel11.Controls.Add(Me.lblServerPath)
        Me.SuperTabControlPanel11.Controls.Add(Me.CboPrinterList)
        Me.SuperTabControlPanel11.Controls.Add(Me.ButtonX29)
        Me.SuperTabControlPanel11.Controls.Add(Me.TextBoxX1)
        Me.SuperTabControlPanel11.Controls.Add(Me.LabelX1)
        Me.SuperTabControlPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel11.Location = New System.Drawing.Point(0, 19)
        Me.SuperTabControlPanel11.Name = "SuperTabControlPanel11"
        Me.SuperTabControlPanel11.Size = New System.Drawing.Size(656, 641)
        Me.SuperTabControlPanel11.TabIndex = 0
        Me.SuperTabControlPanel11.TabItem = Me.SuperTabItem10
        '
        'lblServerPath
        '
        Me.lblServerPath.BackColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.lblServerPath.BackgroundStyle.Class = ""
        Me.lblServerPath.Location = New System.Drawing.Point(14, 32)
        Me.lblServerPath.Name = "lblServerPath"
        Me.lblServerPath.Size = New System.Drawing.Size(151, 23)
        Me.lblServerPath.TextAlignment = System.Drawing.StringAlignment.Far
        Me.lblServerPath.TabIndex = 61
        Me.lblServerPath.Text = "Printer Name:"
        '
        'CboPrinterList
        '
        Me.CboPrinterList.DisplayMember = "Text"
        Me.CboPrinterList.ItemHeight = 14
        Me.CboPrinterList.Location = New System.Drawing.Point(172, 32)
        Me.CboPrinterList.Name = "CboPrinterList"
        Me.CboPrinterList.Size = New System.Drawing.Size(234, 20)
        Me.CboPrinterList.TabIndex = 60
        '
        'ButtonX29
        '
        Me.ButtonX29.Location = New System.Drawing.Point(6, 32)
        Me.ButtonX29.Name = "ButtonX29"
        Me.ButtonX29.Size = New System.Drawing.Size(25, 23)
        Me.ButtonX29.TabIndex = 35
        Me.ButtonX29.Text = "..."
        '
        'TextBoxX1
        '
        Me.TextBoxX1.Border.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.TextBoxX1.Border.Class = "TextBoxBorder"
        Me.TextBoxX1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxX1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.TextBoxX1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.TextBoxX1.Location = New System.Drawing.Point(408, 32)
        Me.TextBoxX1.Name = "TextBoxX1"
        Me.TextBoxX1.PreventEnterBeep = True
        Me.TextBoxX1.Size = New System.Drawing.Size(236, 23)
        Me.TextBoxX1.TabIndex = 56
        '
        'LabelX1
        '
        Me.LabelX1.BackColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX1.BackgroundStyle.Class = ""
        Me.LabelX1.ForeColor = System.Drawing.Color.White
        Me.LabelX1.Location = New System.Drawing.Point(409, 8)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(235, 20)
        Me.LabelX1.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX1.TabIndex = 57
        Me.LabelX1.Text = "Default Path"
        '
        'SuperTabItem2
        '
        Me.SuperTabItem2.AttachedControl = Me.SuperTabControlPanel2
        Me.SuperTabItem2.BeginGroup = True
        Me.SuperTabItem2.GlobalItem = False
        Me.SuperTabItem2.Icon = CType(resources.GetObject("SuperTabItem2.Icon"), System.Drawing.Icon)
        Me.SuperTabItem2.Text = "Before / After"
        '
        'SuperTabControlPanel2
        '
        Me.SuperTabControlPanel2.Controls.Add(Me.txtCommandLineParams)
        Me.SuperTabControlPanel2.Controls.Add(Me.lblOptionalPrinterName)
        Me.SuperTabControlPanel2.Controls.Add(Me.GroupBox1)
        Me.SuperTabControlPanel2.Controls.Add(Me.btnDeliveryShortcutDelete)
        Me.SuperTabControlPanel2.Controls.Add(Me.chkEnableWatchdog)
        Me.SuperTabControlPanel2.Controls.Add(Me.ButtonX23)
        Me.SuperTabControlPanel2.Controls.Add(Me.txtEventServerLog)
        Me.SuperTabControlPanel2.Controls.Add(Me.LabelX52)
        Me.SuperTabControlPanel2.Controls.Add(Me.TextBox1)
        Me.SuperTabControlPanel2.Controls.Add(Me.LabelX53)
        Me.SuperTabControlPanel2.Controls.Add(Me.ButtonX30)
        Me.SuperTabControlPanel2.Controls.Add(Me.LabelX56)
        Me.SuperTabControlPanel2.Controls.Add(Me.dtStop)
        Me.SuperTabControlPanel2.Controls.Add(Me.cboEditAfter)
        Me.SuperTabControlPanel2.Controls.Add(Me.LabelX2)
        Me.SuperTabControlPanel2.Controls.Add(Me.lblOptionalPrinterNameHidden)
        Me.SuperTabControlPanel2.Controls.Add(Me.LabelX350)
        Me.SuperTabControlPanel2.Controls.Add(Me.LabelX352)
        Me.SuperTabControlPanel2.Controls.Add(Me.lstSavedSqlQueries)
        Me.SuperTabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel2.Location = New System.Drawing.Point(0, 19)
        Me.SuperTabControlPanel2.Name = "SuperTabControlPanel2"
        Me.SuperTabControlPanel2.Padding = New System.Windows.Forms.Padding(2)
        Me.SuperTabControlPanel2.Size = New System.Drawing.Size(656, 641)
        Me.SuperTabControlPanel2.TabIndex = 0
        Me.SuperTabControlPanel2.TabItem = Me.SuperTabItem2
        '
        'lblOptionalPrinterName
        '
        Me.lblOptionalPrinterName.BackColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.lblOptionalPrinterName.BackgroundStyle.Class = ""
        Me.lblOptionalPrinterName.BackgroundStyle.CornerDiameter = 5
        Me.lblOptionalPrinterName.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.lblOptionalPrinterName.ForeColor = System.Drawing.Color.White
        Me.lblOptionalPrinterName.Location = New System.Drawing.Point(13, 209)
        Me.lblOptionalPrinterName.Name = "lblOptionalPrinterName"
        Me.lblOptionalPrinterName.Size = New System.Drawing.Size(147, 23)
        Me.lblOptionalPrinterName.TextAlignment = System.Drawing.StringAlignment.Far
        Me.lblOptionalPrinterName.TabIndex = 126
        Me.lblOptionalPrinterName.Text = "Custom Parameters:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 113)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(600, 108)
        Me.GroupBox1.TabIndex = 38
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Custom Command to Run"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 18.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 82.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.ButtonX1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCustomCommand, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ButtonX2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cboDeliveryShortcuts1, 0, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(7, 19)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(587, 88)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'ButtonX1
        '
        Me.ButtonX1.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonX1.Location = New System.Drawing.Point(520, 3)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(64, 38)
        Me.ButtonX1.TabIndex = 43
        Me.ButtonX1.Text = "..."
        '
        'txtCustomCommand
        '
        Me.txtCustomCommand.AcceptsReturn = True
        '
        '
        '
        Me.txtCustomCommand.Border.Class = "TextBoxBorder"
        Me.txtCustomCommand.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCustomCommand.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustomCommand.Location = New System.Drawing.Point(107, 3)
        Me.txtCustomCommand.Multiline = True
        Me.txtCustomCommand.Name = "txtCustomCommand"
        Me.txtCustomCommand.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCustomCommand.Size = New System.Drawing.Size(407, 38)
        Me.txtCustomCommand.TabIndex = 42
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonDropDown
        Me.ButtonX2.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonX2.Image = CType(resources.GetObject("ButtonX2.Image"), System.Drawing.Image)
        Me.ButtonX2.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.ButtonX2.Location = New System.Drawing.Point(46, 3)
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Size = New System.Drawing.Size(55, 38)
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX2.TabIndex = 40
        '
        'cboDeliveryShortcuts1
        '
        '
        '
        '
        Me.cboDeliveryShortcuts1.Border.Class = "TextBoxBorder"
        Me.cboDeliveryShortcuts1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cboDeliveryShortcuts1.Border.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.TableLayoutPanel2.SetColumnSpan(Me.cboDeliveryShortcuts1, 2)
        Me.cboDeliveryShortcuts1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboDeliveryShortcuts1.Location = New System.Drawing.Point(3, 47)
        Me.cboDeliveryShortcuts1.Name = "cboDeliveryShortcuts1"
        Me.cboDeliveryShortcuts1.Size = New System.Drawing.Size(581, 38)
        Me.cboDeliveryShortcuts1.TabIndex = 39
        Me.cboDeliveryShortcuts1.WatermarkText = "Add a favorite Custom Command here by pressing the button immediately above and t" & _
            "hen typing a useful command in to the text window"
        '
        'btnDeliveryShortcutDelete
        '
        Me.btnDeliveryShortcutDelete.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonDropDown
        Me.btnDeliveryShortcutDelete.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnDeliveryShortcutDelete.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnDeliveryShortcutDelete.ForeColor = System.Drawing.Color.Black
        Me.btnDeliveryShortcutDelete.Image = CType(resources.GetObject("btnDeliveryShortcutDelete.Image"), System.Drawing.Image)
        Me.btnDeliveryShortcutDelete.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnDeliveryShortcutDelete.Location = New System.Drawing.Point(10, 1)
        Me.btnDeliveryShortcutDelete.Name = "btnDeliveryShortcutDelete"
        Me.btnDeliveryShortcutDelete.Size = New System.Drawing.Size(604, 20)
        Me.btnDeliveryShortcutDelete.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnDeliveryShortcutDelete.TabIndex = 41
        Me.btnDeliveryShortcutDelete.Text = "Custom Command Shortcuts  (Settings saved independently)"
        '
        'chkEnableWatchdog
        '
        '
        '
        '
        Me.chkEnableWatchdog.BackgroundStyle.Class = ""
        Me.chkEnableWatchdog.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEnableWatchdog.Location = New System.Drawing.Point(538, 40)
        Me.chkEnableWatchdog.Name = "chkEnableWatchdog"
        Me.chkEnableWatchdog.Size = New System.Drawing.Size(78, 15)
        Me.chkEnableWatchdog.TabIndex = 125
        Me.chkEnableWatchdog.Text = "   Re-Enable"
        '
        'ButtonX23
        '
        Me.ButtonX23.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.ButtonX23.Location = New System.Drawing.Point(4, 18)
        Me.ButtonX23.Name = "ButtonX23"
        Me.ButtonX23.Size = New System.Drawing.Size(23, 23)
        Me.ButtonX23.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButtonX23.TabIndex = 32
        Me.ButtonX23.Text = "..."
        '
        'txtEventServerLog
        '
        Me.txtEventServerLog.Border.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtEventServerLog.Border.Class = "TextBoxBorder"
        Me.txtEventServerLog.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtEventServerLog.Border.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.txtEventServerLog.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtEventServerLog.ForeColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.txtEventServerLog.Location = New System.Drawing.Point(173, 19)
        Me.txtEventServerLog.Name = "txtEventServerLog"
        Me.txtEventServerLog.PreventEnterBeep = True
        Me.txtEventServerLog.Size = New System.Drawing.Size(441, 23)
        Me.txtEventServerLog.TabIndex = 30
        '
        'LabelX52
        '
        Me.LabelX52.BackColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX52.BackgroundStyle.Class = ""
        Me.LabelX52.ForeColor = System.Drawing.Color.White
        Me.LabelX52.Location = New System.Drawing.Point(173, 99)
        Me.LabelX52.Name = "LabelX52"
        Me.LabelX52.Size = New System.Drawing.Size(443, 14)
        Me.LabelX52.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX52.TabIndex = 35
        Me.LabelX52.Text = "If Enabled, Re-Enable Duration After Disabling"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1.Location = New System.Drawing.Point(560, 18)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(54, 23)
        Me.TextBox1.TabIndex = 87
        '
        'LabelX53
        '
        Me.LabelX53.Location = New System.Drawing.Point(460, 25)
        '
        '
        '
        Me.LabelX53.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.LabelX53.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.LabelX53.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.LabelX53.TabIndex = 88
        Me.LabelX53.Text = "Run at Every Interval:"
        '
        'LabelX56
        '
        Me.LabelX56.Location = New System.Drawing.Point(132, 378)
        Me.LabelX56.Name = "LabelX56"
        Me.LabelX56.Size = New System.Drawing.Size(84, 23)
        Me.LabelX56.TabIndex = 127
        Me.LabelX56.Text = "Until Specified Time: "
        '
        'dtStop
        '
        '
        '
        '
        Me.dtStop.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtStop.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtStop.ButtonDropDown.Visible = True
        Me.dtStop.ForeColor = System.Drawing.Color.White
        Me.dtStop.Format = DevComponents.Editors.eDateTimePickerFormat.[Long]
        Me.dtStop.IsPopupCalendarOpen = False
        Me.dtStop.Location = New System.Drawing.Point(218, 375)
        '
        '
        '
        Me.dtStop.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.dtStop.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.dtStop.MonthCalendar.BackgroundStyle.Class = "DateTimeInputMonthCalendar"
        '
        '
        '
        Me.dtStop.MonthCalendar.DisplayMonth = New Date(2018, 4, 1, 0, 0, 0, 0)
        Me.dtStop.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.dtStop.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.dtStop.MonthCalendar.NavigationBackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dtStop.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.dtStop.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtStop.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.dtStop.Name = "dtStop"
        Me.dtStop.ShowUpDown = True
        Me.dtStop.Size = New System.Drawing.Size(122, 23)
        Me.dtStop.BackgroundStyle.BackColor = System.Drawing.SystemColors.Highlight
        Me.dtStop.BackgroundStyle.BackColor2 = System.Drawing.SystemColors.Highlight
        Me.dtStop.BackgroundStyle.BackColorGradientAngle = 90
        Me.dtStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.dtStop.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.dtStop.TabIndex = 126
        '
        'cboEditAfter
        '
        Me.cboEditAfter.FormattingEnabled = True
        Me.cboEditAfter.Location = New System.Drawing.Point(218, 419)
        Me.cboEditAfter.Name = "cboEditAfter"
        Me.cboEditAfter.Size = New System.Drawing.Size(377, 22)
        Me.cboEditAfter.TabIndex = 51
        '
        'LabelX2
        '
        Me.LabelX2.Location = New System.Drawing.Point(139, 422)
        '
        '
        '
        Me.LabelX2.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX2.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX2.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX2.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX2.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX2.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX2.ForeColor = System.Drawing.Color.White
        Me.LabelX2.TabIndex = 50
        Me.LabelX2.Text = "E. After: "
        '
        'lblOptionalPrinterNameHidden
        '
        Me.lblOptionalPrinterNameHidden.BackColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.lblOptionalPrinterNameHidden.BackgroundStyle.Class = ""
        Me.lblOptionalPrinterNameHidden.BackgroundStyle.CornerDiameter = 5
        Me.lblOptionalPrinterNameHidden.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.lblOptionalPrinterNameHidden.ForeColor = System.Drawing.Color.White
        Me.lblOptionalPrinterNameHidden.Location = New System.Drawing.Point(231, 154)
        Me.lblOptionalPrinterNameHidden.Name = "lblOptionalPrinterNameHidden"
        Me.lblOptionalPrinterNameHidden.Size = New System.Drawing.Size(104, 23)
        Me.lblOptionalPrinterNameHidden.TextAlignment = System.Drawing.StringAlignment.Far
        Me.lblOptionalPrinterNameHidden.TabIndex = 120
        Me.lblOptionalPrinterNameHidden.Text = "Execute File"
        Me.lblOptionalPrinterNameHidden.Visible = False
        '
        'LabelX350
        '
        Me.LabelX350.BackgroundStyle.Class = ""
        Me.LabelX350.Location = New System.Drawing.Point(500, 70)
        Me.LabelX350.Name = "LabelX350"
        Me.LabelX350.Size = New System.Drawing.Size(148, 36)
        Me.LabelX350.TabIndex = 354
        Me.LabelX350.Text = "Listed commands & saved SQL statements can be created with each configured databa" & _
            "se server"
        Me.LabelX350.WordWrap = True
        '
        'LabelX352
        '
        Me.LabelX352.Location = New System.Drawing.Point(558, 38)
        Me.LabelX352.Name = "LabelX352"
        Me.LabelX352.Size = New System.Drawing.Size(90, 31)
        Me.LabelX352.TabIndex = 353
        Me.LabelX352.Text = "Saved SQL Statements"
        Me.LabelX352.WordWrap = True
        '
        'lstSavedSqlQueries
        '
        Me.lstSavedSqlQueries.ItemHeight = 14
        Me.lstSavedSqlQueries.Location = New System.Drawing.Point(55, 454)
        Me.lstSavedSqlQueries.Name = "lstSavedSqlQueries"
        Me.lstSavedSqlQueries.ScrollAlwaysVisible = True
        Me.lstSavedSqlQueries.Size = New System.Drawing.Size(5, 144)
        Me.lstSavedSqlQueries.TabIndex = 49
        '
        'SuperTabItem4
        '
        Me.SuperTabItem4.AttachedControl = Me.SuperTabControlPanel4
        Me.SuperTabItem4.GlobalItem = False
        Me.SuperTabItem4.Icon = CType(resources.GetObject("SuperTabItem4.Icon"), System.Drawing.Icon)
        Me.SuperTabItem4.Text = "Server Connectivity"
        '
        'SuperTabControlPanel4
        '
        Me.SuperTabControlPanel4.Controls.Add(Me.Import_File_Location)
        Me.SuperTabControlPanel4.Controls.Add(Me.Export_File_Location)
        Me.SuperTabControlPanel4.Controls.Add(Me.Success_File_Location)
        Me.SuperTabControlPanel4.Controls.Add(Me.Error_File_Location)
        Me.SuperTabControlPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel4.Location = New System.Drawing.Point(0, 19)
        Me.SuperTabControlPanel4.Name = "SuperTabControlPanel4"
        Me.SuperTabControlPanel4.Size = New System.Drawing.Size(656, 641)
        Me.SuperTabControlPanel4.TabIndex = 0
        Me.SuperTabControlPanel4.TabItem = Me.SuperTabItem4
        '
        'btnClearAgent
        '
        Me.btnClearAgent.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btnClearAgent.ForeColor = System.Drawing.Color.Black
        Me.btnClearAgent.Location = New System.Drawing.Point(510, 154)
        Me.btnClearAgent.Name = "btnClearAgent"
        Me.btnClearAgent.Size = New System.Drawing.Size(64, 23)
        Me.btnClearAgent.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnClearAgent.TabIndex = 17
        Me.btnClearAgent.Text = "Clear"
        '
        'cboOverrideDefaultPrinter
        '
        '
        '
        '
        Me.cboOverrideDefaultPrinter.BackgroundStyle.Class = ""
        Me.cboOverrideDefaultPrinter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cboOverrideDefaultPrinter.Location = New System.Drawing.Point(14, 92)
        Me.cboOverrideDefaultPrinter.Name = "cboOverrideDefaultPrinter"
        Me.cboOverrideDefaultPrinter.Size = New System.Drawing.Size(150, 23)
        Me.cboOverrideDefaultPrinter.TabIndex = 37
        Me.cboOverrideDefaultPrinter.Text = "   Override With:"
        '
        'txtOverrideDefaultPrinter
        '
        Me.txtOverrideDefaultPrinter.Border.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtOverrideDefaultPrinter.Border.Class = "TextBoxBorder"
        Me.txtOverrideDefaultPrinter.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtOverrideDefaultPrinter.Border.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.txtOverrideDefaultPrinter.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtOverrideDefaultPrinter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.txtOverrideDefaultPrinter.Location = New System.Drawing.Point(174, 92)
        Me.txtOverrideDefaultPrinter.Name = "txtOverrideDefaultPrinter"
        Me.txtOverrideDefaultPrinter.PreventEnterBeep = True
        Me.txtOverrideDefaultPrinter.Size = New System.Drawing.Size(242, 23)
        Me.txtOverrideDefaultPrinter.TabIndex = 36
        '
        'LabelX196
        '
        Me.LabelX196.Location = New System.Drawing.Point(140, 91)
        Me.LabelX196.Name = "LabelX196"
        Me.LabelX196.Size = New System.Drawing.Size(34, 23)
        Me.LabelX196.TabIndex = 24
        Me.LabelX196.Text = "To:"
        '
        'LabelX120
        '
        Me.LabelX120.Location = New System.Drawing.Point(378, 94)
        '
        '
        '
        Me.LabelX120.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX120.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX120.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX120.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX120.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX120.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX120.ForeColor = System.Drawing.Color.White
        Me.LabelX120.TabIndex = 91
        Me.LabelX120.Text = "S. Hidden:"
        '
        'LabelX117
        '
        Me.LabelX117.Location = New System.Drawing.Point(434, 153)
        '
        '
        '
        Me.LabelX117.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX117.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX117.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX117.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX117.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX117.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX117.ForeColor = System.Drawing.Color.White
        Me.LabelX117.TabIndex = 92
        Me.LabelX117.Text = "PDF Server:"
        '
        'DownAgent
        '
        Me.DownAgent.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonDropDown
        Me.DownAgent.Image = CType(resources.GetObject("DownAgent.Image"), System.Drawing.Image)
        Me.DownAgent.Location = New System.Drawing.Point(292, 207)
        Me.DownAgent.Name = "DownAgent"
        Me.DownAgent.Size = New System.Drawing.Size(100, 23)
        Me.DownAgent.TabIndex = 30
        Me.DownAgent.Text = "Move Down"
        '
        'UpAgent
        '
        Me.UpAgent.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonDropDown
        Me.UpAgent.Image = CType(resources.GetObject("UpAgent.Image"), System.Drawing.Image)
        Me.UpAgent.Location = New System.Drawing.Point(186, 207)
        Me.UpAgent.Name = "UpAgent"
        Me.UpAgent.Size = New System.Drawing.Size(100, 23)
        Me.UpAgent.TabIndex = 29
        Me.UpAgent.Text = "Move Up"
        '
        'LabelX9
        '
        Me.LabelX9.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.LabelX9.BackgroundStyle.Class = ""
        Me.LabelX9.ForeColor = System.Drawing.Color.White
        Me.LabelX9.Location = New System.Drawing.Point(14, 3)
        Me.LabelX9.Name = "LabelX9"
        Me.LabelX9.Size = New System.Drawing.Size(148, 23)
        Me.LabelX9.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX9.TabIndex = 26
        Me.LabelX9.Text = "Agents :"
        '
        'LabelX10
        '
        Me.LabelX10.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.LabelX10.BackgroundStyle.Class = ""
        Me.LabelX10.ForeColor = System.Drawing.Color.White
        Me.LabelX10.Location = New System.Drawing.Point(174, 3)
        Me.LabelX10.Name = "LabelX10"
        Me.LabelX10.Size = New System.Drawing.Size(483, 23)
        Me.LabelX10.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX10.TabIndex = 27
        Me.LabelX10.Text = "Agent Settings"
        '
        'grpPDFServerSettings
        '
        Me.grpPDFServerSettings.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpPDFServerSettings.Controls.Add(Me.LabelX1)
        Me.grpPDFServerSettings.Controls.Add(Me.TextBoxX1)
        Me.grpPDFServerSettings.Controls.Add(Me.ButtonX29)
        Me.grpPDFServerSettings.Controls.Add(Me.CboPrinterList)
        Me.grpPDFServerSettings.Controls.Add(Me.lblServerPath)
        Me.grpPDFServerSettings.ForeColor = System.Drawing.SystemColors.Desktop
        Me.grpPDFServerSettings.Location = New System.Drawing.Point(7, 8)
        Me.grpPDFServerSettings.Name = "grpPDFServerSettings"
        Me.grpPDFServerSettings.Size = New System.Drawing.Size(641, 285)
        '
        '
        '
        Me.grpPDFServerSettings.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.grpPDFServerSettings.Style.BackColorGradientAngle = 90
        Me.grpPDFServerSettings.Style.BackColorGradientType = DevComponents.DotNetBar.eGradientType.Linear
        Me.grpPDFServerSettings.Style.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpPDFServerSettings.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpPDFServerSettings.Style.BorderBottomWidth = 1
        Me.grpPDFServerSettings.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.grpPDFServerSettings.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpPDFServerSettings.Style.BorderLeftWidth = 1
        Me.grpPDFServerSettings.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpPDFServerSettings.Style.BorderRightWidth = 1
        Me.grpPDFServerSettings.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpPDFServerSettings.Style.BorderTopWidth = 1
        Me.grpPDFServerSettings.Style.CornerDiameter = 4
        Me.grpPDFServerSettings.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        '
        '
        '
        Me.grpPDFServerSettings.StyleMouseDown.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.grpPDFServerSettings.StyleMouseDown.BackColor2 = System.Drawing.SystemColors.ButtonFace
        Me.grpPDFServerSettings.StyleMouseDown.BackColorGradientAngle = 225
        Me.grpPDFServerSettings.StyleMouseDown.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpPDFServerSettings.StyleMouseDown.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.grpPDFServerSettings.StyleMouseDown.BorderWidth = 2
        Me.grpPDFServerSettings.StyleMouseDown.CornerDiameter = 4
        Me.grpPDFServerSettings.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpPDFServerSettings.StyleMouseDown.TextColor = System.Drawing.SystemColors.ControlText
        '
        '
        '
        Me.grpPDFServerSettings.StyleMouseOver.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.grpPDFServerSettings.StyleMouseOver.BackColor = System.Drawing.SystemColors.Control
        Me.grpPDFServerSettings.StyleMouseOver.BackColor2 = System.Drawing.SystemColors.Control
        Me.grpPDFServerSettings.StyleMouseOver.BackColorGradientAngle = 225
        Me.grpPDFServerSettings.StyleMouseOver.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpPDFServerSettings.StyleMouseOver.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.grpPDFServerSettings.StyleMouseOver.BorderWidth = 2
        Me.grpPDFServerSettings.StyleMouseOver.CornerDiameter = 4
        Me.grpPDFServerSettings.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpPDFServerSettings.StyleMouseOver.TextColor = System.Drawing.SystemColors.ControlText
        Me.grpPDFServerSettings.TabIndex = 43
        Me.grpPDFServerSettings.Text = "Server Configuration"
        '
        'txtDatabaseName
        '
        Me.txtDatabaseName.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtDatabaseName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.txtDatabaseName.Location = New System.Drawing.Point(407, 67)
        Me.txtDatabaseName.Multiline = True
        Me.txtDatabaseName.Name = "txtDatabaseName"
        Me.txtDatabaseName.Size = New System.Drawing.Size(144, 23)
        Me.txtDatabaseName.TabIndex = 18
        '
        'txtUserID
        '
        Me.txtUserID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtUserID.Location = New System.Drawing.Point(-631, -329)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(97, 20)
        Me.txtUserID.TabIndex = 87
        Me.txtUserID.Text = "v"
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPassword.Location = New System.Drawing.Point(-766, -330)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(158, 20)
        Me.txtPassword.TabIndex = 88
        Me.txtPassword.Text = "v"
        '
        'lblScheduleList
        '
        Me.lblScheduleList.Location = New System.Drawing.Point(447, -349)
        Me.lblScheduleList.Name = "lblScheduleList"
        Me.lblScheduleList.Size = New System.Drawing.Size(20, 20)
        Me.lblScheduleList.TabIndex = 100
        Me.lblScheduleList.Text = "LabelX4"
        '
        'ListBox1
        '
        Me.ListBox1.ItemHeight = 14
        Me.ListBox1.Location = New System.Drawing.Point(225, -328)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(17, 214)
        Me.ListBox1.TabIndex = 101
        Me.ListBox1.Visible = False
        '
        'Server_Path
        '
        Me.Server_Path.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Server_Path.ForeColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.Server_Path.Location = New System.Drawing.Point(-91, 47)
        Me.Server_Path.Name = "Server_Path"
        Me.Server_Path.Size = New System.Drawing.Size(235, 23)
        Me.Server_Path.TabIndex = 2
        '
        'chkAllowSQLEvents
        '
        '
        '
        '
        Me.chkAllowSQLEvents.BackgroundStyle.Class = ""
        Me.chkAllowSQLEvents.Checked = True
        Me.chkAllowSQLEvents.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAllowSQLEvents.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkAllowSQLEvents.Location = New System.Drawing.Point(509, 34)
        Me.chkAllowSQLEvents.Name = "chkAllowSQLEvents"
        Me.chkAllowSQLEvents.Size = New System.Drawing.Size(103, 23)
        Me.chkAllowSQLEvents.TabIndex = 34
        Me.chkAllowSQLEvents.Text = "   Enable Event"
        '
        'chkRunImmediately
        '
        '
        '
        '
        Me.chkRunImmediately.BackgroundStyle.Class = ""
        Me.chkRunImmediately.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkRunImmediately.Location = New System.Drawing.Point(125, 176)
        Me.chkRunImmediately.Name = "chkRunImmediately"
        Me.chkRunImmediately.Size = New System.Drawing.Size(271, 15)
        Me.chkRunImmediately.TabIndex = 82
        Me.chkRunImmediately.TabStop = False
        Me.chkRunImmediately.Text = "  Run Next INS Loop (Does Not Retain Setting)"
        '
        'dtEnd
        '
        '
        '
        '
        Me.dtEnd.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtEnd.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtEnd.ButtonDropDown.Visible = True
        Me.dtEnd.ForeColor = System.Drawing.Color.White
        Me.dtEnd.Format = DevComponents.Editors.eDateTimePickerFormat.[Long]
        Me.dtEnd.IsPopupCalendarOpen = False
        Me.dtEnd.Location = New System.Drawing.Point(218, 128)
        '
        '
        '
        Me.dtEnd.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.dtEnd.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.dtEnd.MonthCalendar.BackgroundStyle.Class = "DateTimeInputMonthCalendar"
        '
        '
        '
        Me.dtEnd.MonthCalendar.DisplayMonth = New Date(2018, 4, 1, 0, 0, 0, 0)
        Me.dtEnd.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.dtEnd.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.dtEnd.MonthCalendar.NavigationBackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dtEnd.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.dtEnd.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtEnd.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.dtEnd.Name = "dtEnd"
        Me.dtEnd.ShowUpDown = True
        Me.dtEnd.Size = New System.Drawing.Size(122, 23)
        Me.dtEnd.BackgroundStyle.BackColor = System.Drawing.SystemColors.Highlight
        Me.dtEnd.BackgroundStyle.BackColor2 = System.Drawing.SystemColors.Highlight
        Me.dtEnd.BackgroundStyle.BackColorGradientAngle = 90
        Me.dtEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.dtEnd.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.dtEnd.TabIndex = 4
        '
        'dtStartPicker
        '
        Me.dtStartPicker.Location = New System.Drawing.Point(265, -226)
        Me.dtStartPicker.Name = "dtStartPicker"
        Me.dtStartPicker.Size = New System.Drawing.Size(30, 20)
        Me.dtStartPicker.TabIndex = 56
        '
        'dtEndPicker
        '
        Me.dtEndPicker.Location = New System.Drawing.Point(266, -169)
        Me.dtEndPicker.Name = "dtEndPicker"
        Me.dtEndPicker.Size = New System.Drawing.Size(30, 20)
        Me.dtEndPicker.TabIndex = 57
        '
        'LabelX55
        '
        Me.LabelX55.Location = New System.Drawing.Point(140, 192)
        '
        '
        '
        Me.LabelX55.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX55.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX55.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX55.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX55.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX55.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX55.ForeColor = System.Drawing.Color.White
        Me.LabelX55.TabIndex = 59
        Me.LabelX55.Text = "S. Time: "
        '
        'dtStart
        '
        '
        '
        '
        Me.dtStart.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtStart.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtStart.ButtonDropDown.Visible = True
        Me.dtStart.ForeColor = System.Drawing.Color.White
        Me.dtStart.Format = DevComponents.Editors.eDateTimePickerFormat.[Long]
        Me.dtStart.IsPopupCalendarOpen = False
        Me.dtStart.Location = New System.Drawing.Point(218, 192)
        '
        '
        '
        Me.dtStart.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.dtStart.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.dtStart.MonthCalendar.BackgroundStyle.Class = "DateTimeInputMonthCalendar"
        '
        '
        '
        Me.dtStart.MonthCalendar.DisplayMonth = New Date(2018, 4, 1, 0, 0, 0, 0)
        Me.dtStart.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.dtStart.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.dtStart.MonthCalendar.NavigationBackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dtStart.MonthCalendar.NavigationBackgroundStyle.Class = ""
        Me.dtStart.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtStart.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.dtStart.Name = "dtStart"
        Me.dtStart.ShowUpDown = True
        Me.dtStart.Size = New System.Drawing.Size(122, 23)
        Me.dtStart.BackgroundStyle.BackColor = System.Drawing.SystemColors.Highlight
        Me.dtStart.BackgroundStyle.BackColor2 = System.Drawing.SystemColors.Highlight
        Me.dtStart.BackgroundStyle.BackColorGradientAngle = 90
        Me.dtStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.dtStart.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.dtStart.TabIndex = 3
        '
        'cboAgent2
        '
        '
        '
        '
        Me.cboAgent2.Border.Class = "TextBoxBorder"
        Me.cboAgent2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cboAgent2.Border.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.cboAgent2.DropDownHeight = 250
        Me.cboAgent2.ItemHeight = 14
        Me.cboAgent2.Items.AddRange(New Object() {"Entire C Drive", "Entire D Drive", "Entire E Drive", "Entire F Drive", "Entire G Drive", "Entire H Drive", "Entire I Drive", "Entire J Drive", "Entire K Drive", "Reports", "Pending", "Archive"})
        Me.cboAgent2.Location = New System.Drawing.Point(307, 201)
        Me.cboAgent2.Name = "cboAgent2"
        Me.cboAgent2.ReadOnly = True
        Me.cboAgent2.Size = New System.Drawing.Size(1, 20)
        Me.cboAgent2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cboAgent2.TabIndex = 11
        '
        'LabelX75
        '
        Me.LabelX75.Location = New System.Drawing.Point(178, 128)
        '
        '
        '
        Me.LabelX75.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX75.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX75.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX75.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.None
        Me.LabelX75.ForeColor = System.Drawing.Color.White
        Me.LabelX75.TabIndex = 81
        Me.LabelX75.Text = "Stop:"
        Me.LabelX75.Visible = False
        '
        'LabelX364
        '
        Me.LabelX364.BackColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX364.BackgroundStyle.Class = ""
        Me.LabelX364.ForeColor = System.Drawing.Color.White
        Me.LabelX364.Location = New System.Drawing.Point(225, -134)
        Me.LabelX364.Name = "LabelX364"
        Me.LabelX364.Size = New System.Drawing.Size(66, 23)
        Me.LabelX364.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX364.TabIndex = 0
        Me.LabelX364.Text = "Databases"
        '
        'LabelX363
        '
        Me.LabelX363.BackColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX363.BackgroundStyle.Class = ""
        Me.LabelX363.Location = New System.Drawing.Point(225, -76)
        Me.LabelX363.Name = "LabelX363"
        Me.LabelX363.Size = New System.Drawing.Size(66, 23)
        Me.LabelX363.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX363.TabIndex = 55
        Me.LabelX363.Text = "Database"
        '
        'LabelX4
        '
        Me.LabelX4.Location = New System.Drawing.Point(0, 0)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(75, 23)
        Me.LabelX4.TabIndex = 0
        '
        'LabelX5
        '
        Me.LabelX5.Location = New System.Drawing.Point(8, 130)
        '
        '
        '
        Me.LabelX5.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX5.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX5.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX5.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX5.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX5.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX5.ForeColor = System.Drawing.Color.White
        Me.LabelX5.TabIndex = 7
        Me.LabelX5.Text = "D. Saved:"
        '
        'Import_File_Location
        '
        Me.Import_File_Location.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Import_File_Location.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Import_File_Location.Location = New System.Drawing.Point(-760, -284)
        Me.Import_File_Location.Name = "Import_File_Location"
        Me.Import_File_Location.Size = New System.Drawing.Size(237, 23)
        Me.Import_File_Location.TabIndex = 3
        Me.Import_File_Location.Visible = False
        '
        'Export_File_Location
        '
        Me.Export_File_Location.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Export_File_Location.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Export_File_Location.Location = New System.Drawing.Point(-483, -200)
        Me.Export_File_Location.Name = "Export_File_Location"
        Me.Export_File_Location.Size = New System.Drawing.Size(249, 23)
        Me.Export_File_Location.TabIndex = 4
        Me.Export_File_Location.Visible = False
        '
        'Success_File_Location
        '
        Me.Success_File_Location.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Success_File_Location.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Success_File_Location.Location = New System.Drawing.Point(78, -41)
        Me.Success_File_Location.Name = "Success_File_Location"
        Me.Success_File_Location.Size = New System.Drawing.Size(264, 20)
        Me.Success_File_Location.TabIndex = 9
        '
        'Error_File_Location
        '
        Me.Error_File_Location.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Error_File_Location.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Error_File_Location.Location = New System.Drawing.Point(-604, -410)
        Me.Error_File_Location.Name = "Error_File_Location"
        Me.Error_File_Location.Size = New System.Drawing.Size(267, 23)
        Me.Error_File_Location.TabIndex = 10
        Me.Error_File_Location.Visible = False
        '
        'ButtonX5
        '
        Me.ButtonX5.Location = New System.Drawing.Point(-520, 45)
        Me.ButtonX5.Name = "ButtonX5"
        Me.ButtonX5.Size = New System.Drawing.Size(23, 23)
        Me.ButtonX5.TabIndex = 35
        Me.ButtonX5.Text = "..."
        '
        'ButtonX6
        '
        Me.ButtonX6.Location = New System.Drawing.Point(-246, -325)
        Me.ButtonX6.Name = "ButtonX6"
        Me.ButtonX6.Size = New System.Drawing.Size(23, 23)
        Me.ButtonX6.TabIndex = 36
        Me.ButtonX6.Text = "..."
        '
        'ButtonX7
        '
        Me.ButtonX7.Location = New System.Drawing.Point(-246, -296)
        Me.ButtonX7.Name = "ButtonX7"
        Me.ButtonX7.Size = New System.Drawing.Size(23, 23)
        Me.ButtonX7.TabIndex = 37
        Me.ButtonX7.Text = "..."
        '
        'ButtonX8
        '
        Me.ButtonX8.Location = New System.Drawing.Point(-262, -234)
        Me.ButtonX8.Name = "ButtonX8"
        Me.ButtonX8.Size = New System.Drawing.Size(23, 23)
        Me.ButtonX8.TabIndex = 38
        Me.ButtonX8.Text = "..."
        '
        'ButtonX9
        '
        Me.ButtonX9.Location = New System.Drawing.Point(-261, -176)
        Me.ButtonX9.Name = "ButtonX9"
        Me.ButtonX9.Size = New System.Drawing.Size(23, 23)
        Me.ButtonX9.TabIndex = 39
        Me.ButtonX9.Text = "..."
        '
        'cboEditAfterHidden
        '
        Me.cboEditAfterHidden.Location = New System.Drawing.Point(-260, 186)
        Me.cboEditAfterHidden.Name = "cboEditAfterHidden"
        Me.cboEditAfterHidden.Size = New System.Drawing.Size(121, 22)
        Me.cboEditAfterHidden.TabIndex = 22
        '
        'LabelX57
        '
        Me.LabelX57.Location = New System.Drawing.Point(2, 103)
        '
        '
        '
        Me.LabelX57.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX57.BackgroundStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX57.BackgroundStyle.BorderLeftWidth = 2
        Me.LabelX57.BackgroundStyle.BorderRightWidth = 2
        Me.LabelX57.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX57.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX57.ForeColor = System.Drawing.Color.White
        Me.LabelX57.TabIndex = 47
        Me.LabelX57.Text = "D. Time:"
        '
        'dtCleanupKeep
        '
        Me.dtCleanupKeep.CustomFormat = "##"
        Me.dtCleanupKeep.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtCleanupKeep.Location = New System.Drawing.Point(-262, -264)
        Me.dtCleanupKeep.Name = "dtCleanupKeep"
        Me.dtCleanupKeep.Size = New System.Drawing.Size(30, 20)
        Me.dtCleanupKeep.TabIndex = 45
        '
        'cboCleanupAgeMeasurement
        '
        Me.cboCleanupAgeMeasurement.Location = New System.Drawing.Point(-500, -48)
        Me.cboCleanupAgeMeasurement.Name = "cboCleanupAgeMeasurement"
        Me.cboCleanupAgeMeasurement.Size = New System.Drawing.Size(121, 22)
        Me.cboCleanupAgeMeasurement.TabIndex = 46
        '
        'txtLocalFilesToKeep
        '
        '
        '
        '
        Me.txtLocalFilesToKeep.Border.Class = "TextBoxBorder"
        Me.txtLocalFilesToKeep.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtLocalFilesToKeep.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocalFilesToKeep.Location = New System.Drawing.Point(-329, -202)
        Me.txtLocalFilesToKeep.Name = "txtLocalFilesToKeep"
        Me.txtLocalFilesToKeep.Size = New System.Drawing.Size(183, 23)
        Me.txtLocalFilesToKeep.TabIndex = 78
        '
        'txtRemoteFilesToKeep
        '
        '
        '
        '
        Me.txtRemoteFilesToKeep.Border.Class = "TextBoxBorder"
        Me.txtRemoteFilesToKeep.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtRemoteFilesToKeep.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemoteFilesToKeep.Location = New System.Drawing.Point(-261, -143)
        Me.txtRemoteFilesToKeep.Name = "txtRemoteFilesToKeep"
        Me.txtRemoteFilesToKeep.Size = New System.Drawing.Size(183, 23)
        Me.txtRemoteFilesToKeep.TabIndex = 79
        '
        'SuperTabItem5
        '
        Me.SuperTabItem5.AttachedControl = Me.SuperTabControlPanel5
        Me.SuperTabItem5.GlobalItem = False
        Me.SuperTabItem5.Icon = CType(resources.GetObject("SuperTabItem5.Icon"), System.Drawing.Icon)
        Me.SuperTabItem5.Text = "Agents and ETL Connectivity"
        '
        'SuperTabControlPanel5
        '
        Me.SuperTabControlPanel5.Controls.Add(Me.cboAgent2)
        Me.SuperTabControlPanel5.Controls.Add(Me.LabelX10)
        Me.SuperTabControlPanel5.Controls.Add(Me.LabelX9)
        Me.SuperTabControlPanel5.Controls.Add(Me.grpPDFServerSettings)
        Me.SuperTabControlPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel5.Location = New System.Drawing.Point(0, 19)
        Me.SuperTabControlPanel5.Name = "SuperTabControlPanel5"
        Me.SuperTabControlPanel5.Padding = New System.Windows.Forms.Padding(2)
        Me.SuperTabControlPanel5.Size = New System.Drawing.Size(656, 641)
        Me.SuperTabControlPanel5.TabIndex = 0
        Me.SuperTabControlPanel5.TabItem = Me.SuperTabItem5
        '
        'lblEmployeeIDHidden
        '
        Me.lblEmployeeIDHidden.BackColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.lblEmployeeIDHidden.BackgroundStyle.Class = ""
        Me.lblEmployeeIDHidden.BackgroundStyle.CornerDiameter = 5
        Me.lblEmployeeIDHidden.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.lblEmployeeIDHidden.ForeColor = System.Drawing.Color.White
        Me.lblEmployeeIDHidden.Location = New System.Drawing.Point(225, 158)
        Me.lblEmployeeIDHidden.Name = "lblEmployeeIDHidden"
        Me.lblEmployeeIDHidden.Size = New System.Drawing.Size(109, 23)
        Me.lblEmployeeIDHidden.TextAlignment = System.Drawing.StringAlignment.Far
        Me.lblEmployeeIDHidden.TabIndex = 122
        Me.lblEmployeeIDHidden.Text = "Employee_ID"
        Me.lblEmployeeIDHidden.Visible = False
        '
        'lblDestinationModeHidden
        '
        Me.lblDestinationModeHidden.BackColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.lblDestinationModeHidden.BackgroundStyle.Class = ""
        Me.lblDestinationModeHidden.BackgroundStyle.CornerDiameter = 5
        Me.lblDestinationModeHidden.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.lblDestinationModeHidden.ForeColor = System.Drawing.Color.White
        Me.lblDestinationModeHidden.Location = New System.Drawing.Point(225, 131)
        Me.lblDestinationModeHidden.Name = "lblDestinationModeHidden"
        Me.lblDestinationModeHidden.Size = New System.Drawing.Size(109, 23)
        Me.lblDestinationModeHidden.TextAlignment = System.Drawing.StringAlignment.Far
        Me.lblDestinationModeHidden.TabIndex = 120
        Me.lblDestinationModeHidden.Text = "Execute File"
        Me.lblDestinationModeHidden.Visible = False
        '
        'lblInitialModeHidden
        '
        Me.lblInitialModeHidden.BackColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.lblInitialModeHidden.BackgroundStyle.Class = ""
        Me.lblInitialModeHidden.BackgroundStyle.CornerDiameter = 5
        Me.lblInitialModeHidden.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.lblInitialModeHidden.ForeColor = System.Drawing.Color.White
        Me.lblInitialModeHidden.Location = New System.Drawing.Point(225, 104)
        Me.lblInitialModeHidden.Name = "lblInitialModeHidden"
        Me.lblInitialModeHidden.Size = New System.Drawing.Size(109, 23)
        Me.lblInitialModeHidden.TextAlignment = System.Drawing.StringAlignment.Far
        Me.lblInitialModeHidden.TabIndex = 118
        Me.lblInitialModeHidden.Text = "Execute File"
        Me.lblInitialModeHidden.Visible = False
        '
        'DBName
        '
        Me.DBName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DBName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DBName.Location = New System.Drawing.Point(-487, -345)
        Me.DBName.Name = "DBName"
        Me.DBName.Size = New System.Drawing.Size(96, 206)
        Me.DBName.TabIndex = 5
        Me.DBName.Text = "SET EveryRunTime EventSchedulePath"
        Me.DBName.Visible = False
        '
        'EveryRunTime
        '
        Me.EveryRunTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EveryRunTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EveryRunTime.Location = New System.Drawing.Point(1, -345)
        Me.EveryRunTime.Name = "EveryRunTime"
        Me.EveryRunTime.Size = New System.Drawing.Size(181, 20)
        Me.EveryRunTime.TabIndex = 27
        Me.EveryRunTime.Visible = False
        '
        'NextRunTime
        '
        Me.NextRunTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NextRunTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NextRunTime.Location = New System.Drawing.Point(-36, -371)
        Me.NextRunTime.Name = "NextRunTime"
        Me.NextRunTime.Size = New System.Drawing.Size(225, 22)
        Me.NextRunTime.TabIndex = 48
        Me.NextRunTime.Visible = False
        '
        'EmailTo
        '
        Me.EmailTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmailTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EmailTo.Location = New System.Drawing.Point(-288, -138)
        Me.EmailTo.Name = "EmailTo"
        Me.EmailTo.Size = New System.Drawing.Size(192, 20)
        Me.EmailTo.TabIndex = 21
        Me.EmailTo.Visible = False
        '
        'EmailSubject
        '
        Me.EmailSubject.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmailSubject.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EmailSubject.Location = New System.Drawing.Point(-282, -103)
        Me.EmailSubject.Name = "EmailSubject"
        Me.EmailSubject.Size = New System.Drawing.Size(186, 21)
        Me.EmailSubject.TabIndex = 33
        Me.EmailSubject.Visible = False
        '
        'EmailMessage
        '
        Me.EmailMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmailMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EmailMessage.Location = New System.Drawing.Point(-283, -71)
        Me.EmailMessage.Name = "EmailMessage"
        Me.EmailMessage.Size = New System.Drawing.Size(150, 18)
        Me.EmailMessage.TabIndex = 32
        Me.EmailMessage.Visible = False
        '
        'SuperTabItem3
        '
        Me.SuperTabItem3.AttachedControl = Me.SuperTabControlPanel3
        Me.SuperTabItem3.BeginGroup = True
        Me.SuperTabItem3.GlobalItem = False
        Me.SuperTabItem3.Icon = CType(resources.GetObject("SuperTabItem3.Icon"), System.Drawing.Icon)
        Me.SuperTabItem3.Text = "Description"
        '
        'SuperTabControlPanel3
        '
        Me.SuperTabControlPanel3.Controls.Add(Me.tbDescription)
        Me.SuperTabControlPanel3.Controls.Add(Me.LabelX28)
        Me.SuperTabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel3.Location = New System.Drawing.Point(0, 19)
        Me.SuperTabControlPanel3.Name = "SuperTabControlPanel3"
        Me.SuperTabControlPanel3.Padding = New System.Windows.Forms.Padding(1)
        Me.SuperTabControlPanel3.Size = New System.Drawing.Size(656, 641)
        Me.SuperTabControlPanel3.TabIndex = 0
        Me.SuperTabControlPanel3.TabItem = Me.SuperTabItem3
        '
        'tbDescription
        '
        Me.tbDescription.Location = New System.Drawing.Point(108, 30)
        Me.tbDescription.Multiline = True
        Me.tbDescription.Name = "tbDescription"
        Me.tbDescription.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tbDescription.Size = New System.Drawing.Size(388, 39)
        Me.tbDescription.TabIndex = 44
        '
        'LabelX28
        '
        Me.LabelX28.BackColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.LabelX28.BackgroundStyle.Class = ""
        Me.LabelX28.ForeColor = System.Drawing.Color.White
        Me.LabelX28.Location = New System.Drawing.Point(11, 31)
        Me.LabelX28.Name = "LabelX28"
        Me.LabelX28.Size = New System.Drawing.Size(91, 23)
        Me.LabelX28.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX28.TabIndex = 26
        Me.LabelX28.Text = "Description"
        '
        'ContextMenuBar1
        '
        Me.ContextMenuBar1.AntiAlias = True
        Me.ContextMenuBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnRefreshAgentLists, Me.btnSetFTPAgentsDefault})
        '
        'btnRefreshAgentLists
        '
        Me.btnRefreshAgentLists.FontBold = True
        Me.btnRefreshAgentLists.FontSize = 12.0!
        Me.btnRefreshAgentLists.Name = "btnRefreshAgentLists"
        Me.btnRefreshAgentLists.Text = "Reload Agent List"
        '
        'btnSetFTPAgentsDefault
        '
        Me.btnSetFTPAgentsDefault.FontBold = True
        Me.btnSetFTPAgentsDefault.FontSize = 12.0!
        Me.btnSetFTPAgentsDefault.Name = "btnSetFTPAgentsDefault"
        Me.btnSetFTPAgentsDefault.Text = "Clear Default Primary and Secondary Selections"
        '
        'txtCommandLineParams
        '
        Me.txtCommandLineParams.Location = New System.Drawing.Point(224, 210)
        Me.txtCommandLineParams.Name = "txtCommandLineParams"
        Me.txtCommandLineParams.Size = New System.Drawing.Size(225, 20)
        Me.txtCommandLineParams.TabIndex = 127
        '
        'frmEventsEditorSQL
        '
        Me.ClientSize = New System.Drawing.Size(656, 660)
        Me.Controls.Add(Me.ContextMenuBar1)
        Me.Controls.Add(Me.PanelEx1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEventsEditorSQL"
        Me.PanelEx1.ResumeLayout(False)
        CType(Me.SuperTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SuperTabControl1.ResumeLayout(False)
        Me.SuperTabControlPanel8.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.dtStopMultiProcess, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SuperTabControlPanel9.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.SuperTabControlPanel11.ResumeLayout(False)
        Me.SuperTabControlPanel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.dtStop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SuperTabControlPanel4.ResumeLayout(False)
        Me.grpPDFServerSettings.ResumeLayout(False)
        CType(Me.dtEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SuperTabControlPanel5.ResumeLayout(False)
        Me.SuperTabControlPanel3.ResumeLayout(False)
        Me.SuperTabControlPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
