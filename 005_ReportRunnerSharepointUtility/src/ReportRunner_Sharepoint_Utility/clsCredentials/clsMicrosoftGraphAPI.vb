Namespace ReportRunner_Sharepoint_Utility.clsCredentials
' The window's SharePoint calls on the Graph back end (kkClassMSALTokenSharepoint): the upload, the site's drives,
' the connection state and the last chosen site, file, folder, list and drive.
Module clsMicrosoftGraphAPI

    ''' <summary>
    ''' Assigns only when the URL differs, and no path returns False.
    ''' </summary>
    Friend Function SaveLastSelectedSharepointURLSetting(ByVal objSharepoint As kkClassMSALTokenSharepoint, ByVal strSiteUrl As String) As Boolean
        If objSharepoint.SiteUrl <> strSiteUrl Then objSharepoint.SiteUrl = strSiteUrl
        Return True
    End Function

    ''' <summary>
    ''' Each setter below writes one property of the object it is given, with no trimming or checks;
    ''' passing Nothing throws a NullReferenceException.
    ''' </summary>
    Friend Sub SaveLastSelectedLocalFileSetting(ByVal objSharepoint As kkClassMSALTokenSharepoint, ByVal strLocalFile As String)
        objSharepoint.UploadFilePath = strLocalFile
    End Sub

    Friend Sub SaveLastSelectedFolderSetting(ByVal objSharepoint As kkClassMSALTokenSharepoint, ByVal strFolder As String)
        objSharepoint.DestinationFolder = strFolder
    End Sub

    Friend Sub SaveLastSelectedFileNameSetting(ByVal objSharepoint As kkClassMSALTokenSharepoint, ByVal strFileName As String)
        objSharepoint.FileName = strFileName
    End Sub

    Friend Sub SaveLastSelectedListIdSetting(ByVal objSharepoint As kkClassMSALTokenSharepoint, ByVal strListId As String)
        objSharepoint.ListId = strListId
    End Sub

    Friend Sub SaveLastSelectedDriveIdSetting(ByVal objSharepoint As kkClassMSALTokenSharepoint, ByVal strDriveId As String)
        objSharepoint.DriveId = strDriveId
    End Sub

    ' Uploads the back end's file to the site; objResults gets the uploaded file's name.
    Friend Function SaveFileToSharePoint(ByVal objSharepoint As kkClassMSALTokenSharepoint, ByVal strSiteUrl As String, ByVal objResults As ArrayList, ByVal bCreateFoldersIfNotExist As Boolean) As Integer
        ' The site URL is stored first, so it stays on the object whatever the upload returns.
        SaveLastSelectedSharepointURLSetting(objSharepoint, strSiteUrl)
        Dim iResult As Integer = objSharepoint.UploadWithFolderCheck(bCreateFoldersIfNotExist)
        ' Only a 0 result adds to objResults, using the FileName the object holds after the
        ' upload; any other result leaves the list unchanged.
        If iResult = 0 Then objResults.Add(objSharepoint.FileName)
        Return iResult
    End Function

    ' 0 while the site has not been reached.
    Friend Function IsConnectedToSharepoint(ByVal objSharepoint As kkClassMSALTokenSharepoint) As Integer
        ' Because VB string comparison treats Nothing as "", a SiteId of Nothing also gives 0.
        Return If(objSharepoint.SiteId = "", 0, 1)
    End Function

    Friend Function GetAllDrivesForSharepointSite(ByVal objSharepoint As kkClassMSALTokenSharepoint, ByVal objDrives As ArrayList) As Integer
        ' Returns the ListDrives code as it is; objDrives is filled by that call.
        Return objSharepoint.ListDrives(objDrives)
    End Function

    Friend Function ErrToString(ByVal objSharepoint As kkClassMSALTokenSharepoint) As String
        ' Trim drops the trailing space when LastError is empty, so a code of 404 with no text
        ' gives "404".
        Return Trim(objSharepoint.LastErrorCode.ToString() & " " & objSharepoint.LastError)
    End Function

    Friend Function ErrToString(ByVal ex As Exception) As String
        ' Only the message is kept, without the exception type or stack trace.
        Return ex.Message
    End Function

End Module
End Namespace
