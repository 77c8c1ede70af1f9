' The constants and small settings that the helpers of jnFunctions read. Each value is the plain meaning of its
' name: words for the status texts, markers for the expression syntax, file-name parts, registry names under the
' program's own key, and the defaults of the settings the helpers consult.
Partial Module jnFunctions

    ' On/off values of the file and folder helpers (jnCopyFile, jnMoveFile, jnDirectoryExists ...)
    Friend Const gON As Boolean = True
    Friend Const gOFF As Boolean = False
    Friend Const gcCONST_BOOLEAN_TRUE As Boolean = True
    Friend Const gcCONST_BOOLEAN_FALSE As Boolean = False
    Friend Const gcCONST_LEVEL_ON As Boolean = True

    ' Characters and words of the status and log texts
    Friend Const gSpace As String = " "
    Friend Const gTab As String = vbTab
    Friend Const gPlus As String = "+"
    Friend Const gZero As String = "0"
    Friend Const gNB As String = ""
    Friend Const gBackSlash As String = "\"
    Friend Const gQuestionMark As String = "?"
    Friend Const gStatusCharacter As String = "-"
    Friend Const CRLF As String = vbCrLf
    Friend Const SQuo As String = "'"
    Friend Const RECORD_DELIMITER As Integer = 10
    Friend Const gNonBreakingSpace As String = "&nbsp;"
    Friend Const gDoubleNonBreakingSpace As String = "&nbsp;&nbsp;"
    Friend Const gHTML As String = ".html"
    Friend Const gHTM As String = ".htm"
    Friend Const gCopy As String = "Copy"
    Friend Const gMove As String = "Move"
    Friend Const gFile As String = "file"
    Friend Const gTo As String = "to"
    Friend Const gCantDeleteFile As String = "Cannot delete"
    Friend Const gBUTNotSuccessfulBecause As String = "was not successful because"
    Friend Const gBUTTONotSuccessfulBecause As String = "was not successful because"
    Friend Const gDateTimeSecondsFormat As String = "yyyy-MM-dd HH:mm:ss"
    Friend Const gHTMLColspanValue As Integer = 1

    ' Retries of the file readers
    Friend Const gMaxTryAgainCount As Integer = 3
    Friend Const gTryAgainSleepInSeconds As Integer = 1

    ' Names of the program's own files and folders
    Friend Const c_strPreRun As String = "PreRun.txt"
    Friend Const c_strPostRun As String = "PostRun.txt"
    Friend Const gstrPreRunPostRunLockName As String = "jnPreRunPostRun"
    Friend Const gcSYSTEM_FILE_TMP As String = "tmp"
    Friend Const gcSYSTEM_FILE_BACKUP As String = "backup"
    Friend Const gcSYSTEM_FILE_IMPORTED As String = "imported"
    Friend Const gcSYSTEM_FILE_LISTING As String = "listing"
    Friend Const gcSYSTEM_FILE_ERROR_LOG As String = "ErrorLog.txt"
    Friend Const gcXML_MINIMUM_RECORD_LENGTH As Integer = 0

    ' Settings under the program's registry key (jnGetDefaultValueForItemInRegistry)
    Friend Const gcKEY_NAME__RR_SETTINGS As String = "Settings"
    Friend Const gcVALUE_NAME__REMOVE_BLANK_LINES As String = "RemoveBlankLines"
    Friend Const gcKEY_NAME__XML_V_CONVERSION As String = "XMLConversion"

    ' Registry values of the password helpers (jnSetAuthentication, jnEncryptIt ...)
    Friend Const str_HiveKeyCurrentUser As String = "HKEY_CURRENT_USER"
    Friend Const strRegistryTCCKey As String = "Software\Report Runner\Credentials"
    Friend Const strBAIVKey As String = "Authentication"
    Friend Const iREGISTRY_NOT_ENCRYPTED As Integer = 0
    Friend Const iREGISTRY_VALID As Boolean = True
    Friend Const iREGISTRY_INVALID As Boolean = False
    Friend Const iHASHED_PASSWORD_LENGTH As Integer = 32
    Friend Const strCredentialDataInput_Constant As String = ""
    Friend Const gstrStringToSplitOn As String = "|"

    ' Index of the timer item on the main window's status bar
    Friend Const ITEM_STATUS_TIMER As Integer = 0

    ' Markers and data types of the parameter expressions (jnGetVBScriptEvaluationFromExpression)
    Friend Const gcsCDatabaseStart As String = "{SQL:"
    Friend Const gcsCDatabaseEnd As String = "}"
    Friend Const gcsScriptTokenStart As String = "{SCRIPT}"
    Friend Const gcsGroupScript As String = "GroupScript"
    Friend Const gcsPageScript As String = "PageScript"
    Friend Const gcsCString As String = "CString"
    Friend Const gcsCDate As String = "CDate"
    Friend Const gcsCDateTime As String = "CDateTime"
    Friend Const gcsCBoolean As String = "CBoolean"
    Friend Const gcsCNumber As String = "CNumber"
    Friend Const gcsCReference As String = "CReference"
    Friend Const gcsReferencePrefix As String = "REF:"
    Friend Const gcsReferenceInvalid As String = "REF:INVALID"
    Friend Const gcsReferenceEmpty As String = "REF:EMPTY"
    Friend Const gcsErrorPrefix As String = "ERROR: "
    Friend Const gcsSuppressSQLErrors As String = "SQL error: "
    Friend Const gcsDateTimeSeparator As String = " "
    Friend Const gcsSettingsSection As String = "Settings"
    Friend Const gcsSettingsTimeStyle As String = "TimeStyle"
    Friend Const gcsTimeStyleShort As String = "Short"
    Friend Const gcsTimeStyleCustom1 As String = "Custom1"
    Friend Const gcsTimeStyleCustom2 As String = "Custom2"
    Friend Const gcsTimeFormatCustom1 As String = "HH:mm"
    Friend Const gcsTimeFormatCustom2 As String = "hh:mm tt"
    Friend Const gcsLogTimeStyleShort As String = "Time style: short"
    Friend Const gcsLogTimeStyleCustom1 As String = "Time style: custom 1"
    Friend Const gcsLogTimeStyleCustom2 As String = "Time style: custom 2"
    Friend Const gcsLogTimeStyleDefault As String = "Time style: default"
    Friend Const gcsLogDateTimeResult As String = "Date and time result: "
    Friend Const gcsLogSQLRetrySlow As String = "SQL retry in 3 seconds"
    Friend Const gcsLogSQLRetryFast As String = "SQL retry in half a second"
    Friend Const gcsLogSQLRetryFailed As String = "SQL retries failed"

    ' Debug and run-mode switches read by the HTML reference decoder (all off)
    Friend gblnFromService As Boolean = False
    Friend g_blnAdHocRun As Boolean = False
    Friend g_blnLogging As Boolean = False
    Friend g_blnDesignerDebugging As Boolean = False
    Friend blnDebug As Boolean = False
    Friend WriteAuditLogEnabled As Boolean = True

    ' The product version as the crash report names it
    Friend ReadOnly Property strVersion As String
        Get
            Return My.Application.Info.Version.ToString()
        End Get
    End Property

    Friend ReadOnly Property gNow As Date
        Get
            Return Now
        End Get
    End Property

    Friend ReadOnly Property gScreenWidth As Integer
        Get
            Return Screen.PrimaryScreen.Bounds.Width
        End Get
    End Property

    Friend ReadOnly Property gScreenHeight As Integer
        Get
            Return Screen.PrimaryScreen.Bounds.Height
        End Get
    End Property

    ''' <summary>The status line the file helpers write their failures to (giStatusLog.Text = ...): each text goes to the log.</summary>
    Friend ReadOnly giStatusLog As New jnStatusLine

    Friend Class jnStatusLine
        Private _text As String = ""
        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                jnLog(value)
            End Set
        End Property
    End Class

    ''' <summary>Shows a failure of a file helper on the status line.</summary>
    Friend Sub giStatusButtonError_Set(strMessage As String)
        giStatusLog.Text = strMessage
    End Sub

    Friend Enum Partitiontype
        Source
        Destination
    End Enum

    Friend Enum CustomDayOfWeek
        Sunday
        Monday
        Tuesday
        Wednesday
        Thursday
        Friday
        Saturday
    End Enum

End Module
