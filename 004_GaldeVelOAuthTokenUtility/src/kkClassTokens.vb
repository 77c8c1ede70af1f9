' Wraps an MSAL public client application for one registered desktop application. The constructor
' validates the application, tenant and redirect values, works out a binary token-cache file path
' and builds the client; the other partial-class files then acquire or renew tokens with that
' client. Cache contents are persisted through the BeforeAccess and AfterAccess callbacks wired in
' SetupTokenCacheSerialization, while a separate JSON file holds a token summary. Methods report
' failure through _LastErrorCode, _LastError and _LastValue rather than by throwing, and most
' steps append to a timestamped log read through DebugLogNotes.
Imports Newtonsoft.Json
Imports System.IO
Imports System.Reflection
Imports Microsoft.Identity.Client

''' <summary>
''' The kkClassTokens class handles the creation and management of the application permissions based upon the information registered within Microsoft Azure.  
''' </summary>
''' <remarks>During construction, the object is bound to the Microsoft Account Cache. ONLY one instance of this object should be created.
''' </remarks>
Public Class kkClassTokens
    Implements IDisposable

    ''' <summary>
    ''' Holds the application ID, copied here only after it parses as a GUID, and passed to
    ''' PublicClientApplicationBuilder.Create.
    ''' </summary>
    Private _kkClientID As String = ""
    ''' <summary>
    ''' Handed to WithTenantId; it is accepted as a GUID or as one of the words common,
    ''' organizations or consumers, in any letter case.
    ''' </summary>
    Private _kkTenantID As String = ""
    Private _kkRedirectUri As String = ""
    ''' <summary>
    ''' Kept as one string; kkCreateToken and kkRefreshToken wrap it as the only element of the
    ''' scope array they pass to MSAL.
    ''' </summary>
    Private _kkScope As String = ""
    ''' <summary>
    ''' When empty, kkCreateToken skips writing the JSON summary and kkRefreshToken refuses to run,
    ''' because refresh reads the account identifier from this file.
    ''' </summary>
    Private _kkJSONTokenFileName As String = ""
    ''' <summary>
    ''' Binary MSAL cache file read and written by the cache callbacks; derived in the constructor
    ''' from the JSON file name or from a fixed fallback path.
    ''' </summary>
    Private _kkCacheFileName As String = ""
    Private _kkINIGroup As String = ""
    ''' <summary>
    ''' Stays Nothing when validation or building fails in the constructor, and IsConfigurationValid
    ''' treats that as an unusable object.
    ''' </summary>
    Private _publicClientApp As IPublicClientApplication
    ''' <summary>
    ''' Most recent result from interactive or silent acquisition; IsTokenValid judges validity from
    ''' this, not from the JSON file.
    ''' </summary>
    Private _authResult As AuthenticationResult
    ''' <summary>
    ''' SetError fills the code and message and blanks _LastValue, while ClearError resets only the
    ''' code and message, so after a successful call _LastValue still holds the access token.
    ''' </summary>
    Friend _LastError As String = ""
    Friend _LastValue As String = ""
    ''' <summary>
    ''' Starts as ErrorCodeNotSet rather than NoError, so an object whose constructor exits early
    ''' still fails IsConfigurationValid.
    ''' </summary>
    Friend _LastErrorCode As TokenError = TokenError.ErrorCodeNotSet
    Private _disposed As Boolean = False
    ''' <summary>
    ''' Grows with every AppendDebugLog call until ClearDebugLog or Dispose empties it.
    ''' </summary>
    Private _DebugLogNotes As String = ""
    ''' <summary>
    ''' Never lets an exception reach the caller. Missing arguments throw ArgumentException, which
    ''' the outer Catch turns into InvalidParameters; malformed values exit early after SetError;
    ''' MSAL load or build failures are caught by the inner Try. Callers must check _LastErrorCode
    ''' after construction.
    ''' </summary>
    Public Sub New(ByVal strApplicationID As String, ByVal strTenantID As String, ByVal strRedirectURI As String, ByVal strScope As String, ByVal strJSONFileName As String, ByVal strINIGroup As String)
        Try
            Me.AppendDebugLog("Set Authentication Information")
            Me.AppendDebugLog("  strApplicationID:" & strApplicationID)
            Me.AppendDebugLog("  strTenantID:" & strTenantID)
            Me.AppendDebugLog("  strRedirectURI:" & strRedirectURI)
            Me.AppendDebugLog("  strScope:" & strScope)
            Me.AppendDebugLog("  strJSONFileName:" & strJSONFileName)
            Me.AppendDebugLog("  strINIGroup:" & strINIGroup)
            Me.AppendDebugLog("After initialization")
            ' The four required-value checks throw and rely on the outer handler, whereas the
            ' format checks below record a specific code and exit.
            If String.IsNullOrWhiteSpace(strApplicationID) Then
                Me.AppendDebugLog("Application ID is required")
                Throw New ArgumentException("Application ID is required", "strApplicationId")
            End If
            If String.IsNullOrWhiteSpace(strTenantID) Then
                Me.AppendDebugLog("Tenant ID is required")
                Throw New ArgumentException("Tenant ID is required", "strTenantID")
            End If
            If String.IsNullOrWhiteSpace(strRedirectURI) Then
                Me.AppendDebugLog("Redirect URI is required")
                Throw New ArgumentException("Redirect URI is required", "strRedirectURI")
            End If
            If String.IsNullOrWhiteSpace(strScope) Then
                Me.AppendDebugLog("Permissions are required")
                Throw New ArgumentException("Permissions are required", "strScope")
            End If
            Me.AppendDebugLog("Validate Application ID")
            Dim kkApplicationID As Guid
            ' Exiting here leaves _publicClientApp Nothing, so every later token call is rejected
            ' by IsConfigurationValid.
            If Not (Guid.TryParse(strApplicationID, kkApplicationID)) Then
                Me.AppendDebugLog("Invalid Application ID:" & strApplicationID)
                Me.SetError(TokenError.InvalidApplicationID, "Invalid Application ID:" & strApplicationID)
                Exit Sub
            End If
            Me.AppendDebugLog("Validate Tenant ID")
            Dim kkTenantID As Guid
            ' The Then branch is empty, so only the Else branch acts, and it is reached when the
            ' value is none of the three tenant words and not a GUID.
            If strTenantID.Equals("common", StringComparison.CurrentCultureIgnoreCase) _
            OrElse strTenantID.Equals("organizations", StringComparison.CurrentCultureIgnoreCase) _
            OrElse strTenantID.Equals("consumers", StringComparison.CurrentCultureIgnoreCase) _
            OrElse Guid.TryParse(strTenantID, kkTenantID) Then
            Else
                Me.AppendDebugLog("Invalid Tenant ID:" & strTenantID)
                Me.SetError(TokenError.InvalidTenantID, "Invalid Tenant ID:" & strTenantID)
                Exit Sub
            End If
            Me.AppendDebugLog("Validate Redirect URI")
            Dim kkURI As Uri
            ' A relative value, such as a bare path, fails TryCreate because UriKind.Absolute is
            ' required.
            If Not (Uri.TryCreate(strRedirectURI, UriKind.Absolute, kkURI)) Then
                Me.AppendDebugLog("Invalid Redirect URI:" & strRedirectURI)
                Me.SetError(TokenError.InvalidRedirectURI, "Invalid Redirect URI:" & strRedirectURI)
                Exit Sub
            End If
            Me.AppendDebugLog("Application Information Validated")
            ' The fields are assigned only after every check passes, so an early exit above leaves
            ' them all empty.
            Me._kkClientID = strApplicationID
            Me._kkTenantID = strTenantID
            Me._kkRedirectUri = strRedirectURI
            Me._kkScope = strScope
            Me._kkJSONTokenFileName = strJSONFileName
            Me._kkINIGroup = strINIGroup
            '
            '   Create paths and directories
            '
            If Not (String.IsNullOrEmpty(strJSONFileName)) Then
                Dim kkPath As String = Path.GetDirectoryName(strJSONFileName)
                Dim kkFileName As String = Path.GetFileNameWithoutExtension(strJSONFileName)
                Me._kkCacheFileName = Path.Combine(kkPath, String.Concat(kkFileName, "_MSALCache.bin"))
            Else
                ' Without a JSON file name, the cache falls back to a fixed file inside an
                ' OAuthTokenUtility folder under the user's local application data.
                Me._kkCacheFileName = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "OAuthTokenUtility", "OAuthTokenUtility_MSALCache.bin")
            End If
            Me.AppendDebugLog("Microsoft Account Cache path:" & Me._kkCacheFileName)
            ' The catches below separate assembly-loading failures (missing file, damaged type,
            ' wrong architecture) from other builder failures. Any of them raised before Build
            ' completes leaves _publicClientApp Nothing.
            Try
                Me.AppendDebugLog("Validate MSAL Presense")
                '
                '   Testing the assembly presence will validate if the assembly binding redirects are incorrect
                '
                Dim kkMSALAssembly As Assembly = GetType(PublicClientApplicationBuilder).Assembly
                Me.AppendDebugLog("MSAL Full Name:" & kkMSALAssembly.FullName)
                Me.AppendDebugLog("MSAL CodeBase:" & kkMSALAssembly.CodeBase)
                Dim wrkBuilder As PublicClientApplicationBuilder = PublicClientApplicationBuilder.Create(Me._kkClientID)
                Me.AppendDebugLog("MSAL Cache Present")
                '
                '   Redirect URI:  DO NOT ADD THE MANDATORY ENDING OF '/personal'
                '
                Me.AppendDebugLog("Add Redirect URI to MSAL Builder")
                '
                '   Need to configure this to use the Modern Interactive user authentication flows
                '   https://docs.microsoft.com/en-us/azure/active-directory/develop/scenario-desktop-app-configuration#debug
                '
                '    REGISTERED APPLICATION:  Manifest (Roadmap)
                '       Must Edit Application Manifest: allowPublicClient should be 'null' and change to 'true'
                '           "allowPublicClient": true,
                '
                wrkBuilder = wrkBuilder.WithRedirectUri(Me._kkRedirectUri)
                Me.AppendDebugLog("Redirect URI added to MSAL Builder")
                Me.AppendDebugLog("Add Tenant to MSAL Builder")
                wrkBuilder = wrkBuilder.WithTenantId(Me._kkTenantID)
                Me.AppendDebugLog("Tenant added to MSAL Builder")
                Me.AppendDebugLog("MSAL Builder completed ... build for Public Client Application")
                ' Build fixes the client ID, redirect URI and tenant for the life of this object;
                ' changing them needs a new instance.
                Me._publicClientApp = wrkBuilder.Build()
                Me.AppendDebugLog("MSAL Client Application Successfully Built")
                Me.AppendDebugLog("Setup Interface to Read/Write token cache to cache file")
                ' The callbacks must be attached before any token call touches the cache, or the
                ' persisted cache file would not be loaded. This method records its own error
                ' instead of throwing.
                Me.SetupTokenCacheSerialization()
                Me.AppendDebugLog("Token Cache Serialization Setup completed")
                ' This is the only place the constructor sets NoError, which IsConfigurationValid
                ' requires before any token call runs.
                Me.ClearError()
                Me.AppendDebugLog("kkClassTokens construction SUCCESSFUL")
            Catch ex As FileNotFoundException
                Me.AppendDebugLog("MSAL Assembly is not present in the build output directory:" & ex.FileName)
                Me.AppendDebugLog("File Exception:" & ex.Message)
                Me.SetError(TokenError.MSALCacheNotPresent, "MSAL Assembly is not present in the build output directory:" & ex.Message)
            Catch ex As TypeLoadException
                Me.AppendDebugLog("MSAL Assembly is damaged or cannot be loaded:" & ex.TypeName)
                Me.AppendDebugLog("Load Exception:" & ex.Message)
                Me.SetError(TokenError.MSALTypeLoadException, "MSAL Assembly is damaged or cannot be loaded:" & ex.Message)
            Catch ex As BadImageFormatException
                Me.AppendDebugLog("MSAL Assembly does not match the application's platform architecture:" & ex.Message)
                Me.AppendDebugLog("BadImageFormatException:" & ex.FileName)
                Me.SetError(TokenError.MSALBadImageFormatException, "MSAL Assembly does not match the application's platform architecture:" & ex.Message)
            Catch ex As Exception
                ' Any other exception from Create, WithRedirectUri, WithTenantId or Build is
                ' logged with its inner exception and reported as MSALBuilderFailure.
                Me.AppendDebugLog("MSAL Exception (Invalid Publick Client Builder):" & ex.GetType.FullName)
                Me.AppendDebugLog("Message:" & ex.Message)
                Me.AppendDebugLog("Source:" & ex.Source)
                If Not (ex.InnerException Is Nothing) Then
                    Me.AppendDebugLog("Inner Exception:" & ex.InnerException.GetType.FullName)
                    Me.AppendDebugLog("Inner Message:" & ex.InnerException.Message)
                    Me.AppendDebugLog("Inner Source:" & ex.InnerException.Source)
                End If
                Me.SetError(TokenError.MSALBuilderFailure, String.Concat("MSAL Exception (Invalid Publick Client Builder):", ex.GetType.Name, ex.Message))
            End Try
        Catch ex As ArgumentException
            ' This receives the four required-value throws above and reports them as
            ' InvalidParameters, with the message naming the missing value.
            Me.AppendDebugLog("ArgumentException:" & ex.Message)
            Me.SetError(TokenError.InvalidParameters, ex.Message)
        Catch ex As Exception
            Me.AppendDebugLog("Unable to construct class kkTokens:" & ex.GetType.FullName)
            Me.AppendDebugLog("Message:" & ex.Message)
            Me.AppendDebugLog("Source:" & ex.Source)
            Me.SetError(TokenError.CannotConstructToken, "Exception:" & ex.Message)
        End Try
    End Sub
    Public ReadOnly Property DebugLogNotes As String
        Get
            Return Me._DebugLogNotes
        End Get
    End Property
    Public Sub ClearDebugLog()
        Me._DebugLogNotes = ""
    End Sub
    Private Sub AppendDebugLog(ByVal message As String)
        ' Each entry is the local time to the millisecond, two spaces, the message and a CRLF.
        Me._DebugLogNotes &= String.Format("{0:yyyy-MM-dd HH:mm:ss.fff}  {1}{2}", Now, message, vbCrLf)
    End Sub
    ''' <summary>
    ''' Hooks this object's callbacks onto the user token cache, so MSAL loads the cache file before
    ''' each cache access and writes it back afterwards.
    ''' </summary>
    Private Sub SetupTokenCacheSerialization()
        Try
            Me._publicClientApp.UserTokenCache.SetBeforeAccess(AddressOf Me.BeforeAccessNotification)
            Me._publicClientApp.UserTokenCache.SetAfterAccess(AddressOf Me.AfterAccessNotification)
        Catch ex As Exception
            Me.SetError(TokenError.SetupTokenCacheCallbackException, "MSAL Cache Callback Exception during after/before set:" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the in-memory cache with the file contents; the True argument clears existing
    ''' entries first. A missing file leaves the cache as it is, and read or deserialize errors go
    ''' only to the debug log, so MSAL carries on as if nothing were cached.
    ''' </summary>
    Private Sub BeforeAccessNotification(args As TokenCacheNotificationArgs)
        Try
            If File.Exists(Me._kkCacheFileName) Then
                Dim strCacheFileByte As Byte() = File.ReadAllBytes(Me._kkCacheFileName)
                args.TokenCache.DeserializeMsalV3(strCacheFileByte, True)
            End If
        Catch ex As Exception
            Me.AppendDebugLog("MSAL Cache Callback Exception during set before:" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only when MSAL reports a change, creating the cache folder first. Write failures are
    ''' logged but not reported through _LastErrorCode.
    ''' </summary>
    Private Sub AfterAccessNotification(args As TokenCacheNotificationArgs)
        Try
            If args.HasStateChanged Then
                Dim strCacheFileByte As Byte() = args.TokenCache.SerializeMsalV3()
                Dim strPath As String = Path.GetDirectoryName(Me._kkCacheFileName)
                ' An empty folder part means a relative cache path, so no folder is created and
                ' the file is written to the current directory.
                If Not (String.IsNullOrEmpty(strPath)) Then
                    If Not (Directory.Exists(strPath)) Then
                        Dim dirInfo As DirectoryInfo = Directory.CreateDirectory(strPath)
                    End If
                End If
                File.WriteAllBytes(Me._kkCacheFileName, strCacheFileByte)
            End If
        Catch ex As Exception
            Me.AppendDebugLog("MSAL Cache Callback Exception during set after:" & ex.Message)
        End Try
    End Sub
    Private Function GetCurrentWindowsUser() As String
        Dim strWindowsUser As String
        Try
            Using kkCurrentWindowsUser As System.Security.Principal.WindowsIdentity = System.Security.Principal.WindowsIdentity.GetCurrent
            If kkCurrentWindowsUser.Name.Contains("\") Then
                strWindowsUser = kkCurrentWindowsUser.Name
            Else
                strWindowsUser = String.Concat(Environment.MachineName, "\", kkCurrentWindowsUser.Name)
            End If
            End Using
        Catch ex As System.Security.SecurityException
            Me.SetError(TokenError.CannotGetWindowsUser, "SecurityException attempting to retrieve current Windows user name:" & ex.Message)
            strWindowsUser = String.Empty
        Catch ex As Exception
            Me.SetError(TokenError.CannotGetWindowsUser, "GeneralException attempting to retrieve current Windows user name:" & ex.Message)
            strWindowsUser = String.Empty
        End Try
        Return strWindowsUser
    End Function
    Private Sub SetError(ByVal errorCode As TokenError, ByVal message As String)
        Me._LastErrorCode = errorCode
        Me._LastError = message
        Me._LastValue = ""
    End Sub
    Private Sub ClearError()
        Me._LastErrorCode = TokenError.NoError
        Me._LastError = ""
    End Sub
    ''' <summary>
    ''' Key presence is checked before TryParse reads expires_on, so Item never throws
    ''' KeyNotFoundException. "WindowsUser" is optional here.
    ''' </summary>
    Private Function ValidateTokenFile(ByVal tokenInfo As Dictionary(Of String, String)) As Boolean
        ' The checks run in order and stop at the first failure, so a file missing both
        ' access_token and expires_on reports only the access token error.
        Dim kkTokenExpires As DateTimeOffset
        If tokenInfo Is Nothing Then
            Me.SetError(TokenError.UnableToTestNullJSONFile, "Unable to test invalid (null) JSON File")
            Return False
        ElseIf Not (tokenInfo.ContainsKey("access_token")) Then
            Me.SetError(TokenError.JSONContainerMissingAccessToken, "JSON File Does not contain the Access Token")
            Return False
        ElseIf Not (tokenInfo.ContainsKey("expires_on")) Then
            Me.SetError(TokenError.JSONContainerMissingTokenExpires, "JSON File Does not contain the Token Expires Date/Time")
            Return False
        ElseIf Not (tokenInfo.ContainsKey("UserName")) Then
            Me.SetError(TokenError.JSONContainerMissingUserName, "JSON File Does not contain the user name")
            Return False
        ElseIf Not (DateTimeOffset.TryParse(tokenInfo.Item("expires_on"), kkTokenExpires)) Then
            Me.SetError(TokenError.JSONContainerTokenExpiresInvalidDateTimeOffset, "JSON File not valid: Token Expires Date/Time is invalid:" & tokenInfo.Item("expires_on"))
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Any error recorded since the last ClearError, including one left by IsTokenValid, makes this
    ''' return False and leaves that earlier code in place.
    ''' </summary>
    Private Function IsConfigurationValid() As Boolean
        If Me._publicClientApp Is Nothing Then
            Me.SetError(TokenError.CannotConstructToken, "kkToken class cannot initialize")
            Return False
        ElseIf Me._LastErrorCode <> TokenError.NoError Then
            Return False
        Else
            Return True
        End If
    End Function
    Public Function IsTokenValid() As Boolean
        If Me._disposed Then
            Me.SetError(TokenError.ObjectDisposed, "Access is not allowed on a disposed object instance.")
            Return False
        ElseIf Me._authResult Is Nothing Then
            Me.SetError(TokenError.NoCurrentToken, "No token currently loaded")
            Return False
        ElseIf String.IsNullOrEmpty(Me._authResult.AccessToken) Then
            Me.SetError(TokenError.InvalidAccessToken, "Invalid Access Token")
            Return False
        ElseIf Me._authResult.ExpiresOn < (DateTimeOffset.UtcNow.AddMinutes(5)) Then
            Me.SetError(TokenError.TokenExpired, String.Concat("Token Expired on: ", Me._authResult.ExpiresOn))
            Return False
        Else
            ' Clearing the error here also lets IsConfigurationValid pass again on the next token
            ' call.
            Me.ClearError()
            Return True
        End If
    End Function
    ''' <summary>
    ''' Diagnostic only. It returns and logs the MSAL assembly's full name and code base, or the
    ''' exception text if the assembly cannot be loaded, and touches no error state.
    ''' </summary>
    Public Function TestMSALAvailability() As String
        Try
            Me.AppendDebugLog("MSAL Client Application Test for Presence")
            Dim kkMSALAssembly As Assembly = GetType(PublicClientApplicationBuilder).Assembly
            Dim strMSALAssembly As String = String.Concat("MSAL Client Cache present FullName:", kkMSALAssembly.FullName, kkMSALAssembly.CodeBase)
            Me.AppendDebugLog(strMSALAssembly)
            Return strMSALAssembly
        Catch ex As Exception
            Dim strException As String = String.Concat("MSAL Exception:", ex.GetType.Name, ex.Message)
            Me.AppendDebugLog(strException)
            Return strException
        End Try
    End Function
#Region "IDisposable Support"
    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    ''' <summary>
    ''' Drops the client and token references and blanks identifiers and the log. _disposed is set
    ''' even when disposing is False; IsTokenValid, kkCreateToken and kkRefreshToken check it first.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not (Me._disposed) Then
            If disposing Then
                Me._authResult = Nothing
                Me._publicClientApp = Nothing
                Me._LastValue = ""
                Me._kkClientID = ""
                Me._kkScope = ""
                Me._kkCacheFileName = ""
                Me._DebugLogNotes = ""
            End If
            Me._disposed = True
        End If
    End Sub
#End Region
End Class
