' Renews the token without user interaction. It reads and validates the JSON summary written by
' kkCreateToken and rejects it if its WindowsUser differs from the current Windows account. It
' then finds the MSAL account by the stored UserName identifier, calls AcquireTokenSilent, and
' rewrites the JSON with the new token, expiry, user and RefreshedOn time. The account lookup and
' silent call read the binary cache through the BeforeAccess callback, so both files must survive
' from an earlier interactive sign-in.
Imports Newtonsoft.Json
Imports System.IO
Imports Microsoft.Identity.Client

Partial Public Class kkClassTokens
    ''' <summary>
    ''' Unlike kkCreateToken, this method requires a JSON file name, and the file must already
    ''' exist.
    ''' </summary>
    Public Async Function kkRefreshToken() As Task(Of Boolean)
        Dim kkRefreshAccount As IAccount
        Dim strScopes As String()
        If Me._disposed Then
            Me.SetError(TokenError.ObjectDisposed, "Access is not allowed on a disposed object instance.")
            Return False
        ElseIf Not (Me.IsConfigurationValid) Then
            Return False
        Else
            Try
                Dim _tokenInfo As Dictionary(Of String, String)
                Dim _accountId As String
                If String.IsNullOrEmpty(Me._kkJSONTokenFileName) Then
                    Me.SetError(TokenError.CannotRefreshToken, "Cannot refresh Token if the associated JSON Token filename is an empty or a null string")
                    Return False
                ElseIf Not (File.Exists(Me._kkJSONTokenFileName)) Then
                    Me.SetError(TokenError.JSONTokenFileDoesNotExist, "A JSON Token File Does Not Exist:" & Me._kkJSONTokenFileName)
                    Return False
                Else
                    Dim strTokenInfo As String
                    Try
                        strTokenInfo = File.ReadAllText(Me._kkJSONTokenFileName)
                    Catch ex As UnauthorizedAccessException
                        Me.SetError(TokenError.CannotRenewTokenUnauthorizedAccess, "Unauthorized Access to JSON Token File path:" & Me._kkJSONTokenFileName)
                        Return False
                    Catch ex As IOException
                        ' Read errors other than access denial are reported under the same
                        ' CannotRenewTokenUnauthorizedAccess code, with the exception text in the
                        ' message.
                        Me.SetError(TokenError.CannotRenewTokenUnauthorizedAccess, String.Concat("IO Exception while reading JSON File ", Me._kkJSONTokenFileName, ex.Message))
                        Return False
                    End Try
                    Try
                        ' A file holding just null deserializes to Nothing, which
                        ' ValidateTokenFile reports as UnableToTestNullJSONFile.
                        _tokenInfo = JsonConvert.DeserializeObject(Of Dictionary(Of String, String))(strTokenInfo)
                    Catch ex As JsonException
                        Me.SetError(TokenError.CannotRefreshToken, String.Concat("JSON File Exception: ", Me._kkJSONTokenFileName, ex.Message))
                        Return False
                    End Try
                    ' Passing validation guarantees that the UserName key read a few lines below
                    ' exists.
                    If Not (Me.ValidateTokenFile(_tokenInfo)) Then
                        Return False
                    Else
                        If _tokenInfo.ContainsKey("WindowsUser") Then
                            Dim strCurrentUserId As String = Me.GetCurrentWindowsUser.Trim.ToUpper
                            Dim strFileUserId As String = _tokenInfo.Item("WindowsUser").Trim.ToUpper
                            If String.Compare(strCurrentUserId, strFileUserId, True) <> 0 Then
                                Me.SetError(TokenError.TokenUserMismatch, String.Concat("Current User does not match Token OAuth User:", strFileUserId, strCurrentUserId))
                                Return False
                            End If
                        End If
                        _accountId = _tokenInfo.Item("UserName")
                    End If
                End If
                '
                '   With the _accountId - MSAL will pull up the account that matches this account identifier within the "available" accounts.  
                '   If it's not in the cache - MSAL will fail and force a full reauthentication 
                '
                Try
                    ' GetAccountAsync goes through the token cache, so BeforeAccessNotification
                    ' loads the cache file first. A Nothing result means the identifier is not in
                    ' that file.
                    kkRefreshAccount = Await Me._publicClientApp.GetAccountAsync(_accountId)
                Catch ex As Exception
                    Me.SetError(TokenError.AuthenticatingUserNonExistent, "Unable to read MSAL Cache:" & ex.Message)
                    Return False
                End Try
                If kkRefreshAccount Is Nothing Then
                    Me.SetError(TokenError.AuthenticatingUserNonExistent, "Unable to locate a MSAL Account for User:" & _accountId)
                    Return False
                Else
                    ' Uses the scope configured on this instance, not the Scope value saved in the
                    ' JSON file.
                    strScopes = {Me._kkScope}
                    Try
                        Me.AppendDebugLog("AcquireTokenSilent Begin Call")
                        ' Waits synchronously on ExecuteAsync. GetAwaiter.GetResult rethrows the
                        ' original exception rather than an AggregateException, so the
                        ' MsalUiRequiredException catch below can match it.
                        Me._authResult = Me._publicClientApp.AcquireTokenSilent(strScopes, kkRefreshAccount).ExecuteAsync.GetAwaiter.GetResult
                        Me.AppendDebugLog("AcquireTokenSilent Complete")
                    Catch ex As MsalUiRequiredException
                        ' The cache holds nothing usable silently for this account; in this class,
                        ' only kkCreateToken's interactive path can obtain a new token.
                        Me.SetError(TokenError.AcquireTokenSilentException, String.Concat("AcquireTokenSilent UI Required Failure:", ex.ErrorCode, ex.Message))
                        Return False
                    Catch ex As Exception
                        Me.AppendDebugLog(String.Concat("AcquireTokenSilent Failure:", ex.GetType.Name, ex.Message))
                        Me.SetError(TokenError.AcquireTokenSilentException, String.Concat("AcquireTokenSilent Exception:", ex.GetType.Name, ex.Message))
                        Return False
                    End Try
                    If Me._authResult Is Nothing Then
                        Me.SetError(TokenError.UnknownAuthentication, "Unknown Authentication Response")
                        Return False
                    ElseIf String.IsNullOrEmpty(Me._authResult.AccessToken) Then
                        Me.SetError(TokenError.InvalidAccessToken, "Access Token is NULL or invalid")
                        Return False
                    Else
                        Me._LastValue = Me._authResult.AccessToken
                        '
                        '   Save the 'simplistic' JSON file used for everything EXCEPT the token's cache which is serialized in binary
                        '
                        Try
                            ' Assigning through Item adds keys that are missing, so WindowsUser
                            ' and RefreshedOn are created if the file lacked them. Other keys,
                            ' such as UserName, Scope and LoadedOn, are written back unchanged.
                            _tokenInfo.Item("access_token") = Me._authResult.AccessToken
                            _tokenInfo.Item("expires_on") = Me._authResult.ExpiresOn.ToString("yyyy-MM-dd HH:mm:ss.fffZ")
                            _tokenInfo.Item("WindowsUser") = Me.GetCurrentWindowsUser()
                            _tokenInfo.Item("RefreshedOn") = DateTimeOffset.UtcNow.ToString("yyyy-MM-dd HH:mm:ss.fffZ")
                            Dim strTokenInto As String = Newtonsoft.Json.JsonConvert.SerializeObject(_tokenInfo, Formatting.Indented)
                            ' No folder creation is needed here because the file was read from
                            ' this same path above.
                            File.WriteAllText(Me._kkJSONTokenFileName, strTokenInto)
                        Catch ex As UnauthorizedAccessException
                            Me.SetError(TokenError.CannotRenewTokenUnauthorizedAccess, "Unauthorized Access to JSON Token File path:" & Me._kkJSONTokenFileName)
                            Return False
                        Catch ex As IOException
                            Me.SetError(TokenError.CannotRenewTokenUnauthorizedAccess, String.Concat("IO Exception while re-saving JSON File ", Me._kkJSONTokenFileName, ex.Message))
                            Return False
                        Catch ex As JsonException
                            Me.SetError(TokenError.CannotRefreshToken, "JSON File Exception: " & ex.Message)
                            Return False
                        End Try
                        Me.ClearError()
                        Return True
                    End If
                End If
            Catch ex As MsalServiceException
                Me.SetError(TokenError.CannotRenewToken, String.Concat("MSAL Service Refresh Exception:", ex.ErrorCode, ex.Message))
                Return False
            Catch ex As MsalClientException
                Me.SetError(TokenError.CannotRenewToken, String.Concat("MSAL Client Refresh Exception:", ex.ErrorCode, ex.Message))
                Return False
            Catch ex As System.Net.Http.HttpRequestException
                Me.SetError(TokenError.CannotRenewToken, "Unknown General Network Exception:" & ex.Message)
                Return False
            Catch ex As TaskCanceledException
                Me.SetError(TokenError.CannotRenewToken, "Task Canceled (user or one in task cancelled)")
                Return False
            Catch ex As Exception
                Me.SetError(TokenError.CannotRenewToken, String.Concat("AcquireTokenSilent Exception:", ex.GetType.Name, ex.Message))
                Return False
            End Try
        End If
    End Function
End Class
