' The options and settings window's designer code, which its designer files declare but do not hold: the controls the
' code uses, in a plain layout (a tab each of file, mail, database, archive, viewer and global settings, every setting
' under its name; OK and Cancel at the bottom). The handlers are wired at the end of InitializeComponent.
Partial Public Class frmOptionsAndSettings

    ' The same controls under the other names the window's code reads them by.
    Friend WithEvents JnTextBoxX1 As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' Holds the same TextBoxX instance as TextBoxDefaultWorkTempFolder, assigned in
    ''' InitializeComponent, so text set through either name is read through the other; before
    ''' InitializeComponent runs this field is Nothing.
    ''' </summary>
    Friend WithEvents JnTextBoxX2 As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' Points at TextBoxDefaultMailZipFileName on the File Settings tab.
    ''' </summary>
    Friend WithEvents JnTextBoxX3 As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' Points at TextBoxDefaultOutputFolder; note that the numbers of the JnTextBoxX aliases do not
    ''' follow the order of the boxes on the tab.
    ''' </summary>
    Friend WithEvents JnTextBoxX4 As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' Points at TextBoxArchiveFolder on the Archive Settings tab.
    ''' </summary>
    Friend WithEvents JnTextBoxIO33 As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' Points at FolderBrowserDialog1, so both names open one dialog whose last chosen path is kept
    ''' between uses.
    ''' </summary>
    Friend WithEvents JnFolderBrowserDialogX1 As System.Windows.Forms.FolderBrowserDialog
    ''' <summary>
    ''' Points at TextBoxServer; the IMAP test copies its trimmed text into TextBoxIMAPServer when
    ''' that box is empty.
    ''' </summary>
    Friend WithEvents txtSMTPServer As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' txtSMTPPort and jnSMTPPortNumber both point at TextBoxPort, so the two names always show one
    ''' value.
    ''' </summary>
    Friend WithEvents txtSMTPPort As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents jnSMTPPortNumber As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' Points at TextBoxAuthenticationID; the IMAP test treats its text as a token file path when
    ''' it contains a set substring, and as the login user otherwise.
    ''' </summary>
    Friend WithEvents txtSMTPUsername As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' Points at TextBoxAuthenticationPassword, which InitializeComponent masks with the system
    ''' password character; the IMAP test compares it with My.Application.gSMTPPassword and sends it
    ''' only on the plain login path.
    ''' </summary>
    Friend WithEvents txtSMTPPassword As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' Points at TextBoxEmailAcct; the IMAP test uses its trimmed text as the test message's sender
    ''' and recipient and as the login user on the token file path.
    ''' </summary>
    Friend WithEvents txtSMTPFromAddress As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' Points at ComboBoxExDateParsingFormat, whose KeyPress is wired to
    ''' ComboBoxDateParsingFormat_KeyPress.
    ''' </summary>
    Friend WithEvents ComboBoxDateParsingFormat As DevComponents.DotNetBar.Controls.ComboBoxEx
    ''' <summary>
    ''' Points at ComboBoxDTFormat, whose KeyPress is wired to ComboBoxDTFormat_KeyPress.
    ''' </summary>
    Friend WithEvents txtEditExportDateTimeFormat As DevComponents.DotNetBar.Controls.ComboBoxEx
    ''' <summary>
    ''' Points at OpenFileDialog1.
    ''' </summary>
    Friend WithEvents dlgOpenCustomFile As System.Windows.Forms.OpenFileDialog

    ' Controls the code uses that no designer file declared.
    Friend WithEvents cmbDTStampShort As DevComponents.DotNetBar.Controls.ComboBoxEx
    ''' <summary>
    ''' Added to the File Settings tab at width 240 with no label of its own, right after
    ''' cmbDTStampShort.
    ''' </summary>
    Friend WithEvents cmbDTParseShortDay As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LabelX24 As DevComponents.DotNetBar.LabelX
    Friend WithEvents JnCheckBoxX1 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents JnCheckBoxX2 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents JnCheckBoxX3 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents JnCheckBoxX4 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents JnCheckBoxX5 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents JnCheckBoxX6 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents LabelX16 As DevComponents.DotNetBar.LabelX
    Friend WithEvents JnTextBoxX5 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX26 As DevComponents.DotNetBar.LabelX
    Friend WithEvents JnComboOffice365AccountType As DevComponents.DotNetBar.Controls.ComboBoxEx
    ''' <summary>
    ''' Placed on the Mail Settings tab; InitializeComponent wires no handler to it.
    ''' </summary>
    Friend WithEvents ButtonOtherAutoConfiguredCheckEmail As jnWindowsControlsLibrary.jnButtonControl
    ''' <summary>
    ''' Declared as jnOptionsTextBox, so its text can also be read through TextBoxText.
    ''' </summary>
    Friend WithEvents JnTextBoxControlJSONFile As jnOptionsTextBox
    Friend WithEvents checkboxEnableEmail As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ComboBoxSMTPemailaddressFrom As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboBoxSMTPemailAddressTO As DevComponents.DotNetBar.Controls.ComboBoxEx
    ''' <summary>
    ''' Starts hidden; the IMAP test sets its text and visibility at each step and calls DoEvents so
    ''' the change paints while the handler is still running.
    ''' </summary>
    Friend WithEvents lblTestMailStatus As System.Windows.Forms.Label
    Friend WithEvents txtGMailAccount As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents chkUseMSALAuthentication As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtMSALClientId As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtMSALTenantId As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' Starts hidden, like lblProgressBar.
    ''' </summary>
    Friend WithEvents lblEmailStatus As System.Windows.Forms.Label
    Friend WithEvents lblProgressBar As System.Windows.Forms.Label
    ''' <summary>
    ''' The archive folder's Browse button, wired to JnButtonControl1_Click.
    ''' </summary>
    Friend WithEvents JnButtonControl1 As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents jnArchiveScriptsPathAndFileName As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' Linked both ways with TabItemViewerSettings through TabItem and AttachedControl.
    ''' </summary>
    Friend WithEvents TabControlPanel5 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItemViewerSettings As DevComponents.DotNetBar.TabItem
    Friend WithEvents TextBoxZentalinUserID As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxZentalinPassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxJurisWebAPIAddress As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxWebUserID As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxWebPassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxNetDocumentsClientId As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxNetDocumentsClientSecret As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxLegalCounsel365ClientId As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxDocumentExportFolder As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxDistributionQueueFilePrefix As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxDistributionQueuePrefix As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxMultiDistributionQueueLockFilePrefix As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxMultiDistributionQueuePrefix As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxDocumentAssemblyJobQueuePrefix As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents DefaultJobTypeForNewMailboxesComboBox As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TextBoxDocumentAssemblyBatchPrefix As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents CheckBoxShowDebugInfo As DevComponents.DotNetBar.Controls.CheckBoxX
    ''' <summary>
    ''' A plain text box, so the seconds value is not checked as a number here.
    ''' </summary>
    Friend WithEvents TextBoxSpeechThrottle As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cboPhoneNumber As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TextBoxS3Folder As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxS3Bucket As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents chkReportNameIsMailSubject As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkReportAttachmentIsPDF As DevComponents.DotNetBar.Controls.CheckBoxX
    ''' <summary>
    ''' Wired through Click, not CheckedChanged, so a change made in code does not run its handler.
    ''' </summary>
    Friend WithEvents chkSaveMailMessagesInSentFolder As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkAddSignatureAutomaticallyToNewWithSave As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtMailSignaturetitle As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblSignatureinfo As System.Windows.Forms.Label
    ''' <summary>
    ''' Wired through CheckedChanged, so setting Checked in code also runs
    ''' chkSilentPrint_CheckedChanged.
    ''' </summary>
    Friend WithEvents chkSilentPrint As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkPrintDialogAfter As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkKeepOfficeAlive As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkDoNotSavePDF As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents TabControlPanel6 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItemGlobal As DevComponents.DotNetBar.TabItem
    Friend WithEvents txtMasterPass As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtTestMasterPass As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' Declared as a CheckBoxX and shown with a check box caption on the Global Options tab.
    ''' </summary>
    Friend WithEvents lblMyUserID As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblMyPassword As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblMyELMPassword As DevComponents.DotNetBar.Controls.CheckBoxX
    ''' <summary>
    ''' Declared as a ComboBoxEx, shown under the User ID form label.
    ''' </summary>
    Friend WithEvents lblMyUserIDLong As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cboReportView As DevComponents.DotNetBar.Controls.ComboBoxEx
    ''' <summary>
    ''' Only the width is set, so the NumericUpDown keeps its default range and increment.
    ''' </summary>
    Friend WithEvents nudMaxNumberOfPastReports As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkShowCountByDefault As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cboReportRunnerDefaultReportLocation As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkShowReportLocationOnOpenDialog As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cboReportViewOnStartup As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cboForwardRecurringReportsLocation As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtBackDaysInTreeView As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents chkDeleteScheduledReportHistory As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkHideDuplicates As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblDBVersion As System.Windows.Forms.Label
    Friend WithEvents chkUseRemoteUserFileLocation As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cboShareLevel As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkStartWithWindows As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkUseSystemTray As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkCheckExportDestination As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents nudTimingOfExportDestinationCheck As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtExportDestinationLocation As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtLocationOfLogInOutExecutable As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtLocationOfRSSReader As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents chkShowReportPackingList As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents nudDBCommandTimeout As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMinutesToRecheckSharingPermissions As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDaysToKeepOldVersions As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMinimumDaysForStatistics As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudNumberOfItemsInThreadNewsFeedAndForum As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboUnitOfMeasure As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkOnlyAdministratorsCanUpdateReportComments As DevComponents.DotNetBar.Controls.CheckBoxX
    ''' <summary>
    ''' Declared as a CheckBoxX, so it holds a checked state and not a number.
    ''' </summary>
    Friend WithEvents nudSecondsToWaitBeforeCursorIsChanged As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents JnButtonGlobalOptions As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonAdminPassword As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonSetAllToDefaults As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents btnHelp As jnWindowsControlsLibrary.jnButtonControl
    ''' <summary>
    ''' Docked to fill and holding the tab control; it is added to the form before Panel1, so Panel1
    ''' docks to the bottom first and this panel takes the space left above it.
    ''' </summary>
    Friend WithEvents PanelEx1 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents GroupPanel8 As DevComponents.DotNetBar.Controls.GroupPanel
    ''' <summary>
    ''' Created in InitializeComponent but added to no panel; as a dialog it is shown only when code
    ''' calls it.
    ''' </summary>
    Friend WithEvents OpenFileDialogHookFileReturnJSON As System.Windows.Forms.OpenFileDialog

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SuperValidator1 = New DevComponents.DotNetBar.Validator.SuperValidator()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PanelEx1 = New DevComponents.DotNetBar.PanelEx()
        Me.GroupPanel8 = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.JnButtonOK = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.LabelPleaseWait = New System.Windows.Forms.Label()
        Me.TabControlGlobalOptions = New DevComponents.DotNetBar.TabControl()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBoxDateFormat = New System.Windows.Forms.GroupBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileDialogHookFileReturnJSON = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel()
        Me.TabItemFileSettings = New DevComponents.DotNetBar.TabItem()
        Me.JnLabelReportFolder = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxDefaultReportFolder = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnButtonBrowseReport = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnLabelDefaultOutputFolder = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxDefaultOutputFolder = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnButtonBrowseDest = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnLabelDefaultOutboxTempFolder = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxDefaultWorkTempFolder = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnButtonBrowseWorkFolder = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnLabelStampFormat = New jnWindowsControlsLibrary.jnLabelControl()
        Me.ComboBoxDTFormat = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.CheckBoxDTDisk = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxDTMail = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxDTFTP = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.JnLabelMailZipAttachFileName = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxDefaultMailZipFileName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.CheckBoxZipMailAttachments = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.JnLabeFTPFilesZipFileName = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxDefaultFTPZipFileName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.CheckBoxZipFTPAttachments = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.JnLabelControl2 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.ComboBoxExDateParsingFormat = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.JnLabelCultureCode = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxCultureCode = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbDTStampShort = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbDTParseShortDay = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LabelX24 = New DevComponents.DotNetBar.LabelX()
        Me.JnCheckBoxX1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.JnCheckBoxX2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.JnCheckBoxX3 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.JnCheckBoxX4 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.JnCheckBoxX5 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.JnCheckBoxX6 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LabelX16 = New DevComponents.DotNetBar.LabelX()
        Me.JnTextBoxX5 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX26 = New DevComponents.DotNetBar.LabelX()
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel()
        Me.TabItemMailSettings = New DevComponents.DotNetBar.TabItem()
        Me.JnLabelServer = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxServer = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelPort = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxPort = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelEmailAccount = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxEmailAcct = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxEmailName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.RadioButtonSimpleIDPassword = New System.Windows.Forms.RadioButton()
        Me.RadioButtonTokenOauth2 = New System.Windows.Forms.RadioButton()
        Me.JnLabelSMTPUserName = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxAuthenticationID = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelAuthenticationPassword = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxAuthenticationPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnComboOffice365AccountType = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.JnButtonOffice365AutoConfigure = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonGmailAutoConfigure = New jnWindowsControlsLibrary.jnButtonControl()
        Me.ButtonOtherAutoConfiguredCheckEmail = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonControlChooseJSON = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnTextBoxControlJSONFile = New jnOptionsTextBox()
        Me.JnButtonControlGetToken = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnLabelMailSubject = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxEmailSubject = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.CheckBoxUseBatchFileName = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxUseReportDescription = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.JnLabelCCsAndBCCs = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxCC = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxBCC = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelControl1 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxAppendThisMessageOnCancel = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.checkboxEnableEmail = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ComboBoxSMTPemailaddressFrom = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboBoxSMTPemailAddressTO = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ButtonTEST = New DevComponents.DotNetBar.ButtonX()
        Me.lblTestMailStatus = New System.Windows.Forms.Label()
        Me.JnLabelEncryptionProtocol = New jnWindowsControlsLibrary.jnLabelControl()
        Me.ButtonSSLTLSSMIME = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnLabelBatchAnomolies = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxAutomaticEmergencyNotifications = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtGMailAccount = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.chkUseMSALAuthentication = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtMSALClientId = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtMSALTenantId = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonEmergencyTest = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnLabelIMAPAppendSent = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxIMAPServer = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelIMAPPort = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxIMAPPort = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelIMAPBox = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxIMAPBox = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnButtonIMAPTest = New jnWindowsControlsLibrary.jnButtonControl()
        Me.lblEmailStatus = New System.Windows.Forms.Label()
        Me.lblProgressBar = New System.Windows.Forms.Label()
        Me.LabelXMailVideo = New DevComponents.DotNetBar.LabelX()
        Me.LabelFreeReportRunnerSMTPServer = New System.Windows.Forms.Label()
        Me.JnLabelMailSettingsMsg = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel()
        Me.TabItemDatabaseSettings = New DevComponents.DotNetBar.TabItem()
        Me.JnLabelGlobalUserID = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxGlobalID = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelGlobalPassword = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxGlobalPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.CheckBoxNotify1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.DateTimeInput1 = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.TextBoxNotify1 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.CheckBoxNotify2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.DateTimeInput2 = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.TextBoxNotify2 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.CheckBoxNotify3 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.DateTimeInput3 = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.TextBoxNotify3 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelWebPortalAuthorized = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxXWebPortalAuthorized = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnButtonResetWebPortalAuthorization = New jnWindowsControlsLibrary.jnButtonControl()
        Me.TabControlPanel4 = New DevComponents.DotNetBar.TabControlPanel()
        Me.TabItemArchiveSettings = New DevComponents.DotNetBar.TabItem()
        Me.JnLabelArchive = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxArchiveFolder = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnButtonControl1 = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnLabelControl4 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxArchiveDays = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.CheckBoxArchiveFailureTriggersError = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.JnLabelControl5 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.jnArchiveScriptsPathAndFileName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnButtonBrowseArchive = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnLabelControl6 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelControl7 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelControl8 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelControl9 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelControl3 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TabControlPanel5 = New DevComponents.DotNetBar.TabControlPanel()
        Me.TabItemViewerSettings = New DevComponents.DotNetBar.TabItem()
        Me.TextBoxZentalinUserID = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxZentalinPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxJurisWebAPIAddress = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxWebUserID = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxWebPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxNetDocumentsClientId = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxNetDocumentsClientSecret = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxLegalCounsel365ClientId = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxDocumentExportFolder = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxDistributionQueueFilePrefix = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxDistributionQueuePrefix = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxMultiDistributionQueueLockFilePrefix = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxMultiDistributionQueuePrefix = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxDocumentAssemblyJobQueuePrefix = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.DefaultJobTypeForNewMailboxesComboBox = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TextBoxDocumentAssemblyBatchPrefix = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.CheckBoxShowDebugInfo = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TextBoxSpeechThrottle = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cboPhoneNumber = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TextBoxS3Folder = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxS3Bucket = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.chkReportNameIsMailSubject = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkReportAttachmentIsPDF = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkSaveMailMessagesInSentFolder = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkAddSignatureAutomaticallyToNewWithSave = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtMailSignaturetitle = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblSignatureinfo = New System.Windows.Forms.Label()
        Me.chkSilentPrint = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkPrintDialogAfter = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkKeepOfficeAlive = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkDoNotSavePDF = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TabControlPanel6 = New DevComponents.DotNetBar.TabControlPanel()
        Me.TabItemGlobal = New DevComponents.DotNetBar.TabItem()
        Me.txtMasterPass = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtTestMasterPass = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblMyUserID = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblMyPassword = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblMyELMPassword = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblMyUserIDLong = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cboReportView = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.nudMaxNumberOfPastReports = New System.Windows.Forms.NumericUpDown()
        Me.chkShowCountByDefault = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cboReportRunnerDefaultReportLocation = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkShowReportLocationOnOpenDialog = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cboReportViewOnStartup = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cboForwardRecurringReportsLocation = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtBackDaysInTreeView = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.chkDeleteScheduledReportHistory = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkHideDuplicates = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblDBVersion = New System.Windows.Forms.Label()
        Me.chkUseRemoteUserFileLocation = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cboShareLevel = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkStartWithWindows = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkUseSystemTray = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkCheckExportDestination = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.nudTimingOfExportDestinationCheck = New System.Windows.Forms.NumericUpDown()
        Me.txtExportDestinationLocation = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtLocationOfLogInOutExecutable = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtLocationOfRSSReader = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.chkShowReportPackingList = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.nudDBCommandTimeout = New System.Windows.Forms.NumericUpDown()
        Me.nudMinutesToRecheckSharingPermissions = New System.Windows.Forms.NumericUpDown()
        Me.nudDaysToKeepOldVersions = New System.Windows.Forms.NumericUpDown()
        Me.nudMinimumDaysForStatistics = New System.Windows.Forms.NumericUpDown()
        Me.nudNumberOfItemsInThreadNewsFeedAndForum = New System.Windows.Forms.NumericUpDown()
        Me.cboUnitOfMeasure = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkOnlyAdministratorsCanUpdateReportComments = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.nudSecondsToWaitBeforeCursorIsChanged = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.JnButtonGlobalOptions = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonAdminPassword = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonSetAllToDefaults = New jnWindowsControlsLibrary.jnButtonControl()
        Me.btnHelp = New jnWindowsControlsLibrary.jnButtonControl()
        ' The other names of the same controls.
        Me.JnTextBoxX1 = Me.TextBoxDefaultReportFolder
        Me.JnTextBoxX4 = Me.TextBoxDefaultOutputFolder
        Me.JnTextBoxX2 = Me.TextBoxDefaultWorkTempFolder
        Me.JnTextBoxX3 = Me.TextBoxDefaultMailZipFileName
        Me.JnTextBoxIO33 = Me.TextBoxArchiveFolder
        Me.JnFolderBrowserDialogX1 = Me.FolderBrowserDialog1
        Me.txtSMTPServer = Me.TextBoxServer
        Me.txtSMTPPort = Me.TextBoxPort
        Me.jnSMTPPortNumber = Me.TextBoxPort
        Me.txtSMTPUsername = Me.TextBoxAuthenticationID
        Me.txtSMTPPassword = Me.TextBoxAuthenticationPassword
        Me.txtSMTPFromAddress = Me.TextBoxEmailAcct
        Me.ComboBoxDateParsingFormat = Me.ComboBoxExDateParsingFormat
        Me.txtEditExportDateTimeFormat = Me.ComboBoxDTFormat
        Me.dlgOpenCustomFile = Me.OpenFileDialog1
        Me.SuspendLayout()

        ' File Settings
        Me.TabItemFileSettings.Text = "File Settings"
        Dim oTabControlPanel1 As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.JnLabelReportFolder.Text = "Report folder"
        Me.JnLabelReportFolder.AutoSize = True
        oTabControlPanel1.Controls.Add(Me.JnLabelReportFolder)
        Me.TextBoxDefaultReportFolder.Width = 240
        oTabControlPanel1.Controls.Add(Me.TextBoxDefaultReportFolder)
        Me.JnButtonBrowseReport.Text = "Browse..."
        oTabControlPanel1.Controls.Add(Me.JnButtonBrowseReport)
        Me.JnLabelDefaultOutputFolder.Text = "Output folder"
        Me.JnLabelDefaultOutputFolder.AutoSize = True
        oTabControlPanel1.Controls.Add(Me.JnLabelDefaultOutputFolder)
        Me.TextBoxDefaultOutputFolder.Width = 240
        oTabControlPanel1.Controls.Add(Me.TextBoxDefaultOutputFolder)
        Me.JnButtonBrowseDest.Text = "Browse..."
        oTabControlPanel1.Controls.Add(Me.JnButtonBrowseDest)
        Me.JnLabelDefaultOutboxTempFolder.Text = "Work folder"
        Me.JnLabelDefaultOutboxTempFolder.AutoSize = True
        oTabControlPanel1.Controls.Add(Me.JnLabelDefaultOutboxTempFolder)
        Me.TextBoxDefaultWorkTempFolder.Width = 240
        oTabControlPanel1.Controls.Add(Me.TextBoxDefaultWorkTempFolder)
        Me.JnButtonBrowseWorkFolder.Text = "Browse..."
        oTabControlPanel1.Controls.Add(Me.JnButtonBrowseWorkFolder)
        Me.JnLabelStampFormat.Text = "Date and time stamp"
        Me.JnLabelStampFormat.AutoSize = True
        oTabControlPanel1.Controls.Add(Me.JnLabelStampFormat)
        Me.ComboBoxDTFormat.Width = 240
        oTabControlPanel1.Controls.Add(Me.ComboBoxDTFormat)
        Me.CheckBoxDTDisk.Text = "Stamp files on disk"
        Me.CheckBoxDTDisk.AutoSize = True
        oTabControlPanel1.Controls.Add(Me.CheckBoxDTDisk)
        Me.CheckBoxDTMail.Text = "Stamp mailed files"
        Me.CheckBoxDTMail.AutoSize = True
        oTabControlPanel1.Controls.Add(Me.CheckBoxDTMail)
        Me.CheckBoxDTFTP.Text = "Stamp FTP files"
        Me.CheckBoxDTFTP.AutoSize = True
        oTabControlPanel1.Controls.Add(Me.CheckBoxDTFTP)
        Me.JnLabelMailZipAttachFileName.Text = "Mail zip file name"
        Me.JnLabelMailZipAttachFileName.AutoSize = True
        oTabControlPanel1.Controls.Add(Me.JnLabelMailZipAttachFileName)
        Me.TextBoxDefaultMailZipFileName.Width = 240
        oTabControlPanel1.Controls.Add(Me.TextBoxDefaultMailZipFileName)
        Me.CheckBoxZipMailAttachments.Text = "Zip mail attachments"
        Me.CheckBoxZipMailAttachments.AutoSize = True
        oTabControlPanel1.Controls.Add(Me.CheckBoxZipMailAttachments)
        Me.JnLabeFTPFilesZipFileName.Text = "FTP zip file name"
        Me.JnLabeFTPFilesZipFileName.AutoSize = True
        oTabControlPanel1.Controls.Add(Me.JnLabeFTPFilesZipFileName)
        Me.TextBoxDefaultFTPZipFileName.Width = 240
        oTabControlPanel1.Controls.Add(Me.TextBoxDefaultFTPZipFileName)
        Me.CheckBoxZipFTPAttachments.Text = "Zip FTP files"
        Me.CheckBoxZipFTPAttachments.AutoSize = True
        oTabControlPanel1.Controls.Add(Me.CheckBoxZipFTPAttachments)
        Me.JnLabelControl2.Text = "Date parsing format"
        Me.JnLabelControl2.AutoSize = True
        oTabControlPanel1.Controls.Add(Me.JnLabelControl2)
        Me.ComboBoxExDateParsingFormat.Width = 240
        oTabControlPanel1.Controls.Add(Me.ComboBoxExDateParsingFormat)
        Me.JnLabelCultureCode.Text = "Culture code"
        Me.JnLabelCultureCode.AutoSize = True
        oTabControlPanel1.Controls.Add(Me.JnLabelCultureCode)
        Me.TextBoxCultureCode.Width = 240
        oTabControlPanel1.Controls.Add(Me.TextBoxCultureCode)
        Me.cmbDTStampShort.Width = 240
        oTabControlPanel1.Controls.Add(Me.cmbDTStampShort)
        Me.cmbDTParseShortDay.Width = 240
        oTabControlPanel1.Controls.Add(Me.cmbDTParseShortDay)
        Me.LabelX24.Text = "Viewer options"
        Me.LabelX24.AutoSize = True
        oTabControlPanel1.Controls.Add(Me.LabelX24)
        Me.JnCheckBoxX1.Text = "Option 1"
        Me.JnCheckBoxX1.AutoSize = True
        oTabControlPanel1.Controls.Add(Me.JnCheckBoxX1)
        Me.JnCheckBoxX2.Text = "Option 2"
        Me.JnCheckBoxX2.AutoSize = True
        oTabControlPanel1.Controls.Add(Me.JnCheckBoxX2)
        Me.JnCheckBoxX3.Text = "Option 3"
        Me.JnCheckBoxX3.AutoSize = True
        oTabControlPanel1.Controls.Add(Me.JnCheckBoxX3)
        Me.JnCheckBoxX4.Text = "Option 4"
        Me.JnCheckBoxX4.AutoSize = True
        oTabControlPanel1.Controls.Add(Me.JnCheckBoxX4)
        Me.JnCheckBoxX5.Text = "Option 5"
        Me.JnCheckBoxX5.AutoSize = True
        oTabControlPanel1.Controls.Add(Me.JnCheckBoxX5)
        Me.JnCheckBoxX6.Text = "Option 6"
        Me.JnCheckBoxX6.AutoSize = True
        oTabControlPanel1.Controls.Add(Me.JnCheckBoxX6)
        Me.LabelX16.AutoSize = True
        oTabControlPanel1.Controls.Add(Me.LabelX16)
        Me.JnTextBoxX5.Width = 240
        oTabControlPanel1.Controls.Add(Me.JnTextBoxX5)
        Me.LabelX26.AutoSize = True
        oTabControlPanel1.Controls.Add(Me.LabelX26)
        Me.TabControlPanel1.Controls.Add(oTabControlPanel1)
        Me.TabItemFileSettings.AttachedControl = Me.TabControlPanel1
        Me.TabControlPanel1.TabItem = Me.TabItemFileSettings
        Me.TabControlGlobalOptions.Controls.Add(Me.TabControlPanel1)
        Me.TabControlGlobalOptions.Tabs.Add(Me.TabItemFileSettings)
        ' Mail Settings
        Me.TabItemMailSettings.Text = "Mail Settings"
        Dim oTabControlPanel2 As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.JnLabelServer.Text = "SMTP server"
        Me.JnLabelServer.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.JnLabelServer)
        Me.TextBoxServer.Width = 240
        oTabControlPanel2.Controls.Add(Me.TextBoxServer)
        Me.JnLabelPort.Text = "Port"
        Me.JnLabelPort.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.JnLabelPort)
        Me.TextBoxPort.Width = 240
        oTabControlPanel2.Controls.Add(Me.TextBoxPort)
        Me.JnLabelEmailAccount.Text = "From address"
        Me.JnLabelEmailAccount.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.JnLabelEmailAccount)
        Me.TextBoxEmailAcct.Width = 240
        oTabControlPanel2.Controls.Add(Me.TextBoxEmailAcct)
        Me.TextBoxEmailName.Width = 240
        oTabControlPanel2.Controls.Add(Me.TextBoxEmailName)
        Me.RadioButtonSimpleIDPassword.Text = "User ID and password"
        Me.RadioButtonSimpleIDPassword.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.RadioButtonSimpleIDPassword)
        Me.RadioButtonTokenOauth2.Text = "OAuth2 token file"
        Me.RadioButtonTokenOauth2.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.RadioButtonTokenOauth2)
        Me.JnLabelSMTPUserName.Text = "User ID (or token file)"
        Me.JnLabelSMTPUserName.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.JnLabelSMTPUserName)
        Me.TextBoxAuthenticationID.Width = 240
        oTabControlPanel2.Controls.Add(Me.TextBoxAuthenticationID)
        Me.JnLabelAuthenticationPassword.Text = "Password"
        Me.JnLabelAuthenticationPassword.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.JnLabelAuthenticationPassword)
        Me.TextBoxAuthenticationPassword.Width = 240
        oTabControlPanel2.Controls.Add(Me.TextBoxAuthenticationPassword)
        Me.JnComboOffice365AccountType.Width = 240
        oTabControlPanel2.Controls.Add(Me.JnComboOffice365AccountType)
        Me.JnButtonOffice365AutoConfigure.Text = "Microsoft 365"
        oTabControlPanel2.Controls.Add(Me.JnButtonOffice365AutoConfigure)
        Me.JnButtonGmailAutoConfigure.Text = "Gmail"
        oTabControlPanel2.Controls.Add(Me.JnButtonGmailAutoConfigure)
        Me.ButtonOtherAutoConfiguredCheckEmail.Text = "Check e-mail"
        oTabControlPanel2.Controls.Add(Me.ButtonOtherAutoConfiguredCheckEmail)
        Me.JnButtonControlChooseJSON.Text = "Token file..."
        oTabControlPanel2.Controls.Add(Me.JnButtonControlChooseJSON)
        Me.JnTextBoxControlJSONFile.Width = 240
        oTabControlPanel2.Controls.Add(Me.JnTextBoxControlJSONFile)
        Me.JnButtonControlGetToken.Text = "Get token"
        oTabControlPanel2.Controls.Add(Me.JnButtonControlGetToken)
        Me.JnLabelMailSubject.Text = "Subject"
        Me.JnLabelMailSubject.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.JnLabelMailSubject)
        Me.TextBoxEmailSubject.Width = 240
        oTabControlPanel2.Controls.Add(Me.TextBoxEmailSubject)
        Me.CheckBoxUseBatchFileName.Text = "Use batch file name"
        Me.CheckBoxUseBatchFileName.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.CheckBoxUseBatchFileName)
        Me.CheckBoxUseReportDescription.Text = "Use report description"
        Me.CheckBoxUseReportDescription.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.CheckBoxUseReportDescription)
        Me.JnLabelCCsAndBCCs.Text = "CC and BCC"
        Me.JnLabelCCsAndBCCs.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.JnLabelCCsAndBCCs)
        Me.TextBoxCC.Width = 240
        oTabControlPanel2.Controls.Add(Me.TextBoxCC)
        Me.TextBoxBCC.Width = 240
        oTabControlPanel2.Controls.Add(Me.TextBoxBCC)
        Me.JnLabelControl1.Text = "Message on cancel"
        Me.JnLabelControl1.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.JnLabelControl1)
        Me.TextBoxAppendThisMessageOnCancel.Width = 240
        oTabControlPanel2.Controls.Add(Me.TextBoxAppendThisMessageOnCancel)
        Me.checkboxEnableEmail.Text = "Enable e-mail"
        Me.checkboxEnableEmail.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.checkboxEnableEmail)
        Me.ComboBoxSMTPemailaddressFrom.Width = 240
        oTabControlPanel2.Controls.Add(Me.ComboBoxSMTPemailaddressFrom)
        Me.ComboBoxSMTPemailAddressTO.Width = 240
        oTabControlPanel2.Controls.Add(Me.ComboBoxSMTPemailAddressTO)
        Me.ButtonTEST.Text = "Send test mail"
        oTabControlPanel2.Controls.Add(Me.ButtonTEST)
        Me.lblTestMailStatus.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.lblTestMailStatus)
        Me.JnLabelEncryptionProtocol.Text = "SSL/TLS and S/MIME"
        Me.JnLabelEncryptionProtocol.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.JnLabelEncryptionProtocol)
        Me.ButtonSSLTLSSMIME.Text = "SSL/TLS/S-MIME..."
        oTabControlPanel2.Controls.Add(Me.ButtonSSLTLSSMIME)
        Me.JnLabelBatchAnomolies.Text = "Emergency notifications"
        Me.JnLabelBatchAnomolies.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.JnLabelBatchAnomolies)
        Me.TextBoxAutomaticEmergencyNotifications.Width = 240
        oTabControlPanel2.Controls.Add(Me.TextBoxAutomaticEmergencyNotifications)
        Me.txtGMailAccount.Width = 240
        oTabControlPanel2.Controls.Add(Me.txtGMailAccount)
        Me.chkUseMSALAuthentication.Text = "Microsoft 365 sign-in"
        Me.chkUseMSALAuthentication.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.chkUseMSALAuthentication)
        Me.txtMSALClientId.Width = 240
        oTabControlPanel2.Controls.Add(Me.txtMSALClientId)
        Me.txtMSALTenantId.Width = 240
        oTabControlPanel2.Controls.Add(Me.txtMSALTenantId)
        Me.ButtonEmergencyTest.Text = "Emergency test"
        oTabControlPanel2.Controls.Add(Me.ButtonEmergencyTest)
        Me.JnLabelIMAPAppendSent.Text = "IMAP server"
        Me.JnLabelIMAPAppendSent.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.JnLabelIMAPAppendSent)
        Me.TextBoxIMAPServer.Width = 240
        oTabControlPanel2.Controls.Add(Me.TextBoxIMAPServer)
        Me.JnLabelIMAPPort.Text = "IMAP port"
        Me.JnLabelIMAPPort.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.JnLabelIMAPPort)
        Me.TextBoxIMAPPort.Width = 240
        oTabControlPanel2.Controls.Add(Me.TextBoxIMAPPort)
        Me.JnLabelIMAPBox.Text = "IMAP mailbox"
        Me.JnLabelIMAPBox.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.JnLabelIMAPBox)
        Me.TextBoxIMAPBox.Width = 240
        oTabControlPanel2.Controls.Add(Me.TextBoxIMAPBox)
        Me.JnButtonIMAPTest.Text = "IMAP test"
        oTabControlPanel2.Controls.Add(Me.JnButtonIMAPTest)
        Me.lblEmailStatus.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.lblEmailStatus)
        Me.lblProgressBar.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.lblProgressBar)
        Me.LabelXMailVideo.Text = "Mail set-up video"
        Me.LabelXMailVideo.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.LabelXMailVideo)
        Me.LabelFreeReportRunnerSMTPServer.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.LabelFreeReportRunnerSMTPServer)
        Me.JnLabelMailSettingsMsg.AutoSize = True
        oTabControlPanel2.Controls.Add(Me.JnLabelMailSettingsMsg)
        Me.TabControlPanel2.Controls.Add(oTabControlPanel2)
        Me.TabItemMailSettings.AttachedControl = Me.TabControlPanel2
        Me.TabControlPanel2.TabItem = Me.TabItemMailSettings
        Me.TabControlGlobalOptions.Controls.Add(Me.TabControlPanel2)
        Me.TabControlGlobalOptions.Tabs.Add(Me.TabItemMailSettings)
        ' Database Settings
        Me.TabItemDatabaseSettings.Text = "Database Settings"
        Dim oTabControlPanel3 As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.JnLabelGlobalUserID.Text = "Global user ID"
        Me.JnLabelGlobalUserID.AutoSize = True
        oTabControlPanel3.Controls.Add(Me.JnLabelGlobalUserID)
        Me.TextBoxGlobalID.Width = 240
        oTabControlPanel3.Controls.Add(Me.TextBoxGlobalID)
        Me.JnLabelGlobalPassword.Text = "Global password"
        Me.JnLabelGlobalPassword.AutoSize = True
        oTabControlPanel3.Controls.Add(Me.JnLabelGlobalPassword)
        Me.TextBoxGlobalPassword.Width = 240
        oTabControlPanel3.Controls.Add(Me.TextBoxGlobalPassword)
        Me.CheckBoxNotify1.Text = "Notify"
        Me.CheckBoxNotify1.AutoSize = True
        oTabControlPanel3.Controls.Add(Me.CheckBoxNotify1)
        oTabControlPanel3.Controls.Add(Me.DateTimeInput1)
        Me.TextBoxNotify1.Width = 240
        oTabControlPanel3.Controls.Add(Me.TextBoxNotify1)
        Me.CheckBoxNotify2.Text = "Notify"
        Me.CheckBoxNotify2.AutoSize = True
        oTabControlPanel3.Controls.Add(Me.CheckBoxNotify2)
        oTabControlPanel3.Controls.Add(Me.DateTimeInput2)
        Me.TextBoxNotify2.Width = 240
        oTabControlPanel3.Controls.Add(Me.TextBoxNotify2)
        Me.CheckBoxNotify3.Text = "Notify"
        Me.CheckBoxNotify3.AutoSize = True
        oTabControlPanel3.Controls.Add(Me.CheckBoxNotify3)
        oTabControlPanel3.Controls.Add(Me.DateTimeInput3)
        Me.TextBoxNotify3.Width = 240
        oTabControlPanel3.Controls.Add(Me.TextBoxNotify3)
        Me.JnLabelWebPortalAuthorized.Text = "Web portal authorized"
        Me.JnLabelWebPortalAuthorized.AutoSize = True
        oTabControlPanel3.Controls.Add(Me.JnLabelWebPortalAuthorized)
        Me.TextBoxXWebPortalAuthorized.Width = 240
        oTabControlPanel3.Controls.Add(Me.TextBoxXWebPortalAuthorized)
        Me.JnButtonResetWebPortalAuthorization.Text = "Reset web portal authorization"
        oTabControlPanel3.Controls.Add(Me.JnButtonResetWebPortalAuthorization)
        Me.TabControlPanel3.Controls.Add(oTabControlPanel3)
        Me.TabItemDatabaseSettings.AttachedControl = Me.TabControlPanel3
        Me.TabControlPanel3.TabItem = Me.TabItemDatabaseSettings
        Me.TabControlGlobalOptions.Controls.Add(Me.TabControlPanel3)
        Me.TabControlGlobalOptions.Tabs.Add(Me.TabItemDatabaseSettings)
        ' Archive Settings
        Me.TabItemArchiveSettings.Text = "Archive Settings"
        Dim oTabControlPanel4 As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.JnLabelArchive.Text = "Archive folder"
        Me.JnLabelArchive.AutoSize = True
        oTabControlPanel4.Controls.Add(Me.JnLabelArchive)
        Me.TextBoxArchiveFolder.Width = 240
        oTabControlPanel4.Controls.Add(Me.TextBoxArchiveFolder)
        Me.JnButtonControl1.Text = "Browse..."
        oTabControlPanel4.Controls.Add(Me.JnButtonControl1)
        Me.JnLabelControl4.Text = "Days to keep"
        Me.JnLabelControl4.AutoSize = True
        oTabControlPanel4.Controls.Add(Me.JnLabelControl4)
        Me.TextBoxArchiveDays.Width = 240
        oTabControlPanel4.Controls.Add(Me.TextBoxArchiveDays)
        Me.CheckBoxArchiveFailureTriggersError.Text = "An archive failure is an error"
        Me.CheckBoxArchiveFailureTriggersError.AutoSize = True
        oTabControlPanel4.Controls.Add(Me.CheckBoxArchiveFailureTriggersError)
        Me.JnLabelControl5.Text = "Archive script"
        Me.JnLabelControl5.AutoSize = True
        oTabControlPanel4.Controls.Add(Me.JnLabelControl5)
        Me.jnArchiveScriptsPathAndFileName.Width = 240
        oTabControlPanel4.Controls.Add(Me.jnArchiveScriptsPathAndFileName)
        Me.JnButtonBrowseArchive.Text = "Browse..."
        oTabControlPanel4.Controls.Add(Me.JnButtonBrowseArchive)
        Me.JnLabelControl6.AutoSize = True
        oTabControlPanel4.Controls.Add(Me.JnLabelControl6)
        Me.JnLabelControl7.AutoSize = True
        oTabControlPanel4.Controls.Add(Me.JnLabelControl7)
        Me.JnLabelControl8.AutoSize = True
        oTabControlPanel4.Controls.Add(Me.JnLabelControl8)
        Me.JnLabelControl9.AutoSize = True
        oTabControlPanel4.Controls.Add(Me.JnLabelControl9)
        Me.JnLabelControl3.AutoSize = True
        oTabControlPanel4.Controls.Add(Me.JnLabelControl3)
        Me.TabControlPanel4.Controls.Add(oTabControlPanel4)
        Me.TabItemArchiveSettings.AttachedControl = Me.TabControlPanel4
        Me.TabControlPanel4.TabItem = Me.TabItemArchiveSettings
        Me.TabControlGlobalOptions.Controls.Add(Me.TabControlPanel4)
        Me.TabControlGlobalOptions.Tabs.Add(Me.TabItemArchiveSettings)
        ' Viewer Settings
        Me.TabItemViewerSettings.Text = "Viewer Settings"
        Dim oTabControlPanel5 As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .AutoScroll = True}
        oTabControlPanel5.Controls.Add(New Label() With {.Text = "User ID", .AutoSize = True})
        Me.TextBoxZentalinUserID.Width = 240
        oTabControlPanel5.Controls.Add(Me.TextBoxZentalinUserID)
        oTabControlPanel5.Controls.Add(New Label() With {.Text = "Password", .AutoSize = True})
        Me.TextBoxZentalinPassword.Width = 240
        oTabControlPanel5.Controls.Add(Me.TextBoxZentalinPassword)
        oTabControlPanel5.Controls.Add(New Label() With {.Text = "Web API address", .AutoSize = True})
        Me.TextBoxJurisWebAPIAddress.Width = 240
        oTabControlPanel5.Controls.Add(Me.TextBoxJurisWebAPIAddress)
        oTabControlPanel5.Controls.Add(New Label() With {.Text = "Web user ID", .AutoSize = True})
        Me.TextBoxWebUserID.Width = 240
        oTabControlPanel5.Controls.Add(Me.TextBoxWebUserID)
        oTabControlPanel5.Controls.Add(New Label() With {.Text = "Web password", .AutoSize = True})
        Me.TextBoxWebPassword.Width = 240
        oTabControlPanel5.Controls.Add(Me.TextBoxWebPassword)
        oTabControlPanel5.Controls.Add(New Label() With {.Text = "Document store client ID", .AutoSize = True})
        Me.TextBoxNetDocumentsClientId.Width = 240
        oTabControlPanel5.Controls.Add(Me.TextBoxNetDocumentsClientId)
        oTabControlPanel5.Controls.Add(New Label() With {.Text = "Document store client secret", .AutoSize = True})
        Me.TextBoxNetDocumentsClientSecret.Width = 240
        oTabControlPanel5.Controls.Add(Me.TextBoxNetDocumentsClientSecret)
        oTabControlPanel5.Controls.Add(New Label() With {.Text = "Client ID", .AutoSize = True})
        Me.TextBoxLegalCounsel365ClientId.Width = 240
        oTabControlPanel5.Controls.Add(Me.TextBoxLegalCounsel365ClientId)
        oTabControlPanel5.Controls.Add(New Label() With {.Text = "Document export folder", .AutoSize = True})
        Me.TextBoxDocumentExportFolder.Width = 240
        oTabControlPanel5.Controls.Add(Me.TextBoxDocumentExportFolder)
        oTabControlPanel5.Controls.Add(New Label() With {.Text = "Distribution queue file prefix", .AutoSize = True})
        Me.TextBoxDistributionQueueFilePrefix.Width = 240
        oTabControlPanel5.Controls.Add(Me.TextBoxDistributionQueueFilePrefix)
        oTabControlPanel5.Controls.Add(New Label() With {.Text = "Distribution queue prefix", .AutoSize = True})
        Me.TextBoxDistributionQueuePrefix.Width = 240
        oTabControlPanel5.Controls.Add(Me.TextBoxDistributionQueuePrefix)
        oTabControlPanel5.Controls.Add(New Label() With {.Text = "Multi-distribution lock file prefix", .AutoSize = True})
        Me.TextBoxMultiDistributionQueueLockFilePrefix.Width = 240
        oTabControlPanel5.Controls.Add(Me.TextBoxMultiDistributionQueueLockFilePrefix)
        oTabControlPanel5.Controls.Add(New Label() With {.Text = "Multi-distribution queue prefix", .AutoSize = True})
        Me.TextBoxMultiDistributionQueuePrefix.Width = 240
        oTabControlPanel5.Controls.Add(Me.TextBoxMultiDistributionQueuePrefix)
        oTabControlPanel5.Controls.Add(New Label() With {.Text = "Document assembly job queue prefix", .AutoSize = True})
        Me.TextBoxDocumentAssemblyJobQueuePrefix.Width = 240
        oTabControlPanel5.Controls.Add(Me.TextBoxDocumentAssemblyJobQueuePrefix)
        oTabControlPanel5.Controls.Add(New Label() With {.Text = "Default job type of new mailboxes", .AutoSize = True})
        Me.DefaultJobTypeForNewMailboxesComboBox.Width = 240
        oTabControlPanel5.Controls.Add(Me.DefaultJobTypeForNewMailboxesComboBox)
        oTabControlPanel5.Controls.Add(New Label() With {.Text = "Document assembly batch prefix", .AutoSize = True})
        Me.TextBoxDocumentAssemblyBatchPrefix.Width = 240
        oTabControlPanel5.Controls.Add(Me.TextBoxDocumentAssemblyBatchPrefix)
        Me.CheckBoxShowDebugInfo.Text = "Show debug information"
        Me.CheckBoxShowDebugInfo.AutoSize = True
        oTabControlPanel5.Controls.Add(Me.CheckBoxShowDebugInfo)
        oTabControlPanel5.Controls.Add(New Label() With {.Text = "Speech throttle (seconds)", .AutoSize = True})
        Me.TextBoxSpeechThrottle.Width = 240
        oTabControlPanel5.Controls.Add(Me.TextBoxSpeechThrottle)
        oTabControlPanel5.Controls.Add(New Label() With {.Text = "SMS phone number", .AutoSize = True})
        Me.cboPhoneNumber.Width = 240
        oTabControlPanel5.Controls.Add(Me.cboPhoneNumber)
        oTabControlPanel5.Controls.Add(New Label() With {.Text = "Storage folder", .AutoSize = True})
        Me.TextBoxS3Folder.Width = 240
        oTabControlPanel5.Controls.Add(Me.TextBoxS3Folder)
        oTabControlPanel5.Controls.Add(New Label() With {.Text = "Storage bucket", .AutoSize = True})
        Me.TextBoxS3Bucket.Width = 240
        oTabControlPanel5.Controls.Add(Me.TextBoxS3Bucket)
        Me.chkReportNameIsMailSubject.Text = "Report name is the mail subject"
        Me.chkReportNameIsMailSubject.AutoSize = True
        oTabControlPanel5.Controls.Add(Me.chkReportNameIsMailSubject)
        Me.chkReportAttachmentIsPDF.Text = "Report attachment is PDF"
        Me.chkReportAttachmentIsPDF.AutoSize = True
        oTabControlPanel5.Controls.Add(Me.chkReportAttachmentIsPDF)
        Me.chkSaveMailMessagesInSentFolder.Text = "Save mail in the Sent folder"
        Me.chkSaveMailMessagesInSentFolder.AutoSize = True
        oTabControlPanel5.Controls.Add(Me.chkSaveMailMessagesInSentFolder)
        Me.chkAddSignatureAutomaticallyToNewWithSave.Text = "Add the signature to new mail"
        Me.chkAddSignatureAutomaticallyToNewWithSave.AutoSize = True
        oTabControlPanel5.Controls.Add(Me.chkAddSignatureAutomaticallyToNewWithSave)
        oTabControlPanel5.Controls.Add(New Label() With {.Text = "Signature title", .AutoSize = True})
        Me.txtMailSignaturetitle.Width = 240
        oTabControlPanel5.Controls.Add(Me.txtMailSignaturetitle)
        Me.lblSignatureinfo.Text = "Signature"
        Me.lblSignatureinfo.AutoSize = True
        oTabControlPanel5.Controls.Add(Me.lblSignatureinfo)
        Me.chkSilentPrint.Text = "Silent print"
        Me.chkSilentPrint.AutoSize = True
        oTabControlPanel5.Controls.Add(Me.chkSilentPrint)
        Me.chkPrintDialogAfter.Text = "Print dialog after a silent print"
        Me.chkPrintDialogAfter.AutoSize = True
        oTabControlPanel5.Controls.Add(Me.chkPrintDialogAfter)
        Me.chkKeepOfficeAlive.Text = "Keep Office open"
        Me.chkKeepOfficeAlive.AutoSize = True
        oTabControlPanel5.Controls.Add(Me.chkKeepOfficeAlive)
        Me.chkDoNotSavePDF.Text = "Do not save the PDF"
        Me.chkDoNotSavePDF.AutoSize = True
        oTabControlPanel5.Controls.Add(Me.chkDoNotSavePDF)
        Me.TabControlPanel5.Controls.Add(oTabControlPanel5)
        Me.TabItemViewerSettings.AttachedControl = Me.TabControlPanel5
        Me.TabControlPanel5.TabItem = Me.TabItemViewerSettings
        Me.TabControlGlobalOptions.Controls.Add(Me.TabControlPanel5)
        Me.TabControlGlobalOptions.Tabs.Add(Me.TabItemViewerSettings)
        ' Global Options
        Me.TabItemGlobal.Text = "Global Options"
        Dim oTabControlPanel6 As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .AutoScroll = True}
        oTabControlPanel6.Controls.Add(New Label() With {.Text = "Master password", .AutoSize = True})
        Me.txtMasterPass.Width = 240
        oTabControlPanel6.Controls.Add(Me.txtMasterPass)
        oTabControlPanel6.Controls.Add(New Label() With {.Text = "Test master password", .AutoSize = True})
        Me.txtTestMasterPass.Width = 240
        oTabControlPanel6.Controls.Add(Me.txtTestMasterPass)
        Me.lblMyUserID.Text = "Remember my user ID"
        Me.lblMyUserID.AutoSize = True
        oTabControlPanel6.Controls.Add(Me.lblMyUserID)
        Me.lblMyPassword.Text = "Remember my password"
        Me.lblMyPassword.AutoSize = True
        oTabControlPanel6.Controls.Add(Me.lblMyPassword)
        Me.lblMyELMPassword.Text = "Remember my ELM password"
        Me.lblMyELMPassword.AutoSize = True
        oTabControlPanel6.Controls.Add(Me.lblMyELMPassword)
        oTabControlPanel6.Controls.Add(New Label() With {.Text = "User ID form", .AutoSize = True})
        Me.lblMyUserIDLong.Width = 240
        oTabControlPanel6.Controls.Add(Me.lblMyUserIDLong)
        oTabControlPanel6.Controls.Add(New Label() With {.Text = "Report view", .AutoSize = True})
        Me.cboReportView.Width = 240
        oTabControlPanel6.Controls.Add(Me.cboReportView)
        oTabControlPanel6.Controls.Add(New Label() With {.Text = "Past reports kept", .AutoSize = True})
        Me.nudMaxNumberOfPastReports.Width = 240
        oTabControlPanel6.Controls.Add(Me.nudMaxNumberOfPastReports)
        Me.chkShowCountByDefault.Text = "Show counts"
        Me.chkShowCountByDefault.AutoSize = True
        oTabControlPanel6.Controls.Add(Me.chkShowCountByDefault)
        oTabControlPanel6.Controls.Add(New Label() With {.Text = "Default report location", .AutoSize = True})
        Me.cboReportRunnerDefaultReportLocation.Width = 240
        oTabControlPanel6.Controls.Add(Me.cboReportRunnerDefaultReportLocation)
        Me.chkShowReportLocationOnOpenDialog.Text = "Show report location on open"
        Me.chkShowReportLocationOnOpenDialog.AutoSize = True
        oTabControlPanel6.Controls.Add(Me.chkShowReportLocationOnOpenDialog)
        oTabControlPanel6.Controls.Add(New Label() With {.Text = "Report view at start", .AutoSize = True})
        Me.cboReportViewOnStartup.Width = 240
        oTabControlPanel6.Controls.Add(Me.cboReportViewOnStartup)
        oTabControlPanel6.Controls.Add(New Label() With {.Text = "Recurring reports location", .AutoSize = True})
        Me.cboForwardRecurringReportsLocation.Width = 240
        oTabControlPanel6.Controls.Add(Me.cboForwardRecurringReportsLocation)
        oTabControlPanel6.Controls.Add(New Label() With {.Text = "Days back in the tree", .AutoSize = True})
        Me.txtBackDaysInTreeView.Width = 240
        oTabControlPanel6.Controls.Add(Me.txtBackDaysInTreeView)
        Me.chkDeleteScheduledReportHistory.Text = "Delete scheduled report history"
        Me.chkDeleteScheduledReportHistory.AutoSize = True
        oTabControlPanel6.Controls.Add(Me.chkDeleteScheduledReportHistory)
        Me.chkHideDuplicates.Text = "Hide duplicates"
        Me.chkHideDuplicates.AutoSize = True
        oTabControlPanel6.Controls.Add(Me.chkHideDuplicates)
        Me.lblDBVersion.AutoSize = True
        oTabControlPanel6.Controls.Add(Me.lblDBVersion)
        Me.chkUseRemoteUserFileLocation.Text = "Use remote user file location"
        Me.chkUseRemoteUserFileLocation.AutoSize = True
        oTabControlPanel6.Controls.Add(Me.chkUseRemoteUserFileLocation)
        oTabControlPanel6.Controls.Add(New Label() With {.Text = "Share level", .AutoSize = True})
        Me.cboShareLevel.Width = 240
        oTabControlPanel6.Controls.Add(Me.cboShareLevel)
        Me.chkStartWithWindows.Text = "Start with the system"
        Me.chkStartWithWindows.AutoSize = True
        oTabControlPanel6.Controls.Add(Me.chkStartWithWindows)
        Me.chkUseSystemTray.Text = "Use the system tray"
        Me.chkUseSystemTray.AutoSize = True
        oTabControlPanel6.Controls.Add(Me.chkUseSystemTray)
        Me.chkCheckExportDestination.Text = "Check the export destination"
        Me.chkCheckExportDestination.AutoSize = True
        oTabControlPanel6.Controls.Add(Me.chkCheckExportDestination)
        oTabControlPanel6.Controls.Add(New Label() With {.Text = "Export destination check (minutes)", .AutoSize = True})
        Me.nudTimingOfExportDestinationCheck.Width = 240
        oTabControlPanel6.Controls.Add(Me.nudTimingOfExportDestinationCheck)
        oTabControlPanel6.Controls.Add(New Label() With {.Text = "Export destination", .AutoSize = True})
        Me.txtExportDestinationLocation.Width = 240
        oTabControlPanel6.Controls.Add(Me.txtExportDestinationLocation)
        oTabControlPanel6.Controls.Add(New Label() With {.Text = "Log in/out program", .AutoSize = True})
        Me.txtLocationOfLogInOutExecutable.Width = 240
        oTabControlPanel6.Controls.Add(Me.txtLocationOfLogInOutExecutable)
        oTabControlPanel6.Controls.Add(New Label() With {.Text = "News reader", .AutoSize = True})
        Me.txtLocationOfRSSReader.Width = 240
        oTabControlPanel6.Controls.Add(Me.txtLocationOfRSSReader)
        Me.chkShowReportPackingList.Text = "Show the report packing list"
        Me.chkShowReportPackingList.AutoSize = True
        oTabControlPanel6.Controls.Add(Me.chkShowReportPackingList)
        oTabControlPanel6.Controls.Add(New Label() With {.Text = "Database command timeout", .AutoSize = True})
        Me.nudDBCommandTimeout.Width = 240
        oTabControlPanel6.Controls.Add(Me.nudDBCommandTimeout)
        oTabControlPanel6.Controls.Add(New Label() With {.Text = "Minutes to recheck sharing", .AutoSize = True})
        Me.nudMinutesToRecheckSharingPermissions.Width = 240
        oTabControlPanel6.Controls.Add(Me.nudMinutesToRecheckSharingPermissions)
        oTabControlPanel6.Controls.Add(New Label() With {.Text = "Days to keep old versions", .AutoSize = True})
        Me.nudDaysToKeepOldVersions.Width = 240
        oTabControlPanel6.Controls.Add(Me.nudDaysToKeepOldVersions)
        oTabControlPanel6.Controls.Add(New Label() With {.Text = "Minimum days of statistics", .AutoSize = True})
        Me.nudMinimumDaysForStatistics.Width = 240
        oTabControlPanel6.Controls.Add(Me.nudMinimumDaysForStatistics)
        oTabControlPanel6.Controls.Add(New Label() With {.Text = "News items", .AutoSize = True})
        Me.nudNumberOfItemsInThreadNewsFeedAndForum.Width = 240
        oTabControlPanel6.Controls.Add(Me.nudNumberOfItemsInThreadNewsFeedAndForum)
        oTabControlPanel6.Controls.Add(New Label() With {.Text = "Unit of measure", .AutoSize = True})
        Me.cboUnitOfMeasure.Width = 240
        oTabControlPanel6.Controls.Add(Me.cboUnitOfMeasure)
        Me.chkOnlyAdministratorsCanUpdateReportComments.Text = "Only administrators update comments"
        Me.chkOnlyAdministratorsCanUpdateReportComments.AutoSize = True
        oTabControlPanel6.Controls.Add(Me.chkOnlyAdministratorsCanUpdateReportComments)
        Me.nudSecondsToWaitBeforeCursorIsChanged.Text = "Wait cursor after a pause"
        Me.nudSecondsToWaitBeforeCursorIsChanged.AutoSize = True
        oTabControlPanel6.Controls.Add(Me.nudSecondsToWaitBeforeCursorIsChanged)
        Me.JnButtonGlobalOptions.Text = "Global options"
        oTabControlPanel6.Controls.Add(Me.JnButtonGlobalOptions)
        Me.JnButtonAdminPassword.Text = "Administrator password"
        oTabControlPanel6.Controls.Add(Me.JnButtonAdminPassword)
        Me.JnButtonSetAllToDefaults.Text = "Set all to defaults"
        oTabControlPanel6.Controls.Add(Me.JnButtonSetAllToDefaults)
        Me.btnHelp.Text = "Help"
        oTabControlPanel6.Controls.Add(Me.btnHelp)
        Me.TabControlPanel6.Controls.Add(oTabControlPanel6)
        Me.TabItemGlobal.AttachedControl = Me.TabControlPanel6
        Me.TabControlPanel6.TabItem = Me.TabItemGlobal
        Me.TabControlGlobalOptions.Controls.Add(Me.TabControlPanel6)
        Me.TabControlGlobalOptions.Tabs.Add(Me.TabItemGlobal)
        Me.TabControlGlobalOptions.SelectedTab = Me.TabItemFileSettings
        Me.TabControlGlobalOptions.Dock = DockStyle.Fill
        Me.TextBoxAuthenticationPassword.UseSystemPasswordChar = True
        Me.TextBoxGlobalPassword.UseSystemPasswordChar = True
        Me.lblTestMailStatus.Visible = False
        Me.lblEmailStatus.Visible = False
        Me.lblProgressBar.Visible = False
        Me.LabelPleaseWait.Visible = False
        ' OK and Cancel at the bottom.
        Me.JnButtonOK.Text = "OK"
        Me.JnButtonCancel.Text = "Cancel"
        Me.JnButtonOK.Dock = DockStyle.Right
        Me.JnButtonCancel.Dock = DockStyle.Right
        Me.JnButtonOK.Width = 90
        Me.JnButtonCancel.Width = 90
        Me.Panel1.Dock = DockStyle.Bottom
        Me.Panel1.Height = 36
        Me.Panel1.Controls.AddRange(New Control() {Me.JnButtonOK, Me.JnButtonCancel, Me.LabelPleaseWait})
        Me.PanelEx1.Dock = DockStyle.Fill
        Me.PanelEx1.Controls.Add(Me.TabControlGlobalOptions)
        Me.Controls.Add(Me.PanelEx1)
        Me.Controls.Add(Me.Panel1)
        Me.ClientSize = New Size(900, 640)
        Me.Name = "frmOptionsAndSettings"
        Me.Text = "Options and Settings"
        Me.StartPosition = FormStartPosition.CenterParent

        AddHandler Me.Load, AddressOf frmGlobalOptions_Load
        AddHandler Me.FormClosing, AddressOf frmGlobalOptions_FormClosing
        AddHandler Me.JnButtonOK.Click, AddressOf JnButtonOK_Click
        AddHandler Me.JnButtonCancel.Click, AddressOf JnButtonCancel_Click
        AddHandler Me.JnButtonBrowseReport.Click, AddressOf JnButtonBrowseReport_Click
        AddHandler Me.JnButtonBrowseDest.Click, AddressOf JnButtonBrowseDest_Click
        AddHandler Me.JnButtonControl1.Click, AddressOf JnButtonControl1_Click
        AddHandler Me.JnButtonBrowseArchive.Click, AddressOf JnButtonBrowseArchive_Click
        AddHandler Me.ComboBoxDTFormat.KeyPress, AddressOf ComboBoxDTFormat_KeyPress
        AddHandler Me.ComboBoxExDateParsingFormat.KeyPress, AddressOf ComboBoxDateParsingFormat_KeyPress
        AddHandler Me.CheckBoxUseBatchFileName.CheckedChanged, AddressOf CheckBoxUseBatchFileName_CheckedChanged
        AddHandler Me.CheckBoxUseReportDescription.CheckedChanged, AddressOf CheckBoxUseReportDescription_CheckedChanged
        AddHandler Me.ButtonTEST.Click, AddressOf ButtonTEST_Click
        AddHandler Me.ButtonSSLTLSSMIME.Click, AddressOf ButtonSSLTLSSMIME_Click
        AddHandler Me.LabelXMailVideo.Click, AddressOf LabelXMailVideo_Click
        AddHandler Me.ButtonEmergencyTest.Click, AddressOf ButtonEmergencyTest_Click
        AddHandler Me.LabelFreeReportRunnerSMTPServer.Click, AddressOf LabelXConfigureGmailURL_Click
        AddHandler Me.JnButtonIMAPTest.Click, AddressOf JnButtonIMAPTest_Click
        AddHandler Me.JnButtonOffice365AutoConfigure.Click, AddressOf JnButtonOffice365AutoConfigure_Click
        AddHandler Me.JnButtonGmailAutoConfigure.Click, AddressOf JnButtonGmailAutoConfigure_Click
        AddHandler Me.JnButtonControlChooseJSON.Click, AddressOf JnButtonControlChooseJSON_Click
        AddHandler Me.JnButtonControlGetToken.Click, AddressOf JnButtonControlGetToken_Click
        AddHandler Me.RadioButtonSimpleIDPassword.CheckedChanged, AddressOf RadioButtonSimpleIDPassword_CheckedChanged
        AddHandler Me.RadioButtonTokenOauth2.CheckedChanged, AddressOf RadioButtonTokenOauth2_CheckedChanged
        AddHandler Me.chkKeepOfficeAlive.Click, AddressOf chkKeepOfficeAlive_Click
        AddHandler Me.chkSaveMailMessagesInSentFolder.Click, AddressOf chkSaveMailMessagesInSentFolder_Click
        AddHandler Me.chkAddSignatureAutomaticallyToNewWithSave.Click, AddressOf chkAddSignatureAutomaticallyToNewWithSave_Click
        AddHandler Me.chkSilentPrint.CheckedChanged, AddressOf chkSilentPrint_CheckedChanged

        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>A text box whose text the code reads as TextBoxText.</summary>
    Friend Class jnOptionsTextBox
        Inherits TextBox
        ''' <summary>
        ''' Passes straight through to Text with no state of its own, so TextBoxText and Text always
        ''' hold the same string.
        ''' </summary>
        Friend Property TextBoxText As String
            Get
                Return Me.Text
            End Get
            Set(value As String)
                Me.Text = value
            End Set
        End Property
    End Class

End Class
