' Holds the process-wide settings for one Crystal Reports run as mutable module fields: logon,
' data source overrides, thirty parameter slots, viewer and processing options, and output target.
' Because a module is shared, every caller reads and writes the same values, so one report's
' settings stay in place until code reassigns them. Each initial value is read once, when the
' module is first used, from Singletons lookups. Flag lookups become Booleans by testing for
' nonzero, and text defaults come from the string resource table.
Option Explicit On
Option Strict Off

Imports System.Text
Imports System.Windows.Forms

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports Report_Runner.clsMarsData

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportAppServer.ClientDoc
Imports CrystalDecisions.ReportAppServer.DataDefModel

Imports CrystalDecisions


Partial Module jnCrystal

    ''' <summary>
    ''' Starts as an empty, untyped list shared across the process, so items come back as Object and
    ''' readers must cast them.
    ''' </summary>
    Public myParameterArrayList As ArrayList = New ArrayList()
    Public strjnLoginMessages As String = ""
    ''' <summary>
    ''' Starts as Nothing, so code reading it must check for Nothing before touching its members.
    ''' </summary>
    Public cryParameterFieldsUsedOnReport As CrystalDecisions.Shared.ParameterFields = Nothing

    ''' <summary>
    ''' Unlike the Boolean flags below, this keeps the looked-up flag value as a number instead of
    ''' testing it against zero.
    ''' </summary>
    Friend intDataControlHeightForSpacing As Integer = Singletons.IntConstants.GetFlag(140396)

    ''' <summary>
    ''' Any nonzero flag value gives True and zero gives False; the same conversion is used for
    ''' every Boolean flag field in this module.
    ''' </summary>
    Friend bAdvancedDataConnectionInfoSet As Boolean = Singletons.IntConstants.GetFlag(140400) <> 0

    'Specifies which report is being processed/viewed/etc.
    Friend pCrystalFileName as String = ""

    '-----------------------------------------------
    'Logging In of the Report
    '-----------------------------------------------
    Friend pCrystalSetLogon As Boolean = Singletons.IntConstants.GetFlag(140404) <> 0
    Friend pCrystalID As String = ""
    Friend pCrystalPassword as String = ""


    Friend pCrystalOverrideDSN As Boolean = Singletons.IntConstants.GetFlag(140408) <> 0
    Friend pCrystalOverrideDatabase As Boolean = Singletons.IntConstants.GetFlag(140412) <> 0
    Friend pCrystalDSN as String = ""
    Friend pCrystalDatabase As String = ""
    Friend pCrystalKeepSavedDataBoolean as Boolean = Singletons.IntConstants.GetFlag(140416) <> 0

    Friend pCrystalRecordSelection As String = ""
    Friend pCrystalLanguageID As String = ""
    Friend pCrystalCustomViewerLogo As String = ""
    Friend pCrystalCustomViewerBackGround as String = Singletons.StringResources.GetString(572708)
    Friend pCrystalPrinterName As String = ""
    ''' <summary>
    ''' The copy count is held as a String, not a number, so any code that needs a numeric count
    ''' must convert it.
    ''' </summary>
    Friend pCrystalPrinterCopies As String = Singletons.StringResources.GetString(4016)

    '-----------------------------------------------
    'Setting Parameters of the Report
    '-----------------------------------------------
    Friend pCrystalSetParms As Boolean = Singletons.IntConstants.GetFlag(140420) <> 0

    ''' <summary>
    ''' All thirty parameter slots start from the same resource string, so they share one initial
    ''' value until each is assigned separately.
    ''' </summary>
    Friend pCrystalParm1 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm2 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm3 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm4 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm5 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm6 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm7 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm8 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm9 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm10 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm11 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm12 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm13 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm14 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm15 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm16 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm17 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm18 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm19 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm20 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm21 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm22 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm23 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm24 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm25 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm26 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm27 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm28 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm29 As String = Singletons.StringResources.GetString(573)
    Friend pCrystalParm30 As String = Singletons.StringResources.GetString(573)

    '-----------------------------------------------
    'Processing Report
    '-----------------------------------------------
    Friend pCrystalPrintOnly As Boolean = Singletons.IntConstants.GetFlag(140424) <> 0
    ''' <summary>
    ''' Auto-refresh is kept as a resource string rather than a Boolean flag, unlike the
    ''' neighbouring processing options.
    ''' </summary>
    Friend pCrystalAutoRefresh As String = Singletons.StringResources.GetString(5832)
    Friend pCrystalBuzzIfReportChangesDuringRefresh As Boolean = Singletons.IntConstants.GetFlag(140428) <> 0
    Friend pCrystalHideWindowTitle As Boolean = Singletons.IntConstants.GetFlag(140432) <> 0

    Friend pbCrystalCommandTableLocated As Boolean = Singletons.IntConstants.GetFlag(140436) <> 0
    Friend pCrystalWindowTitle As String = ""
    Friend strAlertsSave As String = ""
    ''' <summary>
    ''' These three settings come from dedicated settings objects instead of the flag table. They
    ''' are read once at module initialization, so later changes in those sources only take effect
    ''' if the fields are reassigned.
    ''' </summary>
    Friend bSaveMultipleIDs As Boolean = Singletons.MultipleIdsSetting.IsEnabled()
    Friend bSaveMultipleDSNDatabaseAndPaths As Boolean = Singletons.ViewerMultipleDsnSetting.GetValue()
    Friend bProcessDoEvents As Boolean = Singletons.ProcessingSettingSource.IsEnabled()
    Friend pCrystalHideGroupsPanel As Boolean = Singletons.IntConstants.GetFlag(140440) <> 0
    Friend pCrystalHideParametersPanel As Boolean = Singletons.IntConstants.GetFlag(140444) <> 0
    Friend pCrystalDisableDrillDown As Boolean = Singletons.IntConstants.GetFlag(140448) <> 0

    Friend pCrystalGroupRecordSelection As String = ""

    Friend pCrystalOutputFileName As String = ""
    Friend pCrystalOutputFileFormat As String = ""

    ''' <summary>
    ''' Starts from the same nonzero-flag conversion as the other Booleans and is a plain writable
    ''' field, so it holds whatever state the last assignment left.
    ''' </summary>
    Friend bDSNNotFound As Boolean = Singletons.IntConstants.GetFlag(140452) <> 0

End Module
