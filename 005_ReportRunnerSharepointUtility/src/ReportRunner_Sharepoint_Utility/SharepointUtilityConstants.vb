Namespace ReportRunner_Sharepoint_Utility
' The texts, INI names and sizes that the window (frmDebugSharepoint) uses by name.
Module SharepointUtilityConstants

    ''' <summary>
    ''' Compared with the saved utility INI path; an empty path makes the authenticate step skip
    ''' saving the user names.
    ''' </summary>
    Friend Const csEmptyString As String = ""

    ' INI files, sections and keys
    Friend Const C_INI_REPORT_RUNNER As String = "\jnRR.ini"
    ''' <summary>
    ''' Appended to the Report Runner INI directory on load, so the leading backslash supplies the
    ''' path separator between that directory and this file name.
    ''' </summary>
    Friend Const RRUTILITYTHINXINI As String = "\jnSharepointUtility.ini"
    ''' <summary>
    ''' Names the section in two places: where the utility INI directory is read from jnRR.ini, and
    ''' where the site and library names are kept. SaveBatchJobSettings writes this section by its
    ''' literal text, so a rename must change both.
    ''' </summary>
    Friend Const C_INI_SHAREPOINT_LOCATION As String = "SharepointLocationsUPLOAD"
    ''' <summary>
    ''' Key read into the friendly site name box on load and written back by SaveBatchJobSettings.
    ''' </summary>
    Friend Const C_SITE_FRIENDLY_NAME As String = "FriendlySiteName"
    Friend Const C_LIBRARY_NAME As String = "LibraryName"
    ''' <summary>
    ''' Section for both user names and the high-trust flag in the utility INI.
    ''' </summary>
    Friend Const ksSharepointINIHEADER As String = "Sharepoint"
    ''' <summary>
    ''' Read back right after it is written, so the log shows the stored value, or "-" when the key
    ''' is missing.
    ''' </summary>
    Friend Const kiUsername As String = "UserName"
    Friend Const kiDriveUsername As String = "DriveUserName"
    ''' <summary>
    ''' Missing from the INI, this key reads as "1", so the drive connect button is enabled by
    ''' default.
    ''' </summary>
    Friend Const ksIF_ENABLE_HIGH_TRUST_REPORT_RUNNER As String = "EnableHighTrustReportRunner"

    ' The name of the control that a successful connection enables.
    Friend Const ksButtonConnectToSharepointDrive As String = "ButtonConnectToSharepointDrive"

    ' Width of the first column of a logged claim.
    Friend Const ksSharepointClaimLength As Integer = 24

    ' Log and message texts
    Friend Const ksCouldNotConnectToSharepointSiteNoPasswordOrUsername As String = "Could not connect to the SharePoint site: enter the site and the drive user names."
    ''' <summary>
    ''' Followed either by the back end's error results or by an exception's message, in both the
    ''' log and the message box.
    ''' </summary>
    Friend Const ksCouldNotConnectToSharepointSiteGeneralMessageStart As String = "Could not connect to the SharePoint site: "
    ''' <summary>
    ''' Followed by the user name as read back from the INI.
    ''' </summary>
    Friend Const ksINIUserNameSaveOnSharepointSite As String = "User name saved for the SharePoint site: "
    Friend Const ksButtonAuthenticateRunTokenAcquisition As String = "A token that has expired is renewed by the token utility; authenticate again afterwards."
    Friend Const ksButtonCloseATrainingTicket As String = "Close the window to end the session."
    ''' <summary>
    ''' Shown by the file and folder listing buttons while bIsConnected is False.
    ''' </summary>
    Friend Const strActionNotConnected As String = "Not connected to SharePoint: authenticate first."
    ''' <summary>
    ''' Filled through String.Format with the trimmed site folder, so it may only use the
    ''' placeholder {0}; a {1} would throw a FormatException.
    ''' </summary>
    Friend Const C_STR_START As String = "Folders under {0}:"
    ''' <summary>
    ''' Logged when the recursive folder listing returns an empty list.
    ''' </summary>
    Friend Const C_STR_NO_DATA As String = "No folders found."
    ''' <summary>
    ''' Passed to the logging process together with message number 3541 and the trimmed site folder.
    ''' </summary>
    Friend Const C_STR_BRADAVIK_MANAGER As String = "Bradavik manager"
    ' Message 4184 of the utility's message table, which is not in the repo: its stable token.
    Friend Const C_Message_4184 As String = "s4184"

    ' What each logging option is set to when a connection is made.
    Friend Const ksCheckBoxLogTokenUsernameLinkClickedTryingToConnect As String = "Logging of the token user name: off"
    ''' <summary>
    ''' Each text from here on is passed to stCheckBox with False for the checkbox of the same name
    ''' after a successful authentication, so its ": off" ending matches the cleared box.
    ''' </summary>
    Friend Const ksCheckBoxLogTokenIDLinkClickedTryingToConnect As String = "Logging of the token ID: off"
    Friend Const ksCheckBoxLogTokenClaimsStringLinkClickedTryingToConnect As String = "Logging of the token claims: off"
    Friend Const ksCheckBoxLogConnectAcquireTokenSilentlyLinkClickedTryingToConnect As String = "Logging of silent token requests: off"
    Friend Const ksCheckBoxLogConnectConsolidateScopesLinkClickedTryingToConnect As String = "Logging of scope consolidation: off"
    Friend Const ksCheckBoxLogWordToExcelConnectFailLinkClickedTryingToConnect As String = "Logging of failed Word to Excel connections: off"
    Friend Const ksCheckBoxNotificationWordToExcelConnectFailLinkClickedTryingToConnect As String = "Notification of failed Word to Excel connections: off"
    Friend Const ksCheckBoxLogMSALSharepointLinkClicked As String = "Logging of SharePoint calls: off"
    Friend Const ksCheckBoxLogMSALDropBoxLinkClicked As String = "Logging of Dropbox calls: off"
    Friend Const ksCheckBoxLogTestingGetFilePropertyLinkClicked As String = "Logging of file property tests: off"
    Friend Const ksCheckBoxLogMSALDBGetFileLinkClicked As String = "Logging of Dropbox downloads: off"
    Friend Const ksCheckBoxLogMSALDBPutFileLinkClicked As String = "Logging of Dropbox uploads: off"
    Friend Const ksCheckBoxLogIfTokenExpiresLinkClicked As String = "Logging of token expiry: off"
    Friend Const ksCheckBoxLogMSALDBCopyFileLinkClicked As String = "Logging of Dropbox copies: off"
    Friend Const ksCheckBoxLogMSALDBDeleteFileLinkClicked As String = "Logging of Dropbox deletes: off"

End Module

''' <summary>
''' Progress and result lines that the authenticate step logs, most of them after "--&gt; ".
''' </summary>
Friend NotInheritable Class clsResources
    Friend Const ksCheckBeginAttemptAuthenticateMSALSharepoint As String = "Checking the token file and the SharePoint site..."
    Friend Const ksSharepointAuthenticationCheckPassed As String = "SharePoint authentication check passed."
    ''' <summary>
    ''' Printed before the scope lines, each of which shows the first two dot-separated parts of a
    ''' scope.
    ''' </summary>
    Friend Const ksIniSharepointClaimFormatHeader As String = "Scopes of the token:"
    Friend Const ksSTRWarningAboutPrivacyOfSharepointNames As String = "Site, library and user names are written to this log: keep it private."
End Class

''' <summary>
''' Titles and messages for the upload window, referenced through the class name.
''' </summary>
Friend NotInheritable Class Resources
    Friend Const MSG_TITLE_YOU_MUST_SET_SHAREPOINT_URL_IN_SETTINGS As String = "Set the SharePoint site and the file to upload first."
    Friend Const MSG_TITLE_FILE_DOES_NOT_EXIST As String = "The file does not exist."
    Friend Const MSG_TITLE_UPLOADING_FILE As String = "Uploading file"
    Friend Const MSG_TITLE_NOT_CONNECTED_TO_SHAREPOINT As String = "Not connected to SharePoint."
    Friend Const MSG_FILE_UPLOADED As String = "File uploaded"
    Friend Const MSG_TITLE_SHAREPOINT_ERROR As String = "SharePoint error"
    Friend Const MSG_TITLE_DRIVE_INFO As String = "Drive:"
    Friend Const FILE_BROWSE As String = "Choose the file to upload"
    ''' <summary>
    ''' Uses the OpenFileDialog filter format: a description, then "|", then patterns separated by
    ''' ";".
    ''' </summary>
    Friend Const NDLF_FILE_FILTER As String = "Documents (*.pdf;*.doc;*.docx;*.xls;*.xlsx;*.csv;*.txt)|*.pdf;*.doc;*.docx;*.xls;*.xlsx;*.csv;*.txt"
    Friend Const READING_ITEMS As String = "Reading items..."
    Friend Const READING_ITEMS_RESULTS_NONE As String = "No items found."
End Class

''' <summary>
''' Nesting lets callers write Enums.Constants.WAIT; the four texts match busy, error, warning and
''' success states.
''' </summary>
Friend NotInheritable Class Enums
    Friend NotInheritable Class Constants
        Friend Const WAIT As String = "Please wait..."
        Friend Const ERROR_OCCURED As String = "An error occurred."
        Friend Const WARNING As String = "Warning: nothing found."
        Friend Const OK As String = "Done."
    End Class
End Class
End Namespace
