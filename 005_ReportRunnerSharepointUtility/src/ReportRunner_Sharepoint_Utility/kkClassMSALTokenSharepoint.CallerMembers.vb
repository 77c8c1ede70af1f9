Imports System.IO
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Namespace ReportRunner_Sharepoint_Utility
    ' The rest of kkClassMSALTokenSharepoint: the members that the window (frmDebugSharepoint) and the program's
    ' command-line upload (003_VelteRex My/MyApplication.vb) call. Each hands on to the class's own Graph calls.
    Partial Public Class kkClassMSALTokenSharepoint
        Private _userName As String = ""

        ' The command line's log-on values: the profile is the user's saved token file and the URL is the site. The
        ' Graph API takes the saved token, so the password is kept but not sent.
        Public sUserID As String = ""
        Public sPassword As String = ""
        Public sURL As String = ""
        ' What the last command-line call found, and the SharePoint address of the list item it last updated.
        Public LastValue As String = ""
        Public LastSharepointListURL As String = ""

        Friend Property ListId() As String
            Get
                Return _listId
            End Get
            Set(ByVal value As String)
                _listId = value
            End Set
        End Property

        Public Sub SetUserName(ByVal strUserName As String)
            _userName = strUserName
        End Sub

        ' With logging on, the traces of the Graph calls are shown in the window (DebugOutput, fData).
        Public Sub SetbLogging(ByVal bLogging As Boolean)
            _isATestOperation = bLogging
        End Sub

        ' Confirms the session (token file, site, library). 0 on success, with the token's scopes added to scopes;
        ' otherwise the error code, and GetstrErrorResults tells why.
        Public Function GetbAuthenticationSucessful(ByVal scopes As ArrayList) As Integer
            If Not ConfirmGraphAPISession("") Then
                Return If(LastErrorCode = 0, -1, LastErrorCode)
            End If
            Dim claims As Dictionary(Of String, Object) = ReadTokenClaims()
            If claims.ContainsKey("Scope") Then
                For Each strScope As String In claims("Scope").ToString().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                    scopes.Add(strScope)
                Next
            End If
            Return 0
        End Function

        ' The user and the token file's entries other than the tokens themselves, with their values or by name only.
        Public Function GetstrSharepointClaims(ByVal bWithValues As Boolean) As String
            Dim parts As New List(Of String)
            If _userName <> "" Then parts.Add(If(bWithValues, "User=" & _userName, "User"))
            For Each claim As KeyValuePair(Of String, Object) In ReadTokenClaims()
                parts.Add(If(bWithValues, claim.Key & "=" & Convert.ToString(claim.Value), claim.Key))
            Next
            Return String.Join("; ", parts)
        End Function

        Public Function GetstrErrorResults() As String
            Return String.Format("{0} (error {1})", LastError, LastErrorCode)
        End Function

        ' Confirms the session for a path: the token file, the site, and the library (drive) named by DriveName, or
        ' by the path's first part where no library is named.
        Public Function ConfirmGraphAPISession(ByVal strPath As String) As Boolean
            ClearError()
            If Not ValidateConfiguration() OrElse String.IsNullOrEmpty(LoadAccessToken()) OrElse Not ResolveSiteId() Then
                Return False
            End If
            If Not String.IsNullOrEmpty(_driveId) Then
                Return True
            End If
            Dim strDrive As String = _driveName
            If String.IsNullOrEmpty(strDrive) Then strDrive = strPath.Replace("\", "/").Trim("/"c).Split("/"c)(0)
            Return strDrive = "" OrElse SetDriveByName(strDrive)
        End Function

        Public Function GetDefaultDriveRootChildren(ByVal strPath As String, ByRef fileList As ArrayList) As Integer
            Return ListFiles(strPath, fileList)
        End Function

        Public Function GetDefaultDriveFolders(ByVal strPath As String, ByRef folderList As ArrayList, ByVal bRecursive As Boolean) As Integer
            Return ListFolders(strPath, folderList, bRecursive)
        End Function

        ' Uploads UploadFilePath into DestinationFolder of the library, creating the folders that are missing when
        ' bCreateFoldersIfNotExist is True, sets its title and description, and shows the result in the window.
        Public Function UploadWithFolderCheck(ByVal bCreateFoldersIfNotExist As Boolean) As Integer
            _createFoldersIfNotExist = bCreateFoldersIfNotExist
            Dim iResult As Integer = -1
            If ConfirmGraphAPISession(_destinationFolder) Then iResult = UploadFile()
            Select Case iResult
                Case 0
                    fData.Display(String.Format("Uploaded {0} to {1}{2}", _fileName, _driveName, _destinationFolder))
                Case -1
                    fData.Display(String.Format("Upload of {0} failed: {1}", _uploadFilePath, LastError))
                Case Else
                    fData.Display(String.Format("Uploaded {0} to {1}{2}, but: {3}", _fileName, _driveName, _destinationFolder, LastError))
            End Select
            Return iResult
        End Function

        Public Shared Function UploadFile(ByVal objSharepoint As kkClassMSALTokenSharepoint, ByVal bCreateFoldersIfNotExist As Boolean) As Integer
            Return objSharepoint.UploadWithFolderCheck(bCreateFoldersIfNotExist)
        End Function

        Public Shared Function GetSharepointSubFoldersOnly(ByVal objSharepoint As kkClassMSALTokenSharepoint, ByVal strPath As String) As Boolean
            Return objSharepoint.ConfirmGraphAPISession(strPath)
        End Function

        ' True when the listing failed (LastError tells why).
        Public Shared Function ListChildrenOfASharepointFolder(ByVal objSharepoint As kkClassMSALTokenSharepoint, ByVal strPath As String, ByRef folderList As ArrayList, ByVal bRecursive As Boolean) As Boolean
            Return objSharepoint.ListFolders(strPath, folderList, bRecursive) <> 0
        End Function

        Public Shared Function GetMessageOfLastSharepointCall(ByVal objSharepoint As kkClassMSALTokenSharepoint) As String
            Return objSharepoint.LastError
        End Function

        ' Whether a name is one of the site's libraries (drives).
        Private Function IsKnownDriveName(ByVal strName As String) As Boolean
            Dim drives As New ArrayList
            If ListDrives(drives) <> 0 Then Return False
            For Each strDrive As String In drives
                If String.Equals(strDrive.Split("|"c)(0), strName, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function

        ' The token file's entries, without the tokens themselves.
        Private Function ReadTokenClaims() As Dictionary(Of String, Object)
            Dim claims As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            For Each entry As KeyValuePair(Of String, Object) In JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(File.ReadAllText(_jsonTokenFileName))
                If Not entry.Key.EndsWith("token", StringComparison.OrdinalIgnoreCase) Then claims(entry.Key) = entry.Value
            Next
            Return claims
        End Function

        ' Log-on of the command line: the site and the profile's token file. True when both are reached.
        Public Function jnLogon() As Boolean
            JsonTokenFileName = sUserID
            SiteUrl = sURL
            Return ConfirmGraphAPISession("")
        End Function

        ' Chooses the list (document library) by name; LastValue names it and its ID.
        Public Function jnLogon_SharepointList(ByVal strList As String) As Boolean
            LastValue = ""
            If Not SetDriveByName(strList) Then Return False
            LastValue = String.Format("{0} ({1})", _driveName, _driveId)
            Return True
        End Function

        ' Sets one field of the list item of a file, given as "list/file"; LastSharepointListURL gets the item's
        ' address.
        Public Function jnSharepoint_setIsDownloaded(ByVal strItemPath As String, ByVal strField As String, ByVal strValue As String) As Boolean
            ClearError()
            LastValue = ""
            Dim accessToken As String = LoadAccessToken()
            If String.IsNullOrEmpty(accessToken) OrElse Not ResolveSiteId() OrElse Not GetDefaultDriveId() OrElse Not GetListId() Then
                Return False
            End If
            Dim response As String = MakeGetRequest(String.Format("{0}/drives/{1}/root:/{2}?$expand=listItem", _GRAPH_API_BASE, _driveId, EscapePath(NormalizeFolderPath(strItemPath))), accessToken)
            If response Is Nothing Then
                Return False
            End If
            Dim listItem As JObject = TryCast(JObject.Parse(response)("listItem"), JObject)
            If listItem Is Nothing OrElse listItem("id") Is Nothing Then
                SetError(49190, String.Format("No list item found for {0}", strItemPath))
                Return False
            End If
            LastSharepointListURL = If(listItem("webUrl") Is Nothing, "", listItem("webUrl").ToString())
            Dim fieldData As New Dictionary(Of String, Object) From {{strField, strValue}}
            Dim requestData As New Dictionary(Of String, Object) From {{"fields", fieldData}}
            Dim url As String = String.Format("{0}/sites/{1}/lists/{2}/items/{3}", _GRAPH_API_BASE, _siteId, _listId, listItem("id").ToString())
            If MakePatchRequest(url, JsonConvert.SerializeObject(requestData), accessToken) Is Nothing Then
                Return False
            End If
            LastValue = strField & "=" & strValue
            Return True
        End Function
    End Class
End Namespace
