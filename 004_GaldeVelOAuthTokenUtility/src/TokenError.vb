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
End Enum
