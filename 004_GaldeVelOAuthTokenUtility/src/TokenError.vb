Option Explicit On


''' <summary>
''' Defines error codes for secure token management operations.
''' </summary>
Public Enum TokenError
    ''' <summary>
    ''' Indicates no error occurred.
    ''' </summary>
    None = 0

    ''' <summary>
    ''' Network connectivity issue.
    ''' </summary>
    NetworkError = 1

    ''' <summary>
    ''' Authentication with Microsoft identity platform failed.
    ''' </summary>
    AuthenticationFailed = 2

    ''' <summary>
    ''' The access token has expired and could not be refreshed.
    ''' </summary>
    TokenExpired = 3

    ''' <summary>
    ''' The account used doesn't match the expected account.
    ''' </summary>
    UserMismatch = 4

    ''' <summary>
    ''' The application configuration is incorrect.
    ''' </summary>
    ConfigurationError = 5

    ''' <summary>
    ''' Unable to read from or write to the token file.
    ''' </summary>
    FileAccessError = 6

    ''' <summary>
    ''' Error parsing JSON data in the token file.
    ''' </summary>
    JsonParsingError = 7

    ''' <summary>
    ''' The specified account could not be found in the token file.
    ''' </summary>
    AccountNotFound = 8

    ''' <summary>
    ''' An interactive authentication is required but cannot be performed in the current context.
    ''' </summary>
    InteractiveAuthRequired = 9

    ''' <summary>
    ''' The token file exists but is in an invalid format.
    ''' </summary>
    InvalidTokenFile = 10

    ''' <summary>
    ''' An unexpected error occurred that doesn't fit other categories.
    ''' </summary>
    UnexpectedError = 11

    ' The codes that kkClassTokens sets. NoError is None under the name the class uses; the
    ' class starts at ErrorCodeNotSet until its constructor has finished.
    ErrorCodeNotSet = -1
    NoError = None
    InvalidApplicationID = 12
    InvalidTenantID = 13
    InvalidRedirectURI = 14
    InvalidParameters = 15
    CannotConstructToken = 16
    MSALCacheNotPresent = 17
    MSALTypeLoadException = 18
    MSALBadImageFormatException = 19
    MSALBuilderFailure = 20
    SetupTokenCacheCallbackException = 21
    CannotGetWindowsUser = 22
    UnableToTestNullJSONFile = 23
    JSONContainerMissingAccessToken = 24
    JSONContainerMissingTokenExpires = 25
    JSONContainerMissingUserName = 26
    JSONContainerTokenExpiresInvalidDateTimeOffset = 27
    ObjectDisposed = 28
    NoCurrentToken = 29
    InvalidAccessToken = 30
    UnknownAuthentication = 31
    AccountUnavailable = 32
    CannotCreateJSONFile = 33
    MsalServiceException = 34
    MsalClientException = 35
    MsalUIRequiredException = 36
    HttpRequestException = 37
    ActionCanceledByUserException = 38
    UnknownAuthException = 39
    CannotRefreshToken = 40
    JSONTokenFileDoesNotExist = 41
    CannotRenewTokenUnauthorizedAccess = 42
    TokenUserMismatch = 43
    AuthenticatingUserNonExistent = 44
    AcquireTokenSilentException = 45
    CannotRenewToken = 46
End Enum
