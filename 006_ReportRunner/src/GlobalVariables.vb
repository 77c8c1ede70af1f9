' The globals of My.MyApplication (My/MyApplication.Designer.vb) as the rest of the program reads them: bare, and as
' GlobalVariables.X. Each property reads and writes the one field on My.Application, so every global keeps one home.
Friend Module GlobalVariables
    ''' <summary>
    ''' Every property below passes straight through, with no validation, caching or change
    ''' notification. The setter stores the value as given, and a read right after returns whatever
    ''' that member of My.Application now holds.
    ''' </summary>
    Friend Property gProductName As String
        Get
            Return My.Application.gProductName
        End Get
        Set(value As String)
            My.Application.gProductName = value
        End Set
    End Property
    Friend Property gProductShortName As String
        Get
            Return My.Application.gProductShortName
        End Get
        Set(value As String)
            My.Application.gProductShortName = value
        End Set
    End Property
    Friend Property gbInitialStartup As Boolean
        Get
            Return My.Application.gbInitialStartup
        End Get
        Set(value As Boolean)
            My.Application.gbInitialStartup = value
        End Set
    End Property
    Friend Property gCurrentXMLFileName As String
        Get
            Return My.Application.gCurrentXMLFileName
        End Get
        Set(value As String)
            My.Application.gCurrentXMLFileName = value
        End Set
    End Property
    Friend Property gPlaySounds As Boolean
        Get
            Return My.Application.gPlaySounds
        End Get
        Set(value As Boolean)
            My.Application.gPlaySounds = value
        End Set
    End Property
    ''' <summary>
    ''' gbRunningCommandLine and gCommandLineString are stored separately, so setting the
    ''' command-line text does not turn the flag on, and clearing the flag does not empty the text.
    ''' </summary>
    Friend Property gbRunningCommandLine As Boolean
        Get
            Return My.Application.gbRunningCommandLine
        End Get
        Set(value As Boolean)
            My.Application.gbRunningCommandLine = value
        End Set
    End Property
    Friend Property gCommandLineString As String
        Get
            Return My.Application.gCommandLineString
        End Get
        Set(value As String)
            My.Application.gCommandLineString = value
        End Set
    End Property
    Friend Property strRulesShortNameForLogFileName As String
        Get
            Return My.Application.strRulesShortNameForLogFileName
        End Get
        Set(value As String)
            My.Application.strRulesShortNameForLogFileName = value
        End Set
    End Property
    ''' <summary>
    ''' Each authorization flag below is stored independently. Setting one grants nothing else here,
    ''' and no flag is derived from another in this module.
    ''' </summary>
    Friend Property gDeveloperAuthorized As Boolean
        Get
            Return My.Application.gDeveloperAuthorized
        End Get
        Set(value As Boolean)
            My.Application.gDeveloperAuthorized = value
        End Set
    End Property
    Friend Property gEventServerAuthorized As Boolean
        Get
            Return My.Application.gEventServerAuthorized
        End Get
        Set(value As Boolean)
            My.Application.gEventServerAuthorized = value
        End Set
    End Property
    Friend Property gMailEventsAuthorized As Boolean
        Get
            Return My.Application.gMailEventsAuthorized
        End Get
        Set(value As Boolean)
            My.Application.gMailEventsAuthorized = value
        End Set
    End Property
    Friend Property gFileEventsAuthorized As Boolean
        Get
            Return My.Application.gFileEventsAuthorized
        End Get
        Set(value As Boolean)
            My.Application.gFileEventsAuthorized = value
        End Set
    End Property
    Friend Property gSQLEventsAuthorized As Boolean
        Get
            Return My.Application.gSQLEventsAuthorized
        End Get
        Set(value As Boolean)
            My.Application.gSQLEventsAuthorized = value
        End Set
    End Property
    Friend Property gSQLEventRulesActive As Boolean
        Get
            Return My.Application.gSQLEventRulesActive
        End Get
        Set(value As Boolean)
            My.Application.gSQLEventRulesActive = value
        End Set
    End Property
    Friend Property gLicenseErrorMessage As String
        Get
            Return My.Application.gLicenseErrorMessage
        End Get
        Set(value As String)
            My.Application.gLicenseErrorMessage = value
        End Set
    End Property
    Friend Property gBatchLicenseEdition As String
        Get
            Return My.Application.gBatchLicenseEdition
        End Get
        Set(value As String)
            My.Application.gBatchLicenseEdition = value
        End Set
    End Property
    ''' <summary>
    ''' No range is enforced here, so a zero or negative job count is stored and read back
    ''' unchanged.
    ''' </summary>
    Friend Property gLicenseEditionMaxJobs As Integer
        Get
            Return My.Application.gLicenseEditionMaxJobs
        End Get
        Set(value As Integer)
            My.Application.gLicenseEditionMaxJobs = value
        End Set
    End Property
    Friend Property gbLicenseEditionCanBurst As Boolean
        Get
            Return My.Application.gbLicenseEditionCanBurst
        End Get
        Set(value As Boolean)
            My.Application.gbLicenseEditionCanBurst = value
        End Set
    End Property
    Friend Property gLicenseCanRunBatchesOrViewReports As Boolean
        Get
            Return My.Application.gLicenseCanRunBatchesOrViewReports
        End Get
        Set(value As Boolean)
            My.Application.gLicenseCanRunBatchesOrViewReports = value
        End Set
    End Property
    Friend Property gVerifyOnlyOneRDPUser As Boolean
        Get
            Return My.Application.gVerifyOnlyOneRDPUser
        End Get
        Set(value As Boolean)
            My.Application.gVerifyOnlyOneRDPUser = value
        End Set
    End Property
    Friend Property gCustomerName As String
        Get
            Return My.Application.gCustomerName
        End Get
        Set(value As String)
            My.Application.gCustomerName = value
        End Set
    End Property
    ''' <summary>
    ''' The renewal date is kept as a String, while the expiration date below is a Date. Callers
    ''' convert the renewal text themselves, and this property neither parses it nor checks its
    ''' format.
    ''' </summary>
    Friend Property gCustomerRenewalDate As String
        Get
            Return My.Application.gCustomerRenewalDate
        End Get
        Set(value As String)
            My.Application.gCustomerRenewalDate = value
        End Set
    End Property
    ''' <summary>
    ''' Typed Date, so only a real date can be assigned through this property, unlike the String
    ''' renewal date above.
    ''' </summary>
    Friend Property gCustomerExpirationDate As Date
        Get
            Return My.Application.gCustomerExpirationDate
        End Get
        Set(value As Date)
            My.Application.gCustomerExpirationDate = value
        End Set
    End Property
    Friend Property gMachineIDUnencrypted As String
        Get
            Return My.Application.gMachineIDUnencrypted
        End Get
        Set(value As String)
            My.Application.gMachineIDUnencrypted = value
        End Set
    End Property
    Friend Property gbCustomerIsFullInfinity As Boolean
        Get
            Return My.Application.gbCustomerIsFullInfinity
        End Get
        Set(value As Boolean)
            My.Application.gbCustomerIsFullInfinity = value
        End Set
    End Property
    Friend Property gbCustomerIsBatchInfinity As Boolean
        Get
            Return My.Application.gbCustomerIsBatchInfinity
        End Get
        Set(value As Boolean)
            My.Application.gbCustomerIsBatchInfinity = value
        End Set
    End Property
    Friend Property gbCustomerIsViewerInfinity As Boolean
        Get
            Return My.Application.gbCustomerIsViewerInfinity
        End Get
        Set(value As Boolean)
            My.Application.gbCustomerIsViewerInfinity = value
        End Set
    End Property
    Friend Property gbCustomerIsViewerDesktopInfinity As Boolean
        Get
            Return My.Application.gbCustomerIsViewerDesktopInfinity
        End Get
        Set(value As Boolean)
            My.Application.gbCustomerIsViewerDesktopInfinity = value
        End Set
    End Property
    Friend Property gb64BitAuthorized As Boolean
        Get
            Return My.Application.gb64BitAuthorized
        End Get
        Set(value As Boolean)
            My.Application.gb64BitAuthorized = value
        End Set
    End Property
    Friend Property gbIsFreeEdition As Boolean
        Get
            Return My.Application.gbIsFreeEdition
        End Get
        Set(value As Boolean)
            My.Application.gbIsFreeEdition = value
        End Set
    End Property
    Friend Property gMireNiaFolder As String
        Get
            Return My.Application.gMireNiaFolder
        End Get
        Set(value As String)
            My.Application.gMireNiaFolder = value
        End Set
    End Property
    Friend Property gAppFolder As String
        Get
            Return My.Application.gAppFolder
        End Get
        Set(value As String)
            My.Application.gAppFolder = value
        End Set
    End Property
    Friend Property gAppDataFolder As String
        Get
            Return My.Application.gAppDataFolder
        End Get
        Set(value As String)
            My.Application.gAppDataFolder = value
        End Set
    End Property
    Friend Property gAppDataBatchesFolder As String
        Get
            Return My.Application.gAppDataBatchesFolder
        End Get
        Set(value As String)
            My.Application.gAppDataBatchesFolder = value
        End Set
    End Property
    Friend Property gViewerLicenseEdition As String
        Get
            Return My.Application.gViewerLicenseEdition
        End Get
        Set(value As String)
            My.Application.gViewerLicenseEdition = value
        End Set
    End Property
    Friend Property gbViewerEnterpriseUsesActiveDirectory As Boolean
        Get
            Return My.Application.gbViewerEnterpriseUsesActiveDirectory
        End Get
        Set(value As Boolean)
            My.Application.gbViewerEnterpriseUsesActiveDirectory = value
        End Set
    End Property
    Friend Property gAppLogFileFolder As String
        Get
            Return My.Application.gAppLogFileFolder
        End Get
        Set(value As String)
            My.Application.gAppLogFileFolder = value
        End Set
    End Property
    Friend Property gTempFolderUnique As String
        Get
            Return My.Application.gTempFolderUnique
        End Get
        Set(value As String)
            My.Application.gTempFolderUnique = value
        End Set
    End Property
    Friend Property gAppSettingsFolder As String
        Get
            Return My.Application.gAppSettingsFolder
        End Get
        Set(value As String)
            My.Application.gAppSettingsFolder = value
        End Set
    End Property
    Friend Property gbAuthenticated As Boolean
        Get
            Return My.Application.gbAuthenticated
        End Get
        Set(value As Boolean)
            My.Application.gbAuthenticated = value
        End Set
    End Property
    ''' <summary>
    ''' Declared Integer despite its gb prefix, so callers store and compare a number here rather
    ''' than True or False.
    ''' </summary>
    Friend Property gbGlobalMonitorFlag As Integer
        Get
            Return My.Application.gbGlobalMonitorFlag
        End Get
        Set(value As Integer)
            My.Application.gbGlobalMonitorFlag = value
        End Set
    End Property
    Friend Property gGlobalMonitoringConnectionString As String
        Get
            Return My.Application.gGlobalMonitoringConnectionString
        End Get
        Set(value As String)
            My.Application.gGlobalMonitoringConnectionString = value
        End Set
    End Property
    Friend Property gGlobalMonitoringSchema As String
        Get
            Return My.Application.gGlobalMonitoringSchema
        End Get
        Set(value As String)
            My.Application.gGlobalMonitoringSchema = value
        End Set
    End Property
    Friend Property gGlobalMonitoringDateTimeFormat As String
        Get
            Return My.Application.gGlobalMonitoringDateTimeFormat
        End Get
        Set(value As String)
            My.Application.gGlobalMonitoringDateTimeFormat = value
        End Set
    End Property
    Friend Property gbForceCommandSetLocation As Boolean
        Get
            Return My.Application.gbForceCommandSetLocation
        End Get
        Set(value As Boolean)
            My.Application.gbForceCommandSetLocation = value
        End Set
    End Property
    Friend Property gbBypassSetLocation As Boolean
        Get
            Return My.Application.gbBypassSetLocation
        End Get
        Set(value As Boolean)
            My.Application.gbBypassSetLocation = value
        End Set
    End Property
    Friend Property gLicenseExpiresWhenMessage As String
        Get
            Return My.Application.gLicenseExpiresWhenMessage
        End Get
        Set(value As String)
            My.Application.gLicenseExpiresWhenMessage = value
        End Set
    End Property
    Friend Property gUsePrintMethod2 As Boolean
        Get
            Return My.Application.gUsePrintMethod2
        End Get
        Set(value As Boolean)
            My.Application.gUsePrintMethod2 = value
        End Set
    End Property
    ''' <summary>
    ''' Holds a System.Data.XmlReadMode value, the mode that DataSet.ReadXml accepts. This property
    ''' only stores it and applies it nowhere.
    ''' </summary>
    Friend Property gXMLReadMode As System.Data.XmlReadMode
        Get
            Return My.Application.gXMLReadMode
        End Get
        Set(value As System.Data.XmlReadMode)
            My.Application.gXMLReadMode = value
        End Set
    End Property
    Friend Property gLegacyChecksOn As Boolean
        Get
            Return My.Application.gLegacyChecksOn
        End Get
        Set(value As Boolean)
            My.Application.gLegacyChecksOn = value
        End Set
    End Property
    Friend Property gDebugRPTsInTEMP As Boolean
        Get
            Return My.Application.gDebugRPTsInTEMP
        End Get
        Set(value As Boolean)
            My.Application.gDebugRPTsInTEMP = value
        End Set
    End Property
    Friend Property gDebugEncryption As Boolean
        Get
            Return My.Application.gDebugEncryption
        End Get
        Set(value As Boolean)
            My.Application.gDebugEncryption = value
        End Set
    End Property
    Friend Property gHideEncryptionMessage As Boolean
        Get
            Return My.Application.gHideEncryptionMessage
        End Get
        Set(value As Boolean)
            My.Application.gHideEncryptionMessage = value
        End Set
    End Property
    ''' <summary>
    ''' Assigning a new ArrayList here replaces the one My.Application holds, so later reads through
    ''' any name see the new list.
    ''' </summary>
    Friend Property gArrayListDSNLookUp As System.Collections.ArrayList
        Get
            Return My.Application.gArrayListDSNLookUp
        End Get
        Set(value As System.Collections.ArrayList)
            My.Application.gArrayListDSNLookUp = value
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes the stored unlock text as it is. No encoding or decoding happens in this
    ''' module.
    ''' </summary>
    Friend Property gChilkatUnlockCode As String
        Get
            Return My.Application.gChilkatUnlockCode
        End Get
        Set(value As String)
            My.Application.gChilkatUnlockCode = value
        End Set
    End Property
    Friend Property gRunGCTwice As Boolean
        Get
            Return My.Application.gRunGCTwice
        End Get
        Set(value As Boolean)
            My.Application.gRunGCTwice = value
        End Set
    End Property
    Friend Property gRunGCMemoryFC As Boolean
        Get
            Return My.Application.gRunGCMemoryFC
        End Get
        Set(value As Boolean)
            My.Application.gRunGCMemoryFC = value
        End Set
    End Property
    Friend Property gShowGCMaxGens As Boolean
        Get
            Return My.Application.gShowGCMaxGens
        End Get
        Set(value As Boolean)
            My.Application.gShowGCMaxGens = value
        End Set
    End Property
    Friend Property gScriptingEngine As String
        Get
            Return My.Application.gScriptingEngine
        End Get
        Set(value As String)
            My.Application.gScriptingEngine = value
        End Set
    End Property
    Friend Property gReportRunner2030LicensingFileName As String
        Get
            Return My.Application.gReportRunner2030LicensingFileName
        End Get
        Set(value As String)
            My.Application.gReportRunner2030LicensingFileName = value
        End Set
    End Property
    Friend Property gReportRunnerViewerAuthorizedBecauseUserHasABatchLicense As Boolean
        Get
            Return My.Application.gReportRunnerViewerAuthorizedBecauseUserHasABatchLicense
        End Get
        Set(value As Boolean)
            My.Application.gReportRunnerViewerAuthorizedBecauseUserHasABatchLicense = value
        End Set
    End Property
    ' The folders and file kind the text-file reader of jnFunctions tells apart: files in the data folder or the
    ' archive are read under the local-data lock, and plain text files are read as text.
    Friend ReadOnly Property LOCAL_DATA_FOLDER As String
        Get
            ' Not a setting of its own: it reads gAppDataFolder, so assigning gAppDataFolder
            ' through any name moves LOCAL_DATA_FOLDER with it. It has no setter.
            Return My.Application.gAppDataFolder
        End Get
    End Property
    Friend ReadOnly Property gBackupLocalDataLocation As String
        Get
            ' A read-only view of My.Application.gArchiveFolder. This module has no writable
            ' wrapper for that member, so it changes only when the member is written directly.
            Return My.Application.gArchiveFolder
        End Get
    End Property
    ''' <summary>
    ''' A Const, so its value is compiled into each caller, and changing it needs those callers
    ''' rebuilt. Matching a file's extension against it is left to the callers.
    ''' </summary>
    Friend Const NETSUITE_TEXT_FILE_EXTENSION As String = ".txt"
    ' The mail component's unlock code as the ticket mail reads it: the program's Chilkat unlock code.
End Module
