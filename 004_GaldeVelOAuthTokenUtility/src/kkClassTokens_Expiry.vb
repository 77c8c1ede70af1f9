Imports Newtonsoft.Json
Imports System.IO

Partial Public Class kkClassTokens
    ''' <summary>
    ''' The OAuth2 flow (kkClassChilkatTokens) of a token set that AppFunctions.LoadTokens hands in; Nothing for
    ''' an MSAL client made by the other constructor.
    ''' </summary>
    Private _kkChilkatTokens As kkClassChilkatTokens

    ''' <summary>
    ''' A token set of the window (frmDebugTokens.TokenRenewal.vb), kept in the JSON token file of kkChilkatTokens.
    ''' </summary>
    Friend Sub New(ByVal kkChilkatTokens As kkClassChilkatTokens, ByVal strAccessToken As String, ByVal strTokenAdd As String)
        Me.AppendDebugLog("Set Token File Information")
        Me.AppendDebugLog("  strINIFileName:" & kkChilkatTokens._kkINIFileName)
        Me.AppendDebugLog("  strJSONFileName:" & kkChilkatTokens._kkJSONFileName)
        Me.AppendDebugLog("  strTokenAdd:" & strTokenAdd)
        Me._kkChilkatTokens = kkChilkatTokens
        Me._kkJSONTokenFileName = kkChilkatTokens._kkJSONFileName
        Me._LastValue = strAccessToken
    End Sub

    ''' <summary>
    ''' Re-authentication (the window's Authenticate): a token good for five more minutes is kept; an older one
    ''' is renewed with its refresh token; without a token file the user signs in at the provider. The group of
    ''' the provider INI is the one that made the token file (Tokens.INI), else MicrosoftOneDrive.
    ''' </summary>
    Public Async Function Method_MicrosoftOneDrive_IsAccessTokenExpired() As Task(Of Boolean)
        Return Await Me.kkRenewExpiredToken("MicrosoftOneDrive", True)
    End Function

    ''' <summary>
    ''' The window's Refresh: as above, but a token that can't be refreshed is an error; no one signs in. The
    ''' group is the one that made the token file, else MicrosoftGraph.
    ''' </summary>
    Public Async Function Method_MicrosoftGraph_IsAccessTokenExpired() As Task(Of Boolean)
        Return Await Me.kkRenewExpiredToken("MicrosoftGraph", False)
    End Function

    Private Async Function kkRenewExpiredToken(ByVal strINIGroup As String, ByVal bSignIn As Boolean) As Task(Of Boolean)
        If Me._disposed Then
            Me.SetError(TokenError.ObjectDisposed, "Access is not allowed on a disposed object instance.")
            Return False
        End If
        Dim tokenInfo As Dictionary(Of String, String) = Nothing
        Try
            If File.Exists(Me._kkJSONTokenFileName) Then tokenInfo = JsonConvert.DeserializeObject(Of Dictionary(Of String, String))(File.ReadAllText(Me._kkJSONTokenFileName))
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is JsonException
            Me.SetError(TokenError.CannotRefreshToken, String.Concat("Cannot read JSON Token File ", Me._kkJSONTokenFileName, ex.Message))
            Return False
        End Try
        Dim kkTokenExpires As DateTimeOffset
        If tokenInfo IsNot Nothing AndAlso tokenInfo.ContainsKey("access_token") AndAlso tokenInfo.ContainsKey("expires_on") AndAlso DateTimeOffset.TryParse(tokenInfo.Item("expires_on"), kkTokenExpires) AndAlso kkTokenExpires >= DateTimeOffset.UtcNow.AddMinutes(5) Then
            Me._LastValue = tokenInfo.Item("access_token")
            Me.ClearError()
            Return True
        End If
        Dim bRefresh As Boolean = tokenInfo IsNot Nothing AndAlso tokenInfo.ContainsKey("refresh_token")
        If Not bRefresh AndAlso Not bSignIn Then
            Me.SetError(TokenError.CannotRefreshToken, "No refresh token in the JSON Token File " & Me._kkJSONTokenFileName)
            Return False
        End If
        Try
            Me._kkChilkatTokens._kkCommandINIGroup = ""
            If Not Me._kkChilkatTokens.kkLoadINISettings() Then
                Me._kkChilkatTokens._kkCommandINIGroup = strINIGroup
                Me._kkChilkatTokens._LastError = ""
                If Not Me._kkChilkatTokens.kkLoadINISettings() Then
                    Me.SetError(TokenError.ConfigurationError, Me._kkChilkatTokens._LastError)
                    Return False
                End If
            End If
            If Not Await Task.Run(Function() If(bRefresh, Me._kkChilkatTokens.kkGetREFRESHToken(), Me._kkChilkatTokens.kkGetNEWToken())) Then
                Me.SetError(If(bRefresh, TokenError.CannotRenewToken, TokenError.AuthenticationFailed), Me._kkChilkatTokens._LastError)
                Return False
            End If
            Me._LastValue = JsonConvert.DeserializeObject(Of Dictionary(Of String, String))(File.ReadAllText(Me._kkJSONTokenFileName)).Item("access_token")
        Catch ex As Exception
            Me.SetError(TokenError.UnknownAuthException, String.Concat("Unknown Exception in acquiring the token:", ex.GetType.Name, ex.Message))
            Return False
        End Try
        Me.ClearError()
        Return True
    End Function
End Class
