Namespace My

    Partial Friend Class MyApplication

        Public gProductName As String = ""
        Public gProductShortName As String = ""
        Public gbInitialStartup As Boolean
        '3500-modify code that installs reportrunner30 registry entries

        Public gSMTPServer As String = ""
        Public gSMTPID As String = ""
        Public gSMTPPassword As String = ""
        Public gSMTPPort As Integer = 25
        Public gCurrentXMLFileName As String = ""
        '3500- modify xml file written to reflect changes in ini file

        Public gShowProgress As Boolean = True
        Public gPlaySounds As Boolean = True

        Public gbRunningCommandLine As Boolean = False
        Public gCommandLineString As String = ""

        Public strNewTempBatchFileName As String = ""
        Public strRulesShortNameForLogFileName As String = ""

        Public gSystemDownMessage As String = "The program will be down for {0}. Sorry for the inconvenience. Please wait to run this program at a later date."

        Public gDeveloperAuthorized As Boolean = CBool("0")
        Public gEventServerAuthorized As Boolean = CBool("0")
        Public gMailEventsAuthorized As Boolean = CBool("0")
        Public gFileEventsAuthorized As Boolean = CBool("0")
        Public gSQLEventsAuthorized As Boolean = CBool("0")
        '3465-ability to supress event rule execution via license key registry

        Public gSQLEventRulesActive As Boolean = CBool("0")


        'Used in frmLicensing
        Public gLicenseErrorMessage As String = ""
        'Used in frmLicensing
        Public gBatchLicenseEdition As String = ""
        'Used in tmrJobProcessor_tick
        Public gLicenseEditionMaxJobs As Integer = 0
        'Used in CheckMaxNumberOfJobsAllowed function, called from tmrJobProcessor_tick
        Public gbLicenseEditionCanBurst As Boolean = CBool("0")
        'Used in frmLicensing
        Public gLicenseUsers As String = ""
        Public gLicenseCanRunBatchesOrViewReports As Boolean = CBool("0")
        '754 has to do with running only on server os's

        Public gServerMachineTypeConRdpIcaOth As String = "other"

        Public gVerifyOnlyOneRDPUser As Boolean = CBool("0")

        Public gIsRunningLocal As Boolean = CBool("0")

        'Customer name from the registration settings

        Public gCustomerName As String = ""
        'Date software is expires - based on user input into renewal program

        Public gCustomerRenewalDate As String = ""
        Public gEvaluationDaysRemaining As String = ""
        Public gCustomerExpirationDate As Date = Nothing

        Public gMachineIDUnencrypted As String = frmLicenseWithoutShowingDialog.GetMACAddress
        'Licensing hardware has changed - used for remembering to load the code on startup

        Public gbLicensingHardwareMayHaveChanged As Boolean = CBool("0")
        'Replacing all the other customer... with the possibility of only one full infinity license

        Public gbCustomerIsFullInfinity As Boolean = CBool("0")
        Public gbCustomerIsBatchInfinity As Boolean = CBool("0")
        Public gbCustomerIsViewerInfinity As Boolean = CBool("0")
        Public gbCustomerIsViewerDesktopInfinity As Boolean = CBool("0")
        Public gb64BitAuthorized As Boolean = CBool("0")
        Public gbIsFreeEdition As Boolean = CBool("0")

        Public gMireNiaFolder As String = ""
        Public gAppFolder As String = ""
        'WorkFolder is where the CRW and RPT files are and will be read from. not allowed to write to Temp or receive crystal reports from the temp folder

        Public gWorkFolder As String = ""
        'Bursting needs ability to export XLS & send to folders. XLSs are generated in temp folders, so bursting should have output folder 

        Public gOutputFolder As String = ""
        Public gAppDataFolder As String = ""
        Public gAppDataBatchesFolder As String = ""
        Public gAppDataBurstingFolder As String = ""
        Public gArchiveFolder As String = ""
        'Needed flag to require the archive function to give an error if the archive fails

        Public gbArchiveFailureTriggersError As Boolean = CBool("0")
        'Check at startup if run as event server (reading a raw folder based queue)

        Public gbIsEventServer As Boolean = CBool("0")
        Public gEventServerInputQueue As String = ""
        'Tie together variables for eWiz/Viewer desktop edition

        Public gViewerLicenseEdition As String = ""
        '1872- utiltzing users file for viewer side.

        Public gViewerEnterpriseUsersFile As String = ""
        Public gViewerEnterpriseReportsFile As String = ""
        Public gViewerEnterpriseADPath As String = ""
        Public gViewerEnterpriseADFilter As String = ""
        Public gViewerEnterpriseADMethod As String = ""
        Public gbViewerEnterpriseUsesActiveDirectory As Boolean = CBool("0")
        '1872-6-2-option on end user config screen to auto fill the ID and Password

        Public gbADAutoFillID As Boolean = CBool("0")
        Public gbADAutoFillPW As Boolean = CBool("0")
        '1872-7-1-added AD variables

        Public gViewerEnterprise_ADID As String = ""
        Public gViewerEnterprise_ADPW As String = ""
        '1872-8-1-add local auth variables

        Public gViewerEnterprise_LMODE As String = "OpenLDAP"
        Public gViewerEnterprise_LSERVER As String = ""
        Public gViewerEnterprise_LBASE_DN As String = ""
        Public gViewerEnterprise_LPORT As Integer = 389
        Public gViewerEnterprise_LID As String = ""
        Public gViewerEnterprise_LPW As String = ""
        Public gViewerEnterprise_LUPN_DOMAIN As String = ""


        '@2316 log file location path
        Public gAppLogFileFolder As String = ""
        Public gTempFolder As String = ""
        Public gTempFolderUnique As String = ""
        Public gAppSettingsFolder As String = ""
        Public gAppSettingsTemplateFolder As String = ""
        Public gAppSettingsDefaultMailFileName As String = ""
        Public gAppSettingsDotNetBarManagerSaveLayoutsFile As String = ""
        Public gAppNewsFolder As String = ""
        Public gAppNewsFileName As String = ""


        Public gbAuthenticated As Boolean = CBool("0")
        Public gbIsANetworkLicense As Boolean = CBool("0")


        '2087-when uninstalling, backup rrini to get info for reinstalling
        Public gJNRRBINIBackup As String = ""
        Public gbGlobalMonitorFlag As Integer = CInt("0")
        Public gGlobalMonitoringConnectionString As String = ""
        Public gGlobalMonitoringSchema As String = ""
        Public gGlobalMonitoringDateTimeFormat As String = ""
        Public gEnterpriseViewerConnectionString As String = ""
        Public gEnterpriseViewerSchema As String = ""


        '5487 3
        Public gCrystalSP4OrLater As Boolean = CBool("0")
        '5688-adding sms authorization check

        Public gIsSMSAuthorized As Boolean = CBool("0")
        Public gIsWindows7OrLater As Boolean = Decimal.Compare(Decimal.Parse(My.Computer.Info.OSVersion.Substring(0, Math.Min(3, My.Computer.Info.OSVersion.Length)), System.Globalization.CultureInfo.InvariantCulture.NumberFormat), Decimal.Parse("5.99", System.Globalization.CultureInfo.InvariantCulture.NumberFormat)) >= 0
        '4869-bursting migration for Bursting Migration - use stored credentials variables in scheduled task
        Public gSaveSchedulerID As String = ""
        Public gSaveSchedulerPW As String = ""
        Public gShowNetworkWarnings As Boolean = CBool("0")
        Public gstrLocalDriveList As String = ""

        'This was enabled but never turned on. I want to make sure new code used for this is stable, so leaving it off for now.
        Public gCrystalSP3OrLater As Boolean = CBool("0")
        'If user gets a Command set Location "Database not set error, force these commands to every log on rows - that way temp tables are not unnecessarily dropped and created (command level creation is not sufficient. and still seems to fork in some larger databases)
        Public gbForceCommandSetLocation As Boolean = CBool("0")
        'This is turned on if the command "bypass set location" is used, in which case we will NOT set the location
        Public gbBypassSetLocation As Boolean = CBool("0")
        'Need a variable to check for SP5 or later
        Public gCrystalSP5OrLater As Boolean = CBool("0")
        Public gBusyPleaseWaitHeight As String = ""
        'Set based on whether a license is a rental or is unlimited time conventional...if the customer wants unlimited, and they have a rental, this tells them when the money went in

        Public gLicenseExpiresWhenMessage As String = ""
        'Since crystal reports stopped having "report attributes" at SP 11, we have to start using ODBC and passing them over manually.
        'Passing replaceparameterfields values for every printing in method 1 does not work quite right, so maybe best to use printing method 2.
        'Since every installation is going to have a bunch of different printers, I don't know if it is even a good idea to turn this on by default...I want to test
        'to see which printing method works better for us.
        'Personally, I like the idea of passing file names every page, rather than printing 7 of them (especially when you have tested to ensure that different parameters are given different files to process)
        'HOWEVER: "Main report must be printed" errors on large jobs are more annoying than printing a bunch of reports, or even printing them all and re-exporting them as PDFs to ensure they are all printed
        'Ultimately, I'd like the user to give me the option to print based on either method. Until then, method 2 seems to be better in all cases tested over the last 15 years.
        'Method 1 sends information via the dataset to crystal (including resortas). Method 2 uses "Report Attributes" to change the datasource settings to file. This caused "Main report must be printed" error in Crystal SP 11 which we have to resort to ODBC connections instead.
        'For that reason, we begin using Method 1 for crystal reports v.11 and later.
        Public gUsePrintMethod2 As Boolean = CBool("0")
        Public gXMLReadMode As System.Data.XmlReadMode = System.Data.XmlReadMode.Auto
        Public gFirstJobHasRun As Boolean = CBool("0")
        Public gPreBatchSQLFailed As Boolean = CBool("0")
        '7151-option to delete log file if no errors during processing(would work in conjunction with archiving)

        Public gCriticalSpaceErrorOnStartup As String = ""
        '4278
        'delete the log file if there are no errors.

        Public gDeleteLogFileIfNoErrors As Boolean = CBool("0")
        Public gLegacyChecksOn As Boolean = CBool("0")
        Public gDebugRPTsInTEMP As Boolean = CBool("0")
        Public gPassedBatchXMLToOpenForEditing As String = ""

        Public gDebugEncryption As Boolean = CBool("0")
        'These are variables used in encryption-AES256

        Public gCryptoStreamClose As Boolean = CBool("0")
        Public gCryptoStreamDispose As Boolean = CBool("0")
        Public gHideEncryptionMessage As Boolean = CBool("0")

        '6.4 (2006-012) added to be able to replace "JN variables" in an SQL query

        Public gReplaceJNVariablesInSQL As Boolean = CBool("0")
        Public gShowSQLQueryInLog As Boolean = CBool("0")

        'v.3.4

        'Declare at startup to allow this to be globally accessible
        Public gArrayListDSNLookUp As New System.Collections.ArrayList()

        'v.3.5

        Public gDisableIDAndPasswordsForAccessExcelConnections As Boolean = CBool("0")

        'v.6.0-build y3

        Public gDisableIDAndPasswordsForXBaseConnections As Boolean = CBool("0")

        'v.6.0-build y5

        Public gDisableIDAndPasswordsForXMLConnections As Boolean = CBool("0")

        'v 6.0-build y12

        Public gChilkatUnlockCode As String = ""

        'v.8 (2006-019)

        Public gExtraDebugLogging As Boolean = CBool("0")
        Public gRunGCTwice As Boolean = CBool("0")
        Public gRunGCMemoryFC As Boolean = CBool("0")
        Public gShowGCMaxGens As Boolean = CBool("0")

        'v.9 Build y6

        Public gScriptingEngine As String = "VbScript"

        'v.10

        'This registry setting allows us to remove the C: etc from qualified table names across ODBC connections

        Public gDisableDisplayingQualifiedTableNames As Boolean = CBool("0")

        'v.31

        Public gReportRunner2030LicensingFileName As String = ""

        'v.31

        Public gReportRunnerIPAddressFromInstall As String = ""

        'v.44

        Public gReportRunnerViewerAuthorizedBecauseUserHasABatchLicense As Boolean = CBool("0")

        'v.2079

        Public gbMultipleKeyFilesFound As Boolean = CBool("0")
        'v.2079

        '(initially will be true by default), turn false if this key doesn't exist. If this key doesn't exist and the license key file was acquired by NetSwap, then permissions must be reset to read/write.

        Public gbLicenseKeyFileMayBeReadOnly As Boolean = CBool("0")
        Public gbLogDllsAfterEachJob As Boolean = CBool("0")
        'Set in the Regsoft\Common\RunPostJobCode registry key

        Public gbRunPostJobCode As Boolean = CBool("0")

        <Global.System.Diagnostics.DebuggerStepThrough()> Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterAllFormsClose
        End Sub
    End Class
End Namespace
