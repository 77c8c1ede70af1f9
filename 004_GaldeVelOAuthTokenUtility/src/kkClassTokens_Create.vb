' Runs the interactive sign-in and saves a JSON summary of the result. After the disposed and
' configuration checks, it opens the system browser with a forced consent prompt and requires a
' result that carries both an access token and an account. It then writes the JSON summary and
' records its path through IniFileUtil. The binary cache is written separately by the AfterAccess
' callback. Success leaves the token in _LastValue with NoError; each failure returns False with a
' specific TokenError.
Imports Newtonsoft.Json
Imports System.IO
Imports Microsoft.Identity.Client
Imports System.Net.Http

Partial Public Class kkClassTokens
    ''' <summary>
    ''' Returns False without prompting when the object is disposed or IsConfigurationValid fails,
    ''' and IsConfigurationValid also fails on any earlier uncleared error.
    ''' </summary>
    Public Async Function kkCreateToken() As Task(Of Boolean)
        If Me._disposed Then
            Me.SetError(TokenError.ObjectDisposed, "Access is not allowed on a disposed object instance.")
            Return False
        ElseIf Not (Me.IsConfigurationValid) Then
            Return False
        Else
            Try
                Dim strScopes As String() = {Me._kkScope}
                '
                '   There are two different user interfaces that MSAL can invoke to request user credentials.
                '   The web browser and embedded webview.   The following specifies use of the Microsoft
                '   operating system common browser as the authentication user interface.
                '
                Dim kkInteractiveOptions As SystemWebViewOptions = New SystemWebViewOptions
                ' These pages are shown in the browser tab once the redirect completes or fails.
                kkInteractiveOptions.HtmlMessageSuccess = "Access Granted.  <h2> Thank you for using GaldeVel </h2>  You may close this window."
                kkInteractiveOptions.HtmlMessageError = "Access Denied.  <h2> Authentication was not completed </h2>  You may close this window."
                '
                Me._authResult = Await Me._publicClientApp.AcquireTokenInteractive(strScopes).WithUseEmbeddedWebView(False).WithSystemWebViewOptions(kkInteractiveOptions).WithPrompt(Prompt.Consent).ExecuteAsync
                If Me._authResult Is Nothing Then
                    Me.SetError(TokenError.UnknownAuthentication, "Unknown Authentication Response")
                    Return False
                ElseIf String.IsNullOrEmpty(Me._authResult.AccessToken) Then
                    Me.SetError(TokenError.InvalidAccessToken, "Access Token is NULL or invalid")
                    Return False
                ElseIf Me._authResult.Account Is Nothing Then
                    Me.SetError(TokenError.AccountUnavailable, "No Account Associated with Access Token")
                    Return False
                Else
                    Me._LastValue = Me._authResult.AccessToken
                    '
                    '   Save the 'simplistic' JSON file used for everything EXCEPT the token's cache which is serialized in binary
                    '
                    If Not (String.IsNullOrEmpty(Me._kkJSONTokenFileName)) Then
                        Try
                            '
                            '   Create the original tokeninfo object and populate the original fields
                            '
                            Dim tokenInfo As New Dictionary(Of String, String)
                            tokenInfo.Add("access_token", Me._authResult.AccessToken)
                            ' The trailing Z is a literal character in this format string; the
                            ' result must stay parseable by ValidateTokenFile's
                            ' DateTimeOffset.TryParse.
                            tokenInfo.Add("expires_on", Me._authResult.ExpiresOn.ToString("yyyy-MM-dd HH:mm:ss.fffZ"))
                            tokenInfo.Add("UserName", Me._authResult.Account.HomeAccountId.Identifier)
                            ' Stored so kkRefreshToken can reject a token file created under
                            ' another Windows account; the value is empty if the name could not be
                            ' read.
                            tokenInfo.Add("WindowsUser", Me.GetCurrentWindowsUser())
                            tokenInfo.Add("LoadedOn", DateTimeOffset.UtcNow.ToString("yyyy-MM-dd HH:mm:ss.fffZ"))
                            tokenInfo.Add("Scope", Me._kkScope)
                            Dim strTokenInto As String = Newtonsoft.Json.JsonConvert.SerializeObject(tokenInfo, Formatting.Indented)
                            Dim strPath As String = Path.GetDirectoryName(Me._kkJSONTokenFileName)
                            If Not (String.IsNullOrEmpty(strPath)) Then
                                If Not (Directory.Exists(strPath)) Then
                                    Dim dirInfo As DirectoryInfo = Directory.CreateDirectory(strPath)
                                End If
                            End If
                            File.WriteAllText(Me._kkJSONTokenFileName, strTokenInto)
                            ' Records the JSON token path under the JSON entry and the INI group
                            ' given to the constructor. The first argument is itself read through
                            ' IniFileUtil using the uppercased executable file name.
                            System.Configuration.IniFileUtil.Write(System.Configuration.IniFileUtil.Read(Path.GetFileName(Process.GetCurrentProcess.MainModule.FileName).ToUpper, "KKDATA", "KKDATA.INI"), "JSON", Me._kkJSONTokenFileName, Me._kkINIGroup)
                        Catch ex As UnauthorizedAccessException
                            Me.SetError(TokenError.CannotCreateJSONFile, "Unauthorized Access to JSON Token File path:" & Me._kkJSONTokenFileName)
                            Return False
                        Catch ex As DirectoryNotFoundException
                            Me.SetError(TokenError.CannotCreateJSONFile, "Cannot find path for JSON Token File:" & Me._kkJSONTokenFileName)
                            Return False
                        Catch ex As IOException
                            Me.SetError(TokenError.CannotCreateJSONFile, String.Concat("IO Exception while saving JSON File ", Me._kkJSONTokenFileName, ex.Message))
                            Return False
                        Catch ex As JsonException
                            Me.SetError(TokenError.CannotCreateJSONFile, "JSON File Exception: " & ex.Message)
                            Return False
                        End Try
                    End If
                    Me.ClearError()
                    Return True
                End If
            Catch ex As MsalServiceException
                Me.SetError(TokenError.MsalServiceException, String.Concat("MSAL Service Exception:", ex.ErrorCode, ex.Message))
                Return False
            Catch ex As MsalClientException
                Me.SetError(TokenError.MsalClientException, String.Concat("MSAL Client Exception:", ex.ErrorCode, ex.Message))
                Return False
            Catch ex As MsalUiRequiredException
                Me.SetError(TokenError.MsalUIRequiredException, String.Concat("MSAL UI Required Exception:", ex.ErrorCode, ex.Message))
                Return False
            Catch ex As HttpRequestException
                Me.SetError(TokenError.HttpRequestException, "Unknown General Network Exception:" & ex.Message)
                Return False
            Catch ex As TaskCanceledException
                ' Cancellation of the interactive task is reported as
                ' ActionCanceledByUserException, with no exception text kept.
                Me.SetError(TokenError.ActionCanceledByUserException, "Task Canceled (user or one in task cancelled)")
                Return False
            Catch ex As Exception
                Me.SetError(TokenError.UnknownAuthException, String.Concat("Unknown Exception in acquiring the token:", ex.GetType.Name, ex.Message))
                Return False
            End Try
        End If
    End Function
End Class
