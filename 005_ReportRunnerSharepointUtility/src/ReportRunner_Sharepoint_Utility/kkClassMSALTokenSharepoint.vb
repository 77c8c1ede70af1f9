' Uploads a local file to a SharePoint document library through the Microsoft Graph REST API, and
' lists a site's libraries, folders and files, using a bearer token read from a JSON file at the
' start of each operation. Callers first set properties such as the token file, site URL or ID,
' library (via SetDriveByName or DriveId), paths and flags, and then call UploadFile, ListDrives,
' ListFolders, ListFiles or GetListFields. The site, drive and list IDs are resolved only when
' needed and cached in fields, and some setters clear the caches that depend on them. Every HTTP
' call goes through MakeGetRequest, MakePostRequest, MakePutRequest or MakePatchRequest. Each
' returns Nothing on failure and records a code and message in LastErrorCode and LastError, and
' callers test for Nothing and sometimes inspect the message text. A library must be chosen before
' uploading or listing inside it, because GetDefaultDriveId only checks that a drive ID is present
' and never looks one up.
Imports System.Net
Imports System.IO
Imports System.Text
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Namespace ReportRunner_Sharepoint_Utility
    Partial Public Class kkClassMSALTokenSharepoint
        Implements IDisposable
        ' Properties to store key information
        Private _GRAPH_API_BASE As String = "https://graph.microsoft.com/v1.0"
        ''' <summary>
        ''' Sent as the User-Agent header. The constructor sets it once, and each request method
        ''' sets it again after clearing the WebClient headers, so clearing them never drops it.
        ''' </summary>
        Private _GALDEVEL_USER_AGENT As String = "KKches"
        ''' <summary>
        ''' Read again on every LoadAccessToken call, so a token file replaced between operations is
        ''' used without creating a new instance.
        ''' </summary>
        Private _jsonTokenFileName As String = ""
        Private _siteUrl As String = ""
        ''' <summary>
        ''' Cache filled by ResolveSiteId. The SiteUrl setter empties it so the next operation looks
        ''' up the new site, and it also forms part of the list and column URLs.
        ''' </summary>
        Private _siteId As String = ""
        ''' <summary>
        ''' Set only by the DriveId property or by SetDriveByName. Every drive-relative URL uses it,
        ''' and GetDefaultDriveId fails with 49156 while it is empty.
        ''' </summary>
        Private _driveId As String = ""
        Private _driveName As String = ""
        ''' <summary>
        ''' Cache filled by GetListId. It is emptied whenever the drive changes through the DriveId
        ''' setter or SetDriveByName, because a list ID belongs to one library.
        ''' </summary>
        Private _listId As String = ""
        Private _uploadFilePath As String = ""
        ''' <summary>
        ''' Starts as the library root "/". NormalizeFolderPath turns "/" into an empty path, and
        ''' EnsureFolderExists and UploadFile read an empty path as the root.
        ''' </summary>
        Private _destinationFolder As String = "/"
        Private _fileName As String = ""
        Private _fileTitle As String = ""
        Private _fileDescription As String = ""
        ''' <summary>
        ''' When True, EnsureFolderExists creates each missing folder on the destination path. When
        ''' False, a missing folder stops the upload with 49162.
        ''' </summary>
        Private _createFoldersIfNotExist As Boolean = False
        ''' <summary>
        ''' Chooses the conflictBehavior query value of the upload PUT: "replace" when True and
        ''' "fail" when False.
        ''' </summary>
        Private _overwriteExisting As Boolean = False
        ''' <summary>
        ''' Shared by the GET, POST and PUT helpers, which each clear and rebuild its headers before
        ''' sending. MakePatchRequest builds its own HttpWebRequest and never touches it.
        ''' </summary>
        Private _webClient As WebClient
        ''' <summary>
        ''' Holds only the latest failure message. Each SetError overwrites it, and UploadFile,
        ''' GetListFields, ListDrives, ListFolders and ListFiles reset it through ClearError before
        ''' they start. SetDriveByName does not reset it, so an earlier message can remain after it
        ''' succeeds.
        ''' </summary>
        Public Property LastError As String = ""
        Public Property LastErrorCode As Integer = 0
        Private _disposed As Boolean = False
        ''' <summary>
        ''' Gates DebugOutput, so trace messages, including the column dump of GetListFields, appear
        ''' only when this is True.
        ''' </summary>
        Private _isATestOperation As Boolean = False
        ''' <summary>
        ''' The WebClient is created here and lives until Dispose. GraphApiBase goes through its
        ''' setter, so an empty setting leaves the public Graph v1.0 address in place.
        ''' </summary>
        Public Sub New()
            _webClient = New WebClient()
            _webClient.Headers("User-Agent") = _GALDEVEL_USER_AGENT
            ' The setting points the back end at another Graph address (such as a local stand-in); empty keeps the default.
            GraphApiBase = My.Settings.GraphApiBase
            ClearError()
        End Sub

        ' Add new property to receive token file path from monitor
        Public Property JsonTokenFileName() As String
            Get
                Return _jsonTokenFileName
            End Get
            Set(ByVal value As String)
                _jsonTokenFileName = value
            End Set
        End Property

        ''' <summary>
        ''' Changing the URL empties the cached site ID, so ResolveSiteId queries Graph again. The
        ''' drive and list IDs are kept, so a caller that moves to another site also needs to choose
        ''' the library again.
        ''' </summary>
        Public Property SiteUrl() As String
            Get
                Return _siteUrl
            End Get
            Set(ByVal value As String)
                _siteUrl = value
                ' Clear cached site ID when URL changes
                _siteId = ""
            End Set
        End Property
        ''' <summary>
        ''' Setting this directly skips the lookup in ResolveSiteId, which returns at once when the
        ''' ID is non-empty. ValidateConfiguration accepts either a site ID or a site URL.
        ''' </summary>
        Public Property SiteId() As String
            Get
                Return _siteId
            End Get
            Set(ByVal value As String)
                _siteId = value
            End Set
        End Property
        ''' <summary>
        ''' Assigning a drive ID directly empties the list ID cache so that GetListId resolves the
        ''' list for the new library. DriveName is not updated here, and the name is still used by
        ''' NormalizeFolderPath and by the lists search in GetListId.
        ''' </summary>
        Public Property DriveId() As String
            Get
                Return _driveId
            End Get
            Set(ByVal value As String)
                _driveId = value
                ' Clear cached list ID when drive changes
                _listId = ""
            End Set
        End Property
        Public Property DriveName() As String
            Get
                Return _driveName
            End Get
            Set(ByVal value As String)
                _driveName = value
            End Set
        End Property
        ''' <summary>
        ''' When the path names an existing file, its file name overwrites _fileName. Between this
        ''' property and FileName, the one set last wins. For example, setting FileName to "out.pdf"
        ''' and then UploadFilePath to "C:\r\a.pdf" uploads the file as "a.pdf".
        ''' </summary>
        Public Property UploadFilePath() As String
            Get
                Return _uploadFilePath
            End Get
            Set(ByVal value As String)
                _uploadFilePath = value
                ' Auto-extract filename if not explicitly set
                If Not String.IsNullOrEmpty(value) Then
                    If File.Exists(value) Then
                        _fileName = Path.GetFileName(value)
                    End If 'ELSE the filename will need to be defined either by the fileName property being set (prevailing) or by an exception in assignment
                End If
            End Set
        End Property
        ''' <summary>
        ''' An empty value becomes "/", and any other value gets a leading "/", so "Reports" is
        ''' stored as "/Reports" and "/Reports" as "//Reports". NormalizeFolderPath trims all
        ''' leading and trailing slashes before the value reaches a URL.
        ''' </summary>
        Public Property DestinationFolder() As String
            Get
                Return _destinationFolder
            End Get
            Set(ByVal value As String)
                '
                '  Modified to avoid multiple instances of the root (default) folder
                '
                _destinationFolder = If(String.IsNullOrEmpty(value), "/", value)
                '
                '  Is the destination folder the root folder?
                '
                If Not _destinationFolder.Equals("/") Then 'If the destination folder is not the root folder...
                    _destinationFolder = "/" + _destinationFolder
                End If
            End Set
        End Property
        Public Property FileName() As String
            Get
                Return _fileName
            End Get
            Set(ByVal value As String)
                _fileName = value
            End Set
        End Property
        Public Property FileTitle() As String
            Get
                Return _fileTitle
            End Get
            Set(ByVal value As String)
                _fileTitle = value
            End Set
        End Property
        Public Property FileDescription() As String
            Get
                Return _fileDescription
            End Get
            Set(ByVal value As String)
                _fileDescription = value
            End Set
        End Property
        Public Property CreateFoldersIfNotExist() As Boolean
            Get
                Return _createFoldersIfNotExist
            End Get
            Set(ByVal value As Boolean)
                _createFoldersIfNotExist = value
            End Set
        End Property
        Public Property OverwriteExisting() As Boolean
            Get
                Return _overwriteExisting
            End Get
            Set(ByVal value As Boolean)
                _overwriteExisting = value
            End Set
        End Property
        ''' <summary>
        ''' URLs are built as this value followed by "/sites/...", "/drives/..." and so on, so a
        ''' base ending in "/" produces a double slash in every request. An empty or null value
        ''' restores the public v1.0 address.
        ''' </summary>
        Public Property GraphApiBase() As String
            Get
                Return _GRAPH_API_BASE
            End Get
            Set(ByVal value As String)
                _GRAPH_API_BASE = If(String.IsNullOrEmpty(value), "https://graph.microsoft.com/v1.0", value)
            End Set
        End Property
        ''' <summary>
        ''' Only turns tracing on or off. Requests are sent the same way whether it is True or
        ''' False.
        ''' </summary>
        Public Property IsATestOperation() As Boolean
            Get
                Return _isATestOperation
            End Get
            Set(ByVal value As Boolean)
                _isATestOperation = value
            End Set
        End Property
        ' Debug output routine
        Private Sub DebugOutput(ByVal message As String)
            ' Does nothing unless IsATestOperation is True. Messages are prefixed with "TRACE: "
            ' and passed to fData.Display.
            If _isATestOperation Then fData.Display("TRACE: " + message) 'Uses fData.Display for use within the test interface
        End Sub
        ' Error handling helper
        Private Sub SetError(ByVal errorCode As Integer, ByVal message As String)
            LastErrorCode = errorCode
            LastError = message
        End Sub
        Private Sub ClearError()
            LastErrorCode = 0
            LastError = ""
        End Sub
        ' HTTP request methods
        Private Function LoadAccessToken() As String
            Try
                '
                '  Does the _jsonTokenFileName variable exist
                '
                If String.IsNullOrEmpty(_jsonTokenFileName) Then 'We have no token file to read from
                    SetError(49120, "No token file specified")
                    Return Nothing
                ElseIf Not File.Exists(_jsonTokenFileName) Then
                    SetError(49121, String.Format("Token file not found: {0}", _jsonTokenFileName))
                    Return Nothing
                End If
                Dim jsonText As String = File.ReadAllText(_jsonTokenFileName)
                Dim tokenData As Dictionary(Of String, Object)
                Try
                    ' JSON parse errors are caught here so they report 49122 with the file name,
                    ' instead of reaching the generic 49135 handler below.
                    tokenData = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(jsonText)
                Catch ex As JsonException
                    SetError(49122, String.Format("Error parsing token file (invalid JSON) {0}: {1}", _jsonTokenFileName, ex.Message))
                    Return Nothing
                End Try
                '
                '  Does the token file we are working with exist?
                '
                If tokenData Is Nothing Then
                    SetError(49123, "Failed to parse token file (null result)")
                    Return Nothing
                End If
                '
                '  Does the token file HAVE an access token
                '
                If Not tokenData.ContainsKey("access_token") Then
                    SetError(49124, "Token file does not contain access_token")
                    Return Nothing
                End If
                '
                '  Does the token file state an expiration date?
                '
                If Not tokenData.ContainsKey("expires_on") Then
                    Try
                        AppUtilities.DoDumpXMLBackupWhereNecessary(_jsonTokenFileName)
                        jsonText = File.ReadAllText(_jsonTokenFileName)
                        tokenData = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(jsonText)
                        If tokenData Is Nothing OrElse Not tokenData.ContainsKey("expires_on") Then
                            SetError(49125, "Token file does not contain access_token")
                            Return Nothing 'Exit the function
                        End If
                    Catch ex As Exception
                        SetError(49126, String.Format("Error attemptying to establish page values: {0}", ex.Message))
                        Return Nothing 'Exit the function
                    End Try
                End If
                Dim expiresOn As DateTimeOffset
                ' The value is turned back into text and parsed, so any form
                ' DateTimeOffset.TryParse accepts is valid. Anything it cannot parse takes the
                ' Else branch below.
                If DateTimeOffset.TryParse(tokenData("expires_on").ToString(), expiresOn) Then
                    ' Tokens are treated as expired five minutes early. For example, with
                    ' expires_on at 10:03 and the time now 10:00, 10:03 is at or before 10:05, so
                    ' this branch re-reads the file. If the re-read value is still 10:03, the call
                    ' fails with 49129.
                    If expiresOn <= DateTimeOffset.Now.AddMinutes(5) Then
                        '
                        '  This code will attempt to get a new token at time when the token has has expired or will expire in 5 minutes
                        '
                        Try
                            AppUtilities.DoDumpXMLBackupWhereNecessary(_jsonTokenFileName)
                            jsonText = File.ReadAllText(_jsonTokenFileName)
                            tokenData = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(jsonText)

                            If tokenData Is Nothing Then
                                SetError(49127, "Failed to parse token file (null result)") 'succinct error message in interactive logs
                                Return Nothing 'Exit the function
                            End If

                            If Not tokenData.ContainsKey("expires_on") Then
                                SetError(49128, "Token file does not contain access_token") 'succinct error message in interactive logs
                                Return Nothing 'Exit the function
                            End If

                            '  Check expiration again
                            If DateTimeOffset.TryParse(tokenData("expires_on").ToString(), expiresOn) Then
                                If expiresOn <= DateTimeOffset.Now.AddMinutes(5) Then
                                    SetError(49129, String.Format("Token is expired or expiring soon. Expires: {0}", expiresOn)) 'succinct error message in interactive logs
                                    Return Nothing
                                End If
                            Else
                                SetError(49130, String.Format("Invalid expires_on format in token file: {0}", tokenData("expires_on"))) 'succinct error message in interactive logs
                                Return Nothing
                            End If
                        Catch ex As Exception
                            SetError(49131, String.Format("Error attempting to establish expiration values: {0}", ex.Message))
                            Return Nothing 'Exit the function
                        End Try
                    End If
                Else
                    '
                    '  The expiration could not be read, so attempt to get a new token
                    '
                    Try
                        ' Same re-read as the expiry branch above, used when the first expires_on
                        ' value could not be parsed. Its errors are reported as 49132 and 49186 to
                        ' 49189.
                        AppUtilities.DoDumpXMLBackupWhereNecessary(_jsonTokenFileName)
                        jsonText = File.ReadAllText(_jsonTokenFileName)
                        tokenData = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(jsonText)

                        If tokenData Is Nothing Then
                            SetError(49132, "Failed to parse token file (null result)") 'succinct error message in interactive logs
                            Return Nothing 'Exit the function
                        End If

                        If Not tokenData.ContainsKey("expires_on") Then
                            SetError(49186, "Token file does not contain access_token") 'succinct error message in interactive logs
                            Return Nothing 'Exit the function
                        End If

                        If DateTimeOffset.TryParse(tokenData("expires_on").ToString(), expiresOn) Then
                            If expiresOn <= DateTimeOffset.Now.AddMinutes(5) Then
                                SetError(49187, String.Format("Token is expired or expiring soon. Expires: {0}", expiresOn)) 'succinct error message in interactive logs
                                Return Nothing
                            End If
                        Else
                            SetError(49188, String.Format("Invalid expires_on format in token file: {0}", tokenData("expires_on"))) 'succinct error message in interactive logs
                            Return Nothing
                        End If
                    Catch ex As Exception
                        SetError(49189, String.Format("Error attempting to refresh expiration values: {0}", ex.Message))
                        Return Nothing 'Exit the function
                    End Try
                End If
                ' Reached only with an expiry more than five minutes away. A key that is present
                ' but holds an empty string is refused with 49179.
                Dim accessToken As String = tokenData("access_token").ToString()
                If String.IsNullOrEmpty(accessToken) Then
                    SetError(49179, "Token file contains an empty access_token")
                    Return Nothing
                End If
                Return accessToken
            Catch ex As UnauthorizedAccessException
                SetError(49133, String.Format("Permission denied reading token file: {0}", _jsonTokenFileName))
                Return Nothing
            Catch ex As IOException
                SetError(49134, String.Format("IO error reading token file {0}: {1}", _jsonTokenFileName, ex.Message))
                Return Nothing
            Catch ex As Exception
                SetError(49135, String.Format("Error loading access token ({0}): {1}", ex.GetType().Name, ex.Message))
                Return Nothing
            End Try
        End Function
        ' Make a GET request to the Microsoft Graph API using stored token
        Private Function MakeGetRequest(ByVal url As String, ByVal accessToken As String) As String
            Try
                ' Clearing the headers removes the Content-Type left by an earlier POST or PUT on
                ' the shared WebClient. This is why Authorization and User-Agent are set again on
                ' each call.
                _webClient.Headers.Clear()
                _webClient.Headers("Authorization") = String.Format("Bearer {0}", accessToken)
                _webClient.Headers("User-Agent") = _GALDEVEL_USER_AGENT
                '
                ' Make the request
                '
                Return _webClient.DownloadString(url)
            Catch ex As WebException
                ' With a server response, the message becomes, for example, "HTTP error NotFound:
                ' " followed by the Graph error body. EnsureFolderExists looks for "itemNotFound"
                ' in this text to tell a missing folder from other failures.
                Dim response As HttpWebResponse = TryCast(ex.Response, HttpWebResponse)
                If response IsNot Nothing Then
                    '  Try to read error response text
                    Using responseReader As New StreamReader(response.GetResponseStream())
                        Dim responseText As String = responseReader.ReadToEnd()
                        SetError(49136, String.Format("HTTP error {0}: {1}", response.StatusCode, responseText))
                    End Using
                Else
                    ' Reached when the WebException has no HTTP response, so no status or body is
                    ' available and only the exception message is kept.
                    SetError(49137, String.Format("Network error: {0}", ex.Message))  'succinct error message in interactive logs
                End If
                Return Nothing
            Catch ex As Exception
                SetError(49138, String.Format("Error making request: {0}", ex.Message))  'succinct error message in interactive logs
                Return Nothing
            End Try
        End Function
        ' Make a POST request to the Microsoft Graph API using stored token
        Private Function MakePostRequest(ByVal url As String, ByVal jsonData As String, ByVal accessToken As String) As String
            Try
                _webClient.Headers.Clear() 'Clear the previous headers as an emphatic 'clean slate'
                _webClient.Headers("Authorization") = String.Format("Bearer {0}", accessToken)
                _webClient.Headers("User-Agent") = _GALDEVEL_USER_AGENT
                _webClient.Headers("Content-Type") = "application/json"
                Return _webClient.UploadString(url, "POST", jsonData)
            Catch ex As WebException
                Dim response As HttpWebResponse = TryCast(ex.Response, HttpWebResponse)

                If response IsNot Nothing Then
                    '  Try to read error response text
                    Using responseReader As New StreamReader(response.GetResponseStream())
                        Dim responseText As String = responseReader.ReadToEnd()
                        SetError(49139, String.Format("HTTP error {0}: {1}", response.StatusCode, responseText))
                    End Using
                Else
                    SetError(49140, String.Format("Network error: {0}", ex.Message))  'succinct error message in interactive logs
                End If

                Return Nothing
            Catch ex As Exception
                SetError(49141, String.Format("Error making request: {0}", ex.Message))  'succinct error message in interactive logs
                Return Nothing
            End Try
        End Function
        ' Make a PUT request to the Microsoft Graph API using stored token
        Private Function MakePutRequest(ByVal url As String, ByVal data() As Byte, ByVal accessToken As String, ByVal contentType As String) As String
            Try
                _webClient.Headers.Clear() 'Clear the previous headers as an emphatic 'clean slate'
                _webClient.Headers("Authorization") = String.Format("Bearer {0}", accessToken)
                _webClient.Headers("User-Agent") = _GALDEVEL_USER_AGENT
                _webClient.Headers("Content-Type") = contentType
                Dim responseBytes() As Byte = _webClient.UploadData(url, "PUT", data)
                Return System.Text.Encoding.UTF8.GetString(responseBytes)
            Catch ex As WebException
                Dim response As HttpWebResponse = TryCast(ex.Response, HttpWebResponse)

                If response IsNot Nothing Then
                    '  Try to read error response text
                    Using responseReader As New StreamReader(response.GetResponseStream())
                        Dim responseText As String = responseReader.ReadToEnd()
                        SetError(49142, String.Format("HTTP error {0}: {1}", response.StatusCode, responseText))
                    End Using
                Else
                    SetError(49143, String.Format("Network error: {0}", ex.Message))  'succinct error message in interactive logs
                End If

                Return Nothing
            Catch ex As Exception
                SetError(49144, String.Format("Error making request: {0}", ex.Message))  'succinct error message in interactive logs
                Return Nothing
            End Try
        End Function
        ' Make a PATCH request to the Microsoft Graph API using stored token
        Private Function MakePatchRequest(ByVal url As String, ByVal jsonData As String, ByVal accessToken As String) As String
            Try
                Dim request As HttpWebRequest = DirectCast(WebRequest.Create(url), HttpWebRequest)
                request.Method = "PATCH"
                request.Headers("Authorization") = String.Format("Bearer {0}", accessToken)
                request.UserAgent = _GALDEVEL_USER_AGENT
                request.ContentType = "application/json"

                ' Convert JSON string to byte array
                Dim byteData As Byte() = Encoding.UTF8.GetBytes(jsonData)
                ' The content length is set before the request stream is opened. The byte count of
                ' the UTF-8 text is used, which differs from the character count when the text has
                ' non-ASCII characters.
                request.ContentLength = byteData.Length

                ' Write data to request stream
                Using requestStream As Stream = request.GetRequestStream()
                    requestStream.Write(byteData, 0, byteData.Length)
                End Using

                ' Get response
                Using response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
                    Using reader As New StreamReader(response.GetResponseStream())
                        Return reader.ReadToEnd()
                    End Using
                End Using
            Catch ex As WebException
                Dim response As HttpWebResponse = TryCast(ex.Response, HttpWebResponse)

                If response IsNot Nothing Then
                    Using reader As New StreamReader(response.GetResponseStream())
                        Dim responseText As String = reader.ReadToEnd()
                        SetError(49145, String.Format("HTTP error {0}: {1}", response.StatusCode, responseText))
                    End Using
                Else
                    SetError(49146, String.Format("Network error on PATCH request: {0}", ex.Message))  'succinct error message in interactive logs
                End If

                Return Nothing
            Catch ex As Exception
                SetError(49147, String.Format("Error making PATCH request: {0}", ex.Message))  'succinct error message in interactive logs
                Return Nothing
            End Try
        End Function
        ' Site and library ID resolution functions using stored token
        Private Function ResolveSiteId() As Boolean
            ' If _siteId is set, we're done
            If Not String.IsNullOrEmpty(_siteId) Then
                Return True
            End If
            ' If _siteUrl is not set, exit with failure
            If String.IsNullOrEmpty(_siteUrl) Then
                SetError(49148, "No SharePoint site URL specified")
                Return False
            End If
            Try
                ' Load token from file
                Dim accessToken As String = LoadAccessToken()
                If String.IsNullOrEmpty(accessToken) Then
                    Return False  ' Error already set in LoadAccessToken
                End If
                ' A malformed SiteUrl throws here, and the Catch below reports it as 49150.
                Dim siteUrl As New Uri(_siteUrl)
                Dim hostName As String = siteUrl.Host
                Dim sitePath As String = siteUrl.AbsolutePath
                '
                '  Safety check if site path is root
                '
                If sitePath.Equals("/") Then
                    sitePath = sitePath.Substring(1)
                End If
                '
                '  Get the site URL by resolving the site ID
                '
                Dim url As String
                If String.IsNullOrEmpty(sitePath) Then
                    ' For when no path or root path is used
                    url = String.Format("{0}/sites/{1}", _GRAPH_API_BASE, hostName)
                Else
                    ' For when a specific path is used
                    url = String.Format("{0}/sites/{1}:{2}", _GRAPH_API_BASE, hostName, sitePath)
                End If
                '
                '  Use the shared MakeGetRequest method to fetch site information
                '
                Dim response As String = MakeGetRequest(url, accessToken)

                If response IsNot Nothing Then
                    ' A reply without "id" sets 49149 and falls through to return False. When
                    ' MakeGetRequest itself failed, its own error is left in place.
                    Dim siteData As Dictionary(Of String, Object) = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(response)

                    If siteData.ContainsKey("id") Then
                        _siteId = siteData("id").ToString()
                        Return True
                    Else
                        SetError(49149, "Site ID not found in API response")  'succinct error message in interactive logs
                    End If
                End If

                Return False
            Catch ex As Exception
                SetError(49150, String.Format("Error resolving site ID: {0}", ex.Message))  'succinct error message in interactive logs
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Resolves and caches the SharePoint list behind the current drive. It first reads the
        ''' drive's sharepointIds.listId and then falls back to matching the site's lists by name.
        ''' Its result is needed for the list item and column URLs.
        ''' </summary>
        Private Function GetListId() As Boolean
            '
            '  Has the list ID already been resolved?
            '
            If Not String.IsNullOrEmpty(_listId) Then
                Return True 'exit with success
            End If
            '
            '  Does the driveID exist?
            '
            If String.IsNullOrEmpty(_driveId) Then
                SetError(49151, "No drive ID specified")  'succinct error message in interactive logs
                Return False 'exit with failure
            End If
            Try
                Dim accessToken As String = LoadAccessToken() 'read in data from the jsonToken variable
                '
                '  Do we please have a valid token to work with?
                '
                If String.IsNullOrEmpty(accessToken) Then
                    Return False
                End If
                '
                '  Try to get the list ID from the drive
                '
                Dim url As String = String.Format("{0}/drives/{1}?$select=id,name,sharepointIds", _GRAPH_API_BASE, _driveId)
                Dim response As String = MakeGetRequest(url, accessToken)
                '
                '  Did we successfully get a response from the web
                '
                If response IsNot Nothing Then
                    DebugOutput(String.Format("Drive response: {0}", response))
                    Dim driveData As Dictionary(Of String, Object) = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(response)
                    If driveData.ContainsKey("sharepointIds") Then
                        Dim sharepointIds As JObject = DirectCast(driveData("sharepointIds"), JObject)
                        If sharepointIds.ContainsKey("listId") Then
                            _listId = sharepointIds("listId").ToString()
                            DebugOutput(String.Format("Found list ID {0} for drive {1}", _listId, _driveName))
                            Return True
                        End If
                    End If
                End If
                '
                '  Otherwise search the lists of the site for the library
                '
                DebugOutput("List ID not available from the drive, searching the site lists")
                url = String.Format("{0}/sites/{1}/lists", _GRAPH_API_BASE, _siteId)
                response = MakeGetRequest(url, accessToken)
                If response IsNot Nothing Then
                    DebugOutput(String.Format("Lists response: {0}", response))
                    Dim listsData As Dictionary(Of String, Object) = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(response)
                    If listsData.ContainsKey("value") Then
                        Dim lists As JArray = DirectCast(listsData("value"), JArray)
                        For Each list As JObject In lists
                            Dim listName As String = ""
                            Dim listDisplayName As String = ""
                            If list.ContainsKey("name") Then
                                listName = list("name").ToString()
                            End If
                            If list.ContainsKey("displayName") Then
                                listDisplayName = list("displayName").ToString()
                            End If
                            DebugOutput(String.Format("List: name={0}, displayName={1} (looking for {2})", listName, listDisplayName, _driveName))
                            ' The first list whose displayName or name equals _driveName, ignoring
                            ' case, is used. When _driveName is empty, only a list whose name or
                            ' display name is empty can match, and otherwise the search ends with
                            ' 49180.
                            If String.Equals(listDisplayName, _driveName, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(listName, _driveName, StringComparison.OrdinalIgnoreCase) Then
                                _listId = list("id").ToString()
                                DebugOutput(String.Format("Matched list ID {0} for drive {1}", _listId, _driveName))
                                Return True
                            End If
                        Next
                    End If
                End If
                SetError(49180, String.Format("Could not find the list for drive: {0}", _driveName))
                Return False
            Catch ex As Exception
                SetError(49181, String.Format("Error getting list ID: {0}", ex.Message))
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Picks the library by name, stores its ID and its name as Graph spells it, and empties
        ''' the list ID cache. It must succeed, or DriveId must be set, before an upload or any
        ''' listing inside a library.
        ''' </summary>
        Public Function SetDriveByName(ByVal driveName As String) As Boolean
            '
            '  This code ensures we aren't working with a default invalid drive name
            '
            If String.IsNullOrEmpty(driveName) Then 'Is the drive chosen invalid?
                SetError(49152, "No drive name specified")
                Return False
            End If
            ' Surrounding slashes and backslashes are removed, so "/Documents/" becomes
            ' "Documents". A name made only of slashes becomes empty and is refused with 49153.
            driveName = driveName.Trim("/"c, "\"c)
            '
            '  Is our drive name valid (non-null or some other trimming issue)?
            '
            If String.IsNullOrEmpty(driveName) Then
                SetError(49153, "Invalid drive name")
                Return False
            End If
            '
            '  As of now, the drive name is valid; resolve the site thru GraphAPI
            '
            If Not ResolveSiteId() Then
                Return False
            End If
            Try
                Dim accessToken As String = LoadAccessToken()
                If String.IsNullOrEmpty(accessToken) Then
                    Return False
                End If
                '
                '  Try to get the drive ID
                '
                Dim url As String = String.Format("{0}/sites/{1}/drives", _GRAPH_API_BASE, _siteId)
                Dim response As String = MakeGetRequest(url, accessToken)
                If response IsNot Nothing Then
                    Dim data As Dictionary(Of String, Object) = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(response)

                    If data.ContainsKey("value") Then
                        Dim items As JArray = DirectCast(data("value"), JArray)
                        For Each item As JObject In items
                            Dim name As String = item("name").ToString()
                            '
                            '  If we find a match, cache values and return success
                            '
                            If String.Equals(name, driveName, StringComparison.OrdinalIgnoreCase) Then
                                _driveId = item("id").ToString()
                                _driveName = name
                                _listId = "" ' Invalidate cached list ID
                                DebugOutput(String.Format("Drive '{0}' resolved to ID {1}", _driveName, _driveId))
                                Return True
                            End If
                        Next
                        ' When no name matches, the error lists every drive name from the reply,
                        ' for example "Drive 'Docs' not found. Available drives: Documents,
                        ' Reports".
                        Dim availableDrives As New List(Of String)
                        For Each item As JObject In items
                            availableDrives.Add(item("name").ToString())
                        Next
                        SetError(49154, String.Format("Drive '{0}' not found. Available drives: {1}", driveName, String.Join(", ", availableDrives)))
                        Return False
                    End If
                    ' A reply without a "value" array gives 49182. A failed request keeps the
                    ' error set by MakeGetRequest and returns False below.
                    SetError(49182, "No drives were returned for the site")
                    Return False
                End If
                Return False
            Catch ex As Exception
                SetError(49155, String.Format("Error setting drive by name: {0}", ex.Message))  'succinct error message in interactive logs
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Performs no lookup. It only confirms that a drive was chosen earlier and otherwise
        ''' records 49156.
        ''' </summary>
        Private Function GetDefaultDriveId() As Boolean
            If Not String.IsNullOrEmpty(_driveId) Then
                Return True
            End If
            '
            ' SINCE THE UTILITY'S ONE FUNCTION IS TO ALTER DRIVE/LIBRARY THAT MAY NOT BE 'DOCUMENTS' THIS IS FOR A 'MISS'
            '
            SetError(49156, "No default drive set")
            Return False
        End Function
        ' Each segment escaped for the URL, so a "#", "%" or "?" in a name stays part of the path.
        Private Shared Function EscapePath(ByVal strPath As String) As String
            Return String.Join("/", Array.ConvertAll(strPath.Split("/"c), AddressOf Uri.EscapeDataString))
        End Function
        ''' <summary>
        ''' Turns a user folder path into a path relative to the drive root, with no leading or
        ''' trailing slash. With _driveName "Documents": "\Reports\Monthly\" gives
        ''' "Reports/Monthly", "Documents" gives "", and "Documents/Reports" gives "Reports". An
        ''' empty result means the library root.
        ''' </summary>
        Private Function NormalizeFolderPath(ByVal inputPath As String) As String
            '
            '  Ensure an appropriate input path was sent to this function
            '
            If String.IsNullOrEmpty(inputPath) OrElse inputPath = "/" OrElse inputPath = "\" Then
                Return ""
            End If
            Dim normalizedPath As String = inputPath
            normalizedPath = normalizedPath.Trim("/"c, "\"c)
            normalizedPath = normalizedPath.Replace("\", "/")
            If Not String.IsNullOrEmpty(_driveName) Then
                If normalizedPath.Equals(_driveName, StringComparison.OrdinalIgnoreCase) Then
                    DebugOutput(String.Format("Normalized path '{0}' to root (matched drive name '{1}')", normalizedPath, _driveName))
                    Return ""
                End If
            End If

            ' Only the first segment can be removed. It is dropped when it equals the current
            ' drive name while a drive ID is set, or, in the other case, when IsKnownDriveName
            ' accepts it. For example, "Archive/2024" loses "Archive" only if IsKnownDriveName
            ' returns True for it.
            If normalizedPath.Contains("/") Then
                Dim firstSegment As String = normalizedPath.Substring(0, normalizedPath.IndexOf("/"))
                Dim remainingPath As String = normalizedPath.Substring(normalizedPath.IndexOf("/") + 1)
                If String.IsNullOrEmpty(_driveId) OrElse Not firstSegment.Equals(_driveName, StringComparison.OrdinalIgnoreCase) Then
                    If IsKnownDriveName(firstSegment) Then
                        DebugOutput(String.Format("Detected drive name '{0}' in path '{1}'", firstSegment, normalizedPath))
                        Return remainingPath
                    End If
                ElseIf firstSegment.Equals(_driveName, StringComparison.OrdinalIgnoreCase) Then
                    Return remainingPath
                End If
            End If
            Return normalizedPath
        End Function
        ''' <summary>
        ''' Checks only that values are present. Whether the token file exists or the site can be
        ''' reached is found out later by LoadAccessToken and ResolveSiteId.
        ''' </summary>
        Private Function ValidateConfiguration() As Boolean
            If String.IsNullOrEmpty(_jsonTokenFileName) Then 'Is there a token file to work with?
                SetError(49157, "No token file specified")  'succinct error message in interactive logs
                Return False 'Exit with failure
            End If
            If String.IsNullOrEmpty(_siteId) AndAlso String.IsNullOrEmpty(_siteUrl) Then
                SetError(49158, "Neither site ID nor site URL specified")  'succinct error message in interactive logs
                Return False
            End If
            Return True
        End Function
        ''' <summary>
        ''' Adds upload checks on top of ValidateConfiguration. The local file must exist now, and a
        ''' target name must have come from UploadFilePath or FileName.
        ''' </summary>
        Private Function ValidateUploadConfiguration() As Boolean
            If Not ValidateConfiguration() Then
                Return False
            End If
            If String.IsNullOrEmpty(_uploadFilePath) Then
                SetError(49159, "No upload file path specified")  'succinct error message in interactive logs
                Return False
            End If
            If Not File.Exists(_uploadFilePath) Then
                SetError(49160, String.Format("Upload file not found: {0}", _uploadFilePath))  'succinct error message in interactive logs
                Return False
            End If
            '
            '  Is the target file name missing?
            '
            If String.IsNullOrEmpty(_fileName) Then
                SetError(49161, "No target filename specified")  'succinct error message in interactive logs
                Return False
            End If
            Return True
        End Function
        ''' <summary>
        ''' Walks the destination path one segment at a time and creates each missing folder when
        ''' CreateFoldersIfNotExist is set. The root path returns True without any request.
        ''' </summary>
        Private Function EnsureFolderExists(ByVal folderPath As String) As Boolean
            Dim normalizedPath As String = NormalizeFolderPath(folderPath)

            If String.IsNullOrEmpty(normalizedPath) Then
                Return True
            End If

            Try
                Dim accessToken As String = LoadAccessToken()
                If String.IsNullOrEmpty(accessToken) Then
                    Return False
                End If

                If Not GetDefaultDriveId() Then 'does GetDefaultDriveID boolean function return true
                    Return False
                End If
                ' For "Reports/Monthly", the checks go to "root:/Reports" and then to
                ' "root:/Reports/Monthly". Each level is confirmed or created before its child is
                ' tried, so a new folder always has an existing parent.
                Dim segments As String() = normalizedPath.Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim currentPath As String = ""
                For Each segment As String In segments
                    If Not String.IsNullOrEmpty(currentPath) Then
                        currentPath += "/"
                    End If
                    currentPath += segment

                    Dim url As String = String.Format("{0}/drives/{1}/root:/{2}", _GRAPH_API_BASE, _driveId, EscapePath(currentPath))
                    Dim response As String = MakeGetRequest(url, accessToken)

                    If response Is Nothing Then
                        ' Depends on MakeGetRequest having copied the Graph error body into
                        ' LastError. Only a reply whose text contains "itemNotFound", compared
                        ' without regard to case, counts as a missing folder.
                        If LastError.ToUpper().Contains("itemNotFound".ToUpper()) Then 'The folder does not exist yet
                            If Not _createFoldersIfNotExist Then
                                SetError(49162, String.Format("Folder does not exist: {0}", currentPath))  'succinct error message in interactive logs
                                Return False
                            End If

                            ' The parent is everything before the last "/". For "Reports/Monthly"
                            ' that is "Reports", and a top-level segment posts to the root's
                            ' children.
                            Dim parentPath As String = ""
                            If currentPath.Contains("/") Then
                                parentPath = currentPath.Substring(0, currentPath.LastIndexOf("/"))
                            End If

                            Dim parentUrl As String
                            If String.IsNullOrEmpty(parentPath) Then
                                parentUrl = String.Format("{0}/drives/{1}/root/children", _GRAPH_API_BASE, _driveId)
                            Else
                                parentUrl = String.Format("{0}/drives/{1}/root:/{2}:/children", _GRAPH_API_BASE, _driveId, EscapePath(parentPath))
                            End If

                            Dim folderData As New Dictionary(Of String, Object)
                            folderData.Add("name", segment)
                            folderData.Add("folder", New Dictionary(Of String, Object))
                            ' With "replace", a folder of the same name created at the same moment
                            ' does not fail the POST.
                            folderData.Add("@microsoft.graph.conflictBehavior", "replace")

                            Dim jsonFolderData As String = JsonConvert.SerializeObject(folderData)

                            ' After a folder is created, the loop moves on to the next segment
                            ' without checking the created folder again.
                            If MakePostRequest(parentUrl, jsonFolderData, accessToken) IsNot Nothing Then
                                Continue For
                            End If
                            SetError(49163, String.Format("Failed to create folder: {0} at {1} ({2})", segment, parentPath, LastError))  'succinct error message in interactive logs
                            Return False
                        End If
                    End If
                    ' A failed lookup that was not itemNotFound ends here with 49183, unless its
                    ' message contains "404". A successful lookup skips both blocks and goes on to
                    ' the next segment.
                    If response Is Nothing Then
                        If Not LastError.Contains("404") Then
                            SetError(49183, String.Format("Error checking folder {0}: {1}", currentPath, LastError))  'succinct error message in interactive logs
                            Return False
                        End If
                    End If
                Next

                Return True
            Catch ex As Exception
                SetError(49164, String.Format("Error ensuring folder exists: {0}", ex.Message))  'succinct error message in interactive logs
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Returns -1 when validation, the token, the drive, the folders or the PUT fail. Otherwise
        ''' it returns 0, or the 0, 1 or 2 from SetFileProperties when a title or description was
        ''' given, where 2 means the file is stored but a property was not applied.
        ''' </summary>
        Public Function UploadFile() As Integer 'Returns an error code
            If _disposed Then
                SetError(49165, "Object is already disposed")  'succinct error message in interactive logs
                Return -1
            End If
            Try
                ClearError()

                If Not ValidateUploadConfiguration() Then
                    Return -1 'ValidateUploadConfiguration includes an interactive entry to our log
                End If

                Dim accessToken As String = LoadAccessToken()
                If String.IsNullOrEmpty(accessToken) Then
                    Return -1 'LoadAccessToken includes an interactive entry to our log
                End If

                If Not GetDefaultDriveId() Then
                    Return -1
                End If

                ' EnsureFolderExists gets the raw folder value and normalizes it itself. Both give
                ' the same result because neither changes the drive fields in between.
                Dim normalizedFolderPath As String = NormalizeFolderPath(_destinationFolder)

                If Not EnsureFolderExists(_destinationFolder) Then
                    Return -1 'EnsureFolderExists includes an interactive entry to our log
                End If

                Dim remoteFilePath As String
                If String.IsNullOrEmpty(normalizedFolderPath) Then
                    remoteFilePath = _fileName
                Else
                    remoteFilePath = normalizedFolderPath & "/" & _fileName
                End If

                ' Example: folder "Reports/Monthly" with file "sales.pdf" gives
                ' ".../drives/{id}/root:/Reports/Monthly/sales.pdf:/content?@microsoft.graph.conflictBehavior=fail".
                ' Without OverwriteExisting a file of the same name already there is kept and the PUT fails.
                Dim url As String = String.Format("{0}/drives/{1}/root:/{2}:/content?@microsoft.graph.conflictBehavior={3}", _GRAPH_API_BASE, _driveId, EscapePath(remoteFilePath), If(_overwriteExisting, "replace", "fail"))
                ' The whole file is read into memory and sent in a single PUT. A file that
                ' disappears after validation raises an IOException, which is reported as 49166.
                Dim uploadBytes As Byte() = File.ReadAllBytes(_uploadFilePath)
                '
                '  Does the file get uploaded?
                '
                If MakePutRequest(url, uploadBytes, accessToken, GetMimeType(_uploadFilePath)) IsNot Nothing Then
                    ' Properties are set only when a title or a description is present. The file
                    ' is already stored at this point, so any code other than -1 means the upload
                    ' itself succeeded.
                    If Not String.IsNullOrEmpty(_fileTitle) OrElse Not String.IsNullOrEmpty(_fileDescription) Then
                        Return SetFileProperties(remoteFilePath, accessToken)
                    Else
                        Return 0 'no problem detected
                    End If
                End If

                ' Reached when the PUT returned Nothing. LastError then holds the 49142 to 49144
                ' message from MakePutRequest, for example a name conflict when OverwriteExisting
                ' is False.
                Return -1
            Catch ex As IOException
                SetError(49166, String.Format("IO error reading upload file: {0}", ex.Message))  'succinct error message in interactive logs
                Return -1
            Catch ex As Exception
                SetError(49167, String.Format("Error uploading file ({0}): {1}", ex.GetType().Name, ex.Message))  'succinct error message in interactive logs
                Return -1
            End Try
        End Function
        ''' <summary>
        ''' Returns 0 on success or when nothing applicable was found, 1 when the list could not be
        ''' resolved or an exception occurred, and otherwise the result of
        ''' SetFilePropertiesViaDriveItem. It tries the list item fields first and falls back to the
        ''' DriveItem method whenever the list item route fails.
        ''' </summary>
        Private Function SetFileProperties(ByVal filePath As String, ByVal accessToken As String) As Integer
            Try
                DebugOutput(String.Format("Setting properties for file path: {0}", filePath))

                ' The drive lookup in GetListId needs only the drive ID. Its fallback and the
                ' PATCH URL below use _siteId, which is resolved here when it is not yet set.
                If Not ResolveSiteId() OrElse Not GetListId() Then
                    SetError(100, String.Format("Failed to get ID for list: {0} ({1})", _driveName, LastError))
                    Return 1
                End If

                ' $expand=listItem returns the file's list item in the same reply, which supplies
                ' the ID needed for the list item PATCH.
                Dim getFileUrl As String = String.Format("{0}/drives/{1}/root:/{2}?$expand=listItem", _GRAPH_API_BASE, _driveId, EscapePath(filePath))
                Dim getFileResponse As String = MakeGetRequest(getFileUrl, accessToken)

                If getFileResponse Is Nothing Then
                    DebugOutput("Failed to get file metadata, falling back to DriveItem method")
                    Return SetFilePropertiesViaDriveItem(filePath, accessToken)
                End If

                Dim fileData As Dictionary(Of String, Object) = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(getFileResponse)
                If Not fileData.ContainsKey("listItem") Then
                    DebugOutput("List item not found in response, falling back to DriveItem method")
                    Return SetFilePropertiesViaDriveItem(filePath, accessToken)
                End If

                Dim listItem As JObject = DirectCast(fileData("listItem"), JObject)
                If Not listItem.ContainsKey("id") Then
                    DebugOutput("List item ID not found in response, falling back to DriveItem method")
                    Return SetFilePropertiesViaDriveItem(filePath, accessToken)
                End If

                Dim listItemId As String = listItem("id").ToString()
                DebugOutput(String.Format("List item ID: {0}", listItemId))

                ' Only non-empty values are added. If a description was given but no matching
                ' column is found, the description is left out here.
                Dim fieldData As New Dictionary(Of String, Object)

                If Not String.IsNullOrEmpty(_fileTitle) Then
                    fieldData.Add("Title", _fileTitle)
                    DebugOutput(String.Format("Setting file title: {0}", _fileTitle))
                End If

                If Not String.IsNullOrEmpty(_fileDescription) Then
                    ' Makes its own request for the list's columns and relies on _siteId and
                    ' _listId, which were resolved above.
                    Dim descriptionFieldName As String = GetDescriptionFieldName()
                    If Not String.IsNullOrEmpty(descriptionFieldName) Then
                        fieldData.Add(descriptionFieldName, _fileDescription)
                        DebugOutput(String.Format("Setting file description in field {0}: {1}", descriptionFieldName, _fileDescription))
                    Else
                        DebugOutput("Description field name not available, skipping description")
                    End If
                End If

                ' An empty field set ends with 0 and no PATCH. This covers a description-only
                ' request when no description column exists, so the description is not written.
                If fieldData.Count > 0 Then
                    Dim requestData As New Dictionary(Of String, Object)
                    requestData.Add("fields", fieldData)
                    Dim jsonFieldData As String = JsonConvert.SerializeObject(requestData)
                    DebugOutput(String.Format("Updating file properties with data: {0}", jsonFieldData))

                    ' The PATCH goes to the list item with a body like {"fields":{"Title":"Q1"}}.
                    ' The list ID must belong to the same library that was uploaded to.
                    Dim updatePropertiesUrl As String = String.Format("{0}/sites/{1}/lists/{2}/items/{3}", _GRAPH_API_BASE, _siteId, _listId, listItemId)
                    Dim updateResponse As String = MakePatchRequest(updatePropertiesUrl, jsonFieldData, accessToken)

                    If updateResponse IsNot Nothing Then
                        DebugOutput("Successfully set file properties via list item API")
                        Return 0
                    Else
                        DebugOutput(String.Format("List item update failed with error: {0}", LastError))
                        ' A failed list item PATCH falls back to the DriveItem method, whose
                        ' result becomes the final code.
                        Return SetFilePropertiesViaDriveItem(filePath, accessToken)
                    End If
                End If

                DebugOutput("No properties to set")
                Return 0
            Catch ex As Exception
                SetError(49168, String.Format("Error setting file properties: {0}", ex.Message))  'succinct error message in interactive logs
                DebugOutput(String.Format("Error setting file properties: {0}", ex.Message))
                Return 1
            End Try
        End Function
        ''' <summary>
        ''' Sends only the description, as a "Description" property on the DriveItem. A title alone
        ''' therefore has nothing to send. Returns 0 on success, 2 when nothing could be applied,
        ''' and 1 on an exception.
        ''' </summary>
        Private Function SetFilePropertiesViaDriveItem(ByVal filePath As String, ByVal accessToken As String) As Integer
            Try
                DebugOutput("Setting file properties via DriveItem API")

                Dim propertiesData As New Dictionary(Of String, Object)

                ' Description is a standard DriveItem field
                If Not String.IsNullOrEmpty(_fileDescription) Then
                    ' FileTitle is never sent on this route, so a title that failed through the
                    ' list item route stays unset.
                    propertiesData.Add("Description", _fileDescription)
                    DebugOutput(String.Format("Setting description via DriveItem: {0}", _fileDescription))
                End If

                If propertiesData.Count > 0 Then
                    Dim jsonData As String = JsonConvert.SerializeObject(propertiesData)
                    DebugOutput(String.Format("Updating file properties via DriveItem with data: {0}", jsonData))

                    Dim updateUrl As String = String.Format("{0}/drives/{1}/root:/{2}", _GRAPH_API_BASE, _driveId, EscapePath(filePath))
                    Dim updateResponse As String = MakePatchRequest(updateUrl, jsonData, accessToken)

                    If updateResponse IsNot Nothing Then
                        DebugOutput("Successfully set file properties via DriveItem API")
                        Return 0
                    Else
                        DebugOutput(String.Format("Failed to set file properties via DriveItem: {0}", LastError))
                        ' Here we continue despite errors to allow the file upload to succeed
                        SetError(49184, "The file was uploaded, but its properties could not be set")
                        Return 2
                    End If
                End If

                ' No properties to set
                DebugOutput("No properties to set via DriveItem API")
                ' This returns 2 with LastError holding 49185, because a requested property was
                ' not applied.
                SetError(49185, "The file was uploaded, but no properties could be set via the DriveItem API")
                ' Reached when no description was given, for example a title-only request that
                ' fell back from the list item route. The file stays uploaded, and 49185 records
                ' that the property was not set.
                Return 2
            Catch ex As Exception
                DebugOutput(String.Format("Error setting file properties via DriveItem: {0}", ex.Message))
                SetError(49169, String.Format("Error setting file properties via DriveItem: {0}", ex.Message))  'succinct error message in interactive logs
                Return 1
            End Try
        End Function
        ''' <summary>
        ''' Fetches the list's columns and writes each name, display name and internal name through
        ''' DebugOutput. The results are visible only when IsATestOperation is True. It needs a site
        ''' and a drive, and returns 0 on a successful fetch or -1 otherwise.
        ''' </summary>
        Public Function GetListFields() As Integer
            Try
                ClearError()

                Dim accessToken As String = LoadAccessToken()
                If String.IsNullOrEmpty(accessToken) Then
                    Return -1
                End If

                If Not ResolveSiteId() Then
                    Return -1
                End If

                If Not GetListId() Then
                    Return -1
                End If

                Dim url As String = String.Format("{0}/sites/{1}/lists/{2}/columns", _GRAPH_API_BASE, _siteId, _listId)
                Dim response As String = MakeGetRequest(url, accessToken)

                If response IsNot Nothing Then
                    DebugOutput("Retrieved list information")
                    Dim data As Dictionary(Of String, Object) = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(response)
                    If data.ContainsKey("value") Then
                        Dim fields As JArray = DirectCast(data("value"), JArray)
                        For Each field As JObject In fields
                            Dim name As String = ""
                            Dim displayName As String = ""
                            Dim internalName As String = ""

                            If field.ContainsKey("name") Then
                                name = field("name").ToString()
                            End If

                            If field.ContainsKey("displayName") Then
                                displayName = field("displayName").ToString()
                            End If

                            If field.ContainsKey("internalName") Then
                                internalName = field("internalName").ToString()
                            End If

                            DebugOutput(String.Format("Field: name={0}, displayName={1}, internalName={2}", name, displayName, internalName))
                        Next
                    End If
                    Return 0
                Else
                    Return -1
                End If
            Catch ex As Exception
                SetError(49170, String.Format("Error getting list fields: {0}", ex.Message))  'succinct error message in interactive logs
                Return -1
            End Try
        End Function
        ''' <summary>
        ''' Returns the internal name of the column to use for the description, or "" when the
        ''' token, the request or the search fails. Failures only produce trace output and never set
        ''' an error code.
        ''' </summary>
        Private Function GetDescriptionFieldName() As String
            Try
                Dim accessToken As String = LoadAccessToken()
                If String.IsNullOrEmpty(accessToken) Then
                    Return ""
                End If

                Dim url As String = String.Format("{0}/sites/{1}/lists/{2}/columns", _GRAPH_API_BASE, _siteId, _listId)
                Dim response As String = MakeGetRequest(url, accessToken)

                If response IsNot Nothing Then
                    Dim data As Dictionary(Of String, Object) = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(response)

                    If data.ContainsKey("value") Then
                        Dim fields As JArray = DirectCast(data("value"), JArray)
                        '
                        ' Description is a built-in field, but might have different internal names
                        '
                        Dim possibleNames As String() = {"Description", "Comments", "_dlcPolicyDescription", "Description0", "_ComplianceTag", "Descr"}

                        ' Candidate names are tried in order, but each pass also accepts any
                        ' column whose displayName is "Description". With columns "Comments" and
                        ' "Descr0" (display name "Description"), the first pass finds no column
                        ' named "Description", sees the display name on "Descr0" and returns
                        ' "Descr0", even though "Comments" is also a candidate.
                        For Each possibleName As String In possibleNames
                            For Each field As JObject In fields
                                If field.ContainsKey("name") AndAlso String.Equals(field("name").ToString(), possibleName, StringComparison.OrdinalIgnoreCase) Then
                                    DebugOutput(String.Format("Found description field name: {0}", possibleName))
                                    Return possibleName
                                End If

                                If field.ContainsKey("displayName") AndAlso String.Equals(field("displayName").ToString(), "Description", StringComparison.OrdinalIgnoreCase) Then
                                    Dim internalName As String = field("name").ToString()
                                    DebugOutput(String.Format("Found description field by displayName, internal name: {0}", internalName))
                                    Return internalName
                                End If
                            Next
                        Next
                    End If
                End If

                DebugOutput("No description field found")
                Return ""
            Catch ex As Exception
                DebugOutput(String.Format("Error getting description field name: {0}", ex.Message))
                Return ""
            End Try
        End Function
        ''' <summary>
        ''' Fills the caller's list with one "name|id|webUrl" string per library of the site. It
        ''' returns 0 on success and 1 on failure. A Nothing list is replaced with a new one, and an
        ''' existing list is emptied first.
        ''' </summary>
        Public Function ListDrives(ByRef driveList As ArrayList) As Integer
            If _disposed Then
                SetError(49172, "Object is already disposed")  'succinct error message in interactive logs
                Return 1
            End If

            Try
                ClearError()

                If driveList Is Nothing Then
                    driveList = New ArrayList()
                Else
                    driveList.Clear()
                End If

                If Not ValidateConfiguration() Then
                    Return 1
                End If

                Dim accessToken As String = LoadAccessToken()
                If String.IsNullOrEmpty(accessToken) Then
                    Return 1
                End If
                '
                '  If we do not have a _siteId locator, fire a subroutine to get it
                '
                If Not ResolveSiteId() Then
                    Return 1
                End If

                Dim url As String = String.Format("{0}/sites/{1}/drives", _GRAPH_API_BASE, _siteId)
                Dim response As String = MakeGetRequest(url, accessToken)

                If response IsNot Nothing Then
                    Dim data As Dictionary(Of String, Object) = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(response)

                    If data.ContainsKey("value") Then
                        Dim items As JArray = DirectCast(data("value"), JArray)

                        For Each item As JObject In items
                            Dim name As String = item("name").ToString()
                            Dim id As String = item("id").ToString()
                            Dim webUrl As String = ""

                            If item.ContainsKey("webUrl") Then
                                webUrl = item("webUrl").ToString()
                            End If

                            ' Fields are separated by "|", for example "Documents|<drive id>|<web
                            ' URL>". Callers split on "|" to read them, and the webUrl is empty
                            ' when the reply has none.
                            Dim driveInfo As String = String.Format("{0}|{1}|{2}", name, id, webUrl)
                            Dim index As Integer = driveList.Add(driveInfo)
                        Next
                    End If

                    Return 0
                Else
                    Return 1
                End If
            Catch ex As Exception
                SetError(49173, String.Format("Error listing drives ({0}): {1}", ex.GetType().Name, ex.Message))  'succinct error message in interactive logs
                Return 1
            End Try
        End Function
        ''' <summary>
        ''' For the root path, lists the site's libraries. For any other path, lists the folders of
        ''' the current drive, descending into subfolders when recursive is True. It returns 0 on
        ''' success and 1 on failure.
        ''' </summary>
        Public Function ListFolders(ByVal folderPath As String, ByRef folderList As ArrayList, Optional ByVal recursive As Boolean = False) As Integer
            If _disposed Then
                SetError(49174, "Object is already disposed")  'succinct error message in interactive logs
                Return 1
            End If

            Try
                ClearError()

                If folderList Is Nothing Then
                    folderList = New ArrayList()
                Else
                    folderList.Clear()
                End If

                If Not ValidateConfiguration() Then
                    Return 1 'ValidateConfiguration function does have a logging message
                End If

                Dim accessToken As String = LoadAccessToken()
                If String.IsNullOrEmpty(accessToken) Then
                    Return 1
                End If

                Dim normalizedPath As String
                ' The root branch does not need a drive to be set and ignores recursive.
                ' ListDrives clears errors and validates again on its own.
                If String.IsNullOrEmpty(folderPath) OrElse folderPath = "/" OrElse folderPath = "\" Then 'If we have no path to read from
                    DebugOutput("No valid folder path provided, listing root folders")
                    Dim rootFolders As New ArrayList
                    '
                    '  The root folders are the drives (libraries) of the site
                    '
                    If ListDrives(rootFolders) = 0 Then
                        For Each folder As String In rootFolders
                            Dim parts As String() = folder.Split(New Char() {"|"c})
                            If parts.Length >= 2 Then
                                ' Adds the second "|" field of each ListDrives entry, which is the
                                ' drive ID, so the root listing holds IDs while deeper listings
                                ' hold "drive/path" strings.
                                folderList.Add(parts(1))
                            End If
                        Next
                        Return 0
                    Else
                        Return 1
                    End If
                End If
                ' A path that normalizes to "" because it only names the current drive, such as
                ' "Documents", lists the top-level folders of that drive.
                normalizedPath = NormalizeFolderPath(folderPath)

                If Not GetDefaultDriveId() Then
                    Return 1
                End If

                Return ListFoldersRecursive(normalizedPath, folderList, recursive, accessToken)
            Catch ex As Exception
                SetError(49175, String.Format("Error listing folders ({0}): {1}", ex.GetType().Name, ex.Message))  'succinct error message in interactive logs
                Return 1
            End Try
        End Function
        Private Function ListFoldersRecursive(ByVal normalizedPath As String, ByVal folderList As ArrayList, ByVal recursive As Boolean, ByVal accessToken As String) As Integer
            Try
                Dim url As String
                If String.IsNullOrEmpty(normalizedPath) Then
                    url = String.Format("{0}/drives/{1}/root/children", _GRAPH_API_BASE, _driveId)
                Else
                    url = String.Format("{0}/drives/{1}/root:/{2}:/children", _GRAPH_API_BASE, _driveId, EscapePath(normalizedPath))
                End If

                DebugOutput(String.Format("Listing folders on drive {0} in path {1} using API URL: {2}", _driveName, normalizedPath, url))

                Dim response As String = MakeGetRequest(url, accessToken)

                ' Each nextLink is a complete URL and is requested as it stands. A failed page
                ' request leaves the loop with 1, and entries already added remain in the list.
                Do While response IsNot Nothing
                    Dim data As Dictionary(Of String, Object) = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(response)

                    If data.ContainsKey("value") Then
                        Dim items As JArray = DirectCast(data("value"), JArray)

                        For Each item As JObject In items
                            ' An item counts only when it has a "folder" facet and no "file"
                            ' facet.
                            If item.ContainsKey("folder") Then
                                If Not item.ContainsKey("file") Then
                                    Dim name As String = item("name").ToString()
                                    Dim fullPath As String

                                    ' With _driveName "Documents" and the path "Reports", the
                                    ' folder "Q1" is added as "Documents/Reports/Q1", and at the
                                    ' root as "Documents/Q1".
                                    If String.IsNullOrEmpty(normalizedPath) Then
                                        fullPath = _driveName & "/" & name
                                    Else
                                        fullPath = _driveName & "/" & normalizedPath & "/" & name
                                    End If

                                    Dim index As Integer = folderList.Add(fullPath)
                                    ' Depth-first, so every subfolder's entries follow their
                                    ' parent immediately. The child's return code is ignored, so a
                                    ' failed subfolder leaves its error in LastError while this
                                    ' level can still return 0.
                                    If recursive Then
                                        Dim newPath As String = If(String.IsNullOrEmpty(normalizedPath), name, normalizedPath & "/" & name)
                                        ' Errors are logged in the recursive call; processing continues with other folders
                                        Dim subResult As Integer = ListFoldersRecursive(newPath, folderList, True, accessToken)
                                    End If
                                End If
                            End If
                        Next
                    End If
                    If Not data.ContainsKey("@odata.nextLink") Then
                        Return 0
                    End If
                    response = MakeGetRequest(data("@odata.nextLink").ToString(), accessToken)
                Loop
                Return 1
            Catch ex As Exception
                SetError(49176, String.Format("Error listing folders on drive {0} in path {1}: {2}", _driveName, normalizedPath, ex.Message))  'succinct error message in interactive logs
                Return 1
            End Try
        End Function
        ''' <summary>
        ''' Lists the files directly inside one folder of the current drive, one
        ''' "name|size|lastModified" string per file, following nextLink pages. Subfolders are not
        ''' searched. It returns 0 on success and 1 on failure.
        ''' </summary>
        Public Function ListFiles(ByVal folderPath As String, ByRef fileList As ArrayList) As Integer
            If _disposed Then
                SetError(49177, "Object is already disposed")  'succinct error message in interactive logs
                Return 1
            End If

            Try
                ClearError()

                If fileList Is Nothing Then
                    fileList = New ArrayList()
                Else
                    fileList.Clear()
                End If

                If Not ValidateConfiguration() Then
                    Return 1 'ValidateConfiguration function does have a logging message
                End If

                Dim accessToken As String = LoadAccessToken()
                If String.IsNullOrEmpty(accessToken) Then
                    Return 1
                End If
                ' The root is refused here, not listed. ClearError has already run, so the 1
                ' returned here comes with an empty LastError.
                If String.IsNullOrEmpty(folderPath) OrElse folderPath = "/" OrElse folderPath = "\" Then
                    DebugOutput("Invalid folder path for listing files")
                    Return 1
                End If
                ' The root check above uses the raw path, so "Documents" given as the drive's own
                ' name still normalizes to "" and lists the files at the root of the drive.
                Dim normalizedPath As String = NormalizeFolderPath(folderPath)
                If Not GetDefaultDriveId() Then
                    Return 1
                End If

                Dim url As String
                If String.IsNullOrEmpty(normalizedPath) Then
                    url = String.Format("{0}/drives/{1}/root/children", _GRAPH_API_BASE, _driveId)
                Else
                    url = String.Format("{0}/drives/{1}/root:/{2}:/children", _GRAPH_API_BASE, _driveId, EscapePath(normalizedPath))
                End If

                DebugOutput(String.Format("Listing files on drive {0} in path {1} using API URL: {2}", _driveName, normalizedPath, url))

                Dim response As String = MakeGetRequest(url, accessToken)

                Do While response IsNot Nothing
                    Dim data As Dictionary(Of String, Object) = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(response)

                    If data.ContainsKey("value") Then
                        Dim items As JArray = DirectCast(data("value"), JArray)

                        For Each item As JObject In items
                            ' An item counts only when it has a "file" facet and no "folder"
                            ' facet. A missing size is written as 0, and a missing modification
                            ' time as an empty field.
                            If item.ContainsKey("file") Then
                                If Not item.ContainsKey("folder") Then
                                    Dim name As String = item("name").ToString()
                                    Dim size As Long = 0
                                    Dim modified As String = ""

                                    If item.ContainsKey("size") Then
                                        size = CLng(item("size"))
                                    End If

                                    If item.ContainsKey("lastModifiedDateTime") Then
                                        modified = item("lastModifiedDateTime").ToString()
                                    End If

                                    ' For example, "sales.pdf|20480|" followed by the
                                    ' lastModifiedDateTime text from the reply. The size is in
                                    ' bytes as reported by Graph.
                                    Dim fileInfo As String = String.Format("{0}|{1}|{2}", name, size, modified)
                                    Dim index As Integer = fileList.Add(fileInfo)
                                End If
                            End If
                        Next
                    End If
                    If Not data.ContainsKey("@odata.nextLink") Then
                        Return 0
                    End If
                    response = MakeGetRequest(data("@odata.nextLink").ToString(), accessToken)
                Loop
                Return 1
            Catch ex As Exception
                SetError(49178, String.Format("Error listing files ({0}): {1}", ex.GetType().Name, ex.Message))  'succinct error message in interactive logs
                Return 1
            End Try
        End Function
        ''' <summary>
        ''' The extension is lowercased, so ".PDF" also maps to "application/pdf". A missing or
        ''' unlisted extension falls back to "application/octet-stream".
        ''' </summary>
        Private Function GetMimeType(ByVal filePath As String) As String
            Dim extension As String = Path.GetExtension(filePath).ToLower()

            Select Case extension
                Case ".txt"
                    Return "text/plain"
                Case ".pdf"
                    Return "application/pdf"
                Case ".doc"
                    Return "application/msword"
                Case ".docx"
                    Return "application/vnd.openxmlformats-officedocument.wordprocessingml.document"
                Case ".xls"
                    Return "application/vnd.ms-excel"
                Case ".xlsx"
                    Return "application/vnd.openxmlformats-officedocument.spreadsheetml.sheet"
                Case ".zip"
                    Return "application/zip"
                Case ".gif"
                    Return "image/gif"
                Case ".jpg", ".jpeg"
                    Return "image/jpeg"
                Case ".png"
                    Return "image/png"
                Case Else
                    Return "application/octet-stream"
            End Select
        End Function
        ''' <summary>
        ''' Runs the shared cleanup and suppresses finalization. UploadFile, ListDrives, ListFolders
        ''' and ListFiles then check the disposed flag and return their failure code with 49165,
        ''' 49172, 49174 or 49177.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
        ''' <summary>
        ''' Runs only once. The WebClient is disposed and the cached names, IDs and paths are
        ''' emptied. LastErrorCode, the destination folder and the flags keep their values.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not _disposed Then
                If disposing Then
                    If _webClient IsNot Nothing Then
                        _webClient.Dispose()
                        _webClient = Nothing
                    End If

                    LastError = ""
                    _jsonTokenFileName = ""
                    _siteUrl = ""
                    _siteId = ""
                    _driveId = ""
                    _driveName = ""
                    _listId = ""
                    _uploadFilePath = ""
                    _fileName = ""
                    _fileTitle = ""
                    _fileDescription = ""
                End If

                ' Set even when disposing is False, so a second Dispose call does nothing.
                _disposed = True
            End If
        End Sub
    End Class
End Namespace
