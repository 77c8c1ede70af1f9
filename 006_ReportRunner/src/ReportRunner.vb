''' <summary>
''' A module's fields are shared, so there is one copy per process. A value set by one job stays in
''' place for the next job unless something resets it.
''' </summary>
Friend Module ReportRunner

#Region " GLOBAL VARIABLES"
    'any variables, constants, or enumerations that will be used throughout the entire program
    ' are declared here. 

    Friend gSeparator As String = ";"
    Friend str_JNRR_INI_Path As String = ""
    Friend str_JNRR_Custom_INI_Path As String = ""
    ''' <summary>
    ''' This is a field, not a constant, so any code can reassign the text.
    ''' </summary>
    Public strBatchRanSuccessfully As String = "Batch Ran Successfully"
    Public strBatchRanWarning As String = "Batch Ran With Warning"
    Public strBatchRanUnsuccessfully As String = "Batch Ran Unsuccessfully"
    Friend bIsANotificationReport As Boolean = False
    Friend strNotificationReportXMLFileSaveAs As String = ""
    Friend strNotificationReportXMLFileDisplayAs As String = ""
    Friend bIsABurstNotificationReport As Boolean = False
    Public bCancelButtonPressed As Boolean = False
    Friend strAppendMessageZeroRecords As String = ""
    Friend strSPOnline_FedAuth As String = ""
    Friend strSPOnline_rtFa As String = ""

    ''' <summary>
    ''' The bound is the highest index, so the array holds intCrystalDestinationCount + 1 entries,
    ''' from 0 to that count. For example, a count of 5 gives six slots.
    ''' </summary>
    Public jnCrystalDestinationTypes(intCrystalDestinationCount) As Choice
    ''' <summary>
    ''' The same applies here: the array holds intCrystalFormatCount + 1 entries, starting at index
    ''' 0.
    ''' </summary>
    Public jnCrystalFormatTypes(intCrystalFormatCount) As Choice

    Public jnstrFileDateTimeStamp As String = "", jnstrMailDateTimeStamp As String = "", jnstrFTPDateTimeStamp As String = ""
    ''' <summary>
    ''' ArrayList is untyped, so items come back as Object and must be cast.
    ''' </summary>
    Friend jnRRBatchOutputFilesArrayList As New ArrayList
    ''' <summary>
    ''' The counter starts at 0 and, being module state, keeps its value across reports until it is
    ''' reset.
    ''' </summary>
    Friend intMailFileCounter As Integer = 0
    Friend intFTPFileCounter As Integer = 0
    Friend bNumberMailFiles As Boolean = False
    Friend bNumberFTPFiles As Boolean = False

    Public bThereIsMailToSend As Boolean = False
    Public strLastMailDestination As String = ""
    Friend strCurrentReportDescription As String = ""
    Public bDebugLogOn As Boolean = False
    Public bDebugLogErrorsOnly As Boolean = False
    Public bDebugXREFLogOn As Boolean = False
    Public bPassedBatchIsComplete As Boolean = False

    Public bPDFMerge As Boolean = False
    Public bXLSMerge As Boolean = False
    Public strPDFCallExternalProcess As String = ""
    Public strPDFCallExternalProcessParameters As String = ""

    ' User Command Line (X) Variables. When used on the command line of a job or batch, 
    ' the value will be set here.  Used to pass parameters to batches or reports.
    Friend vUser1 As String = "", vUser2 As String = "", vUser3 As String = "", vUser4 As String = "", vUser5 As String = ""
    Friend vUser6 As String = "", vUser7 As String = "", vUser8 As String = "", vUser9 As String = "", vUser10 As String = ""
    Friend vUser11 As String = "", vUser12 As String = "", vUser13 As String = "", vUser14 As String = "", vUser15 As String = ""
    Friend vUser16 As String = "", vUser17 As String = "", vUser18 As String = "", vUser19 As String = "", vUser20 As String = ""
    Friend vUser21 As String = "", vUser22 As String = "", vUser23 As String = "", vUser24 As String = "", vUser25 As String = ""
    Friend vUser26 As String = "", vUser27 As String = "", vUser28 As String = "", vUser29 As String = "", vUser30 As String = ""
    Friend bMakeJNUserXVarsGlobalInThisBatch As Boolean = False

    ''' <summary>
    ''' Starts as a single space rather than an empty string.
    ''' </summary>
    Private strLastLogFileMessage As String = " "
    Friend vOutputFile As String = ""

    ' often used by Burst logic in a Job or Output Task to transfer information and conditions
    Friend vBurstGroupTotal As Long = 0
    Friend vBurstValue As String = ""
    Friend vBurstValueType As String = "Mail"  ' Mail, FTP, Folder, Cache
    Friend vBurstUserValue As String = ""
    Friend vBurstEmail As String = ""
    Friend vBurstEmailFound As Boolean = False  'denotes when a row is returned from a recordset
    Friend vBurstExceptions As String = ""
    Friend vBurstListForNotificationReport As String = ""


    Friend vParm1 As String = "", vParm2 As String = "", vParm3 As String = "", vParm4 As String = "", vParm5 As String = ""
    Friend vParm6 As String = "", vParm7 As String = "", vParm8 As String = "", vParm9 As String = "", vParm10 As String = ""
    Friend vParm11 As String = "", vParm12 As String = "", vParm13 As String = "", vParm14 As String = "", vParm15 As String = ""
    Friend vParm16 As String = "", vParm17 As String = "", vParm18 As String = "", vParm19 As String = "", vParm20 As String = ""
    Friend vParm21 As String = "", vParm22 As String = "", vParm23 As String = "", vParm24 As String = "", vParm25 As String = ""
    Friend vParm26 As String = "", vParm27 As String = "", vParm28 As String = "", vParm29 As String = "", vParm30 As String = ""

    ' Variables used by Crystal Reports
    Friend vPDFPageCount As Integer         ' count of the pages in a PDF
    Friend vPDFImageCount As Integer        ' count of the images in a PDF
    Friend vPDFDocumentCount As Integer     ' count of the number of documents a report generates

    Friend vPDFReportCounter As Integer
    Friend vViewerCopyAndPaste As String = ""

    ''' <summary>
    ''' Untyped like the output-file list, so readers must cast the items.
    ''' </summary>
    Public jnRRBatchBurstingGroupValuesArrayList As New ArrayList

    Friend bIsAParameterBurst As Boolean = False
    Friend strParameterBurstField As String = ""
    Friend strParameterBurstValues As String = ""

    Friend strProductLogFileName As String = ""
    Friend strXrefLogFileName As String = ""

    ''' <summary>
    ''' Stays Nothing until it is assigned, so using it before then throws a NullReferenceException.
    ''' </summary>
    Public jnRRBatchS As jnClassReportRunnerStatisticsToSQL = Nothing   'tracks the entire batch
    ''' <summary>
    ''' Also Nothing until it is assigned. Each job reuses this single field.
    ''' </summary>
    Public JobStatistics As jnClassReportRunnerStatisticsToSQL = Nothing   'tracks each job
    ''' <summary>
    ''' Nothing until a monitored run assigns it.
    ''' </summary>
    Friend jnRRWhatRunningMonitorS As jnClassReportRunnerStatisticsToSQL = Nothing   'tracks job monitored by Universal Scheduler
    Friend strWRMSessionID As String = ""
    Friend bBatchINISettingsFileFoundShownInLogFile As Boolean = False
    Friend bUseBatchSpecificINISettingsOnNotificationReports As Boolean = False
    Friend bSchedulerDataGenerated As Boolean = False
    Friend strWebPortalUserName As String = " "
    Friend intGMProgressValue As Integer = 0
    Friend strGMProgressText As String = ""
    Friend bReadLastRecordForVariables As Boolean = False
    Friend bNoFailOnMissingFileAttachments As Boolean = False

#End Region


End Module
