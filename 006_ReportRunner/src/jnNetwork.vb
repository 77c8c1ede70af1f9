' Gathers the program's network helpers in one module: posting short status messages through a
' Twitter wrapper with tokens read from the registry, uploading files by FTP or SFTP with retry
' loops built on Chilkat objects, downloading by HTTP, opening URLs, reading machine identity
' through WMI, handling shell shortcuts and reading Windows group membership through
' DirectoryServices. The Chilkat objects are module-level WithEvents fields shared by every call,
' so their settings and LastErrorText belong to whichever call used them last. ChilkatFTP2_Upload
' sets strChilkatForm before connecting, and the FTP progress handler reads it to decide whether
' to log. Option Compare Text makes the string =, <> and InStr tests here case-insensitive,
' including the matches on Chilkat error text. The group lookups share one DirectorySearcher whose
' Filter each helper overwrites in turn.
Option Compare Text

Imports System.DirectoryServices
Imports System.Management

Module jnNetwork

    ''' <summary>
    ''' Passed to jnClassTwitter as APIKey when a post is sent; together with
    ''' twitterSecretReportRunner it identifies the application, while the user's access tokens come
    ''' from the registry.
    ''' </summary>
    Friend twitterKeyReportRunner As String = "YOUR_TWITTER_API_KEY"
    Friend twitterSecretReportRunner As String = "YOUR_TWITTER_API_SECRET"

    ''' <summary>
    ''' These three Chilkat objects are declared without New and the functions below use them
    ''' directly, so they must be assigned before any upload or download runs; WithEvents lets the
    ''' Handles clauses in this module receive their progress events.
    ''' </summary>
    Public WithEvents ckHTTP As Chilkat.Http
    Public WithEvents ckFTP2 As Chilkat.Ftp2
    Public WithEvents ckSFTP As Chilkat.SFtp
    ''' <summary>
    ''' Written by ChilkatFTP2_Upload as "", "Direct" or "Scheduler" before it connects, and read by
    ''' ckFTP2_OnFtpPercentDone, so its value reflects the most recent FTP upload call.
    ''' </summary>
    Public strChilkatForm As String = "" ''load form in case of error
    Friend strChilkatSMTPFailureCodeList As String = ""

    ''' <summary>
    ''' Reads the access token and secret from the TwitterTokens registry key, then takes one of
    ''' three paths: both present sends the message; either missing with bTestAndSetup True runs
    ''' jnTwitterDoPinSetupForUser and retries once; either missing with bTestAndSetup False returns
    ''' False without posting.
    ''' </summary>
    Public Function jnDoTwitterPost(ByVal pstrTweetMessage As String, ByVal bTestAndSetup As Boolean) As Boolean
        ' ************************************************************************************************
        ' Purpose:      Tweets Chilkat Serial number problems as they arise.
        ' Inputs:       Tweet Message, and Whether or not we need to Authorize the App on a new system.
        '
        ' Assumptions:  Twitter APP access set for the account for which we're posting.  API key and
        '               Secret need to be set in twitterKeyReportRunner and twitterSecretReportRunner
        '
        ' Returns:      True if the post was successful.  False if not.
        ' ************************************************************************************************
        Dim bRetVal As Boolean = True
        Dim strTwitterAccessToken As String = jnGetRegistryValue(KEY_READ, jnGetRegistryRoot() & "\Config\TwitterTokens", "AccessToken", "")
        Dim strTwitterAccessTokenSecret As String = jnGetRegistryValue(KEY_READ, jnGetRegistryRoot() & "\Config\TwitterTokens", "AccessTokenSecret", "")

        ' The test uses Or, so a single missing value is enough to count as having no tokens.
        If (strTwitterAccessToken = "" Or strTwitterAccessTokenSecret = "") And bTestAndSetup Then
            Call UtilityM.ShowDebugInfo("Authorizing Machine with Twitter")
            If jnTwitterDoPinSetupForUser() Then
                Call UtilityM.ShowDebugInfo("Twitter token setup complete.  Redo tweet, rc=" & bRetVal)
                ' The repeat call passes False, so setup is attempted at most once. Its result is
                ' returned as this branch's result.
                bRetVal = jnDoTwitterPost(pstrTweetMessage, False)
            Else
                Call UtilityM.ShowDebugInfo("Twitter token setup failed.  rc=" & bRetVal)
                bRetVal = False
            End If
        ElseIf bTestAndSetup = False And (strTwitterAccessToken = "" Or strTwitterAccessTokenSecret = "") Then
            ''do nothing - no setup - no tokens
            Call UtilityM.ShowDebugInfo("Skipping Twitter Authorization")
            bRetVal = False
        Else ''tokens available - send tweet as is with no variation
            Dim twTwitterConnection As jnClassTwitter
            Dim nvStuffToPost As System.Collections.Specialized.NameValueCollection = Nothing
            ' A fresh jnClassTwitter is built for each post. Nothing in this branch reads a result
            ' back from the post, so bRetVal stays True unless the steps inside the Try throw.
            twTwitterConnection = New jnClassTwitter
            twTwitterConnection.UserTokens = nvStuffToPost
            twTwitterConnection.APIKey = twitterKeyReportRunner
            twTwitterConnection.APISecret = twitterSecretReportRunner
            Dim nvParameterList As New System.Collections.Specialized.NameValueCollection
            Try
                ' Both branches apply Left(..., 140); the length check only decides whether to
                ' log. A 150-character message becomes its first 140 characters, and one of 90
                ' characters is unchanged.
                If Len(pstrTweetMessage) > 140 Then
                    Call UtilityM.ShowDebugInfo("Tweet Message > 140 characters.  Truncated at 140 characters")
                    pstrTweetMessage = Left(pstrTweetMessage, 140)
                Else
                    pstrTweetMessage = Left(pstrTweetMessage, 140)
                End If
                ' This collection replaces the Nothing assigned earlier, so UserTokens holds the
                ' registry tokens before ReportRunnerTweet is set.
                nvParameterList.Add(STR_TWITTER_ACCESS_TOKEN_KEY, strTwitterAccessToken)
                nvParameterList.Add(STR_TWITTER_ACCESS_TOKEN_SECRET_KEY, strTwitterAccessTokenSecret)
                twTwitterConnection.UserTokens = nvParameterList
                twTwitterConnection.ReportRunnerTweet = pstrTweetMessage
            Catch ex As Exception
                ' Any exception while building the token list or assigning the message makes the
                ' result bBoolFail, and the error text goes to the debug log.
                bRetVal = bBoolFail
                Call UtilityM.ShowDebugInfo("Error setting up user tokens for Tweet:" & ex.ToString)
            End Try
        End If
        Return bRetVal
    End Function

    ''' <summary>
    ''' Ensures the TwitterTokens registry key exists, reads its AllowTwitter value and returns True
    ''' unless that value is "no"; a missing value defaults to "No", so setup is refused until the
    ''' value holds something else. This function writes no tokens, so the retry in jnDoTwitterPost
    ''' reads them again from the registry and returns False if either is still empty.
    ''' </summary>
    Public Function jnTwitterDoPinSetupForUser() As Boolean
        Dim bRetVal As Boolean = True
        Try
            Call jnCreateRegistryKey(HKEY_CURRENT_USER, jnGetRegistryRoot & "\Config\TwitterTokens")
            ' LCase together with Option Compare Text means "No", "NO" and "no" all count as
            ' refusal; any other text, such as "Yes" or "1", allows it.
            If LCase(jnGetRegistryValue(KEY_READ, jnGetRegistryRoot() & "\Config\TwitterTokens", "AllowTwitter", "No")) <> "no" Then
                bRetVal = True
            Else
                bRetVal = False
            End If
            ' Runs after a refusal as well, so the key's default value records "Yes" or "No" to
            ' match the decision just made.
            Call jnSetKeyDefaultValue(jnGetRegistryRoot() & "\Config\TwitterTokens", If(bRetVal, "Yes", "No"))
        Catch ex As Exception
            Call UtilityM.ShowDebugInfo("Error in jnTwitterDoPinSetupForUser: " & ex.ToString)
            bRetVal = bBoolFail
        End Try
        Return bRetVal
    End Function

    ''' <summary>
    ''' Uploads one file by FTP in passive mode. Inputs are trimmed, a per-server password is read
    ''' from the registry, and a mode of "Direct" or "Scheduler" decides both a pause before
    ''' connecting and which password is sent. Connect and change-directory failures are retried
    ''' only for the error texts matched below, and PutFile runs only once the remote directory is
    ''' reached. The connection is closed at the end except on the two early Return paths.
    ''' </summary>
    Public Function ChilkatFTP2_Upload(ByVal strServerIPAddress As String, ByVal strServerID As String, ByVal strServerPassword As String, ByVal strServerDirectory As String, ByVal strLocalFileName As String, ByVal strServerFileName As String, Optional ByVal strRealOrTest As String = "REAL") As Boolean
        Dim bRetVal As Boolean = True
        Dim strChilkatPassword As String

        strServerIPAddress = Trim(strServerIPAddress)
        strServerID = Trim(strServerID)
        strServerPassword = Trim(strServerPassword)
        strServerDirectory = Trim(strServerDirectory)

        ' The registry key is named after the trimmed server name, so each server has its own
        ' stored password; a missing value gives the empty string, which also serves servers that
        ' need no password.
        strChilkatPassword = jnGetRegistryValue(KEY_READ, jnGetRegistryRoot & "\Config\FTPAccounts\" & strServerIPAddress, "ChilkatPassword", "")

        If strChilkatPassword <> "" Then
            strChilkatPassword = Trim(strChilkatPassword)
        Else
            strChilkatPassword = ""  ''needed for no password servers
        End If

        ' Only the product short name "rptnet" gets a mode; any other product leaves
        ' strChilkatForm empty, so neither pause below runs and the caller's password is sent.
        If gClsJN_GlobalVariables.gProductShortName <> "rptnet" Then
            strChilkatForm = ""
        Else
            If gClsJN_GlobalVariables.gbRunningCommandLine Then
                strChilkatForm = "Direct"     ''run from a command file in real time assume Direct, not scheduler
            Else
                strChilkatForm = "Scheduler"  ''false from the control center.  ok to run via scheduler to catch up
            End If
        End If

        ' When jnGetIniString of strRealOrTest is empty no pause happens; otherwise a Direct run
        ' calls jnUtilityWait(60, False) and a Scheduler run calls jnUtilityWait(30, True) before
        ' logging in.
        Try
            ''*****************************************
            ''connection *****************************************************************************************************************
            If jnGetIniString(strRealOrTest) = "" Then
                ''nothing to do
            ElseIf jnGetIniString(strChilkatForm) = "Direct" Then
                Call UtilityM.ShowDebugInfo("Waiting for Chilkat FTP server login to avoid password rejection")
                Call jnUtilityWait(60, False)
            ElseIf jnGetIniString(strChilkatForm) = "Scheduler" Then
                Call UtilityM.ShowDebugInfo("Waiting for Chilkat FTP server login to avoid password rejection")
                Call jnUtilityWait(30, True)
            End If

            ' For one fixed host name the work goes to clsNetwork.ChilkatFTP2_Upload, which also
            ' receives the registry password and the mode; its result is returned at once, so the
            ' closing log lines, the Disconnect and ckFTP2 itself are not used on that path.
            If jnGetIniString(jnGetServerIPAddress(strServerIPAddress)) = "ftp.transfer.example" Then
                bRetVal = clsNetwork.ChilkatFTP2_Upload(strServerIPAddress, strServerID, strServerPassword, strServerDirectory, strLocalFileName, strServerFileName, strChilkatPassword, strRealOrTest)
                Return bRetVal
            End If

            ' A failed unlock returns straight away, before any connection and without the closing
            ' log lines.
            bRetVal = ckFTP2_UnlockBundle(ckFTP2, gClsJN_GlobalVariables.gChilkatUnlockCode)
            If Not bRetVal Then Return bRetVal

            Dim intLoopCount As Integer = 0
            ckFTP2.Hostname = strServerIPAddress
            ckFTP2.Username = strServerID
            ' Only the Scheduler mode sends the password stored in the registry; Direct or an
            ' empty mode sends the caller's strServerPassword.
            If jnGetIniString(jnGetIniString(strChilkatForm)) <> jnGetIniString("Scheduler") Then
                ckFTP2.Password = strServerPassword
            Else  ''via Scheduler
                ckFTP2.Password = strChilkatPassword
            End If
            ckFTP2.Passive = True

            ' Each pass counts one attempt and calls Connect again. The loop ends only by Exit Do:
            ' success at the directory step leaves bRetVal True, an unrecognised error leaves it
            ' False, and retryable errors loop until intLoopCount passes 10, so at most 11
            ' attempts are made.
            Do
                intLoopCount = intLoopCount + 1
                Call UtilityM.ShowDebugInfo(" FTP2: Unlocking/Connecting/Logging in")
                bRetVal = ckFTP2.Connect()

                If Not bRetVal Then
                    Call UtilityM.ShowDebugInfo(" FTP2: Connection Failure " & ckFTP2.LastErrorText)
                    ' Only a refused connection is retried, after a pause; other connect errors
                    ' exit at once with bRetVal False. On the eleventh refused attempt bRetVal is
                    ' set to 0, which converts to False.
                    If InStr(ckFTP2.LastErrorText, "refused it") > 0 Then
                        If intLoopCount > 10 Then
                            bRetVal = 0
                            Exit Do
                        End If
                        Call UtilityM.ShowDebugInfo("  Waiting a minute then trying to connect again")
                        Call jnUtilityWait(60, True)
                    Else
                        Exit Do
                    End If
                Else
                    Call UtilityM.ShowDebugInfo(" FTP2: Connection successful")
                    ''*****************************************
                    ''Change directory *****************************************************************************************************************
                    bRetVal = ckFTP2.ChangeRemoteDir(strServerDirectory)

                    ' The attempt limit is checked before the error text, so an eleventh directory
                    ' failure exits with bRetVal False whatever the error was.
                    If Not bRetVal Then
                        If intLoopCount > 10 Then Exit Do
                        ' With no error text the pass ends without a pause and the loop calls
                        ' Connect again at once.
                        If ckFTP2.LastErrorText = "" Then
                            Call UtilityM.ShowDebugInfo("FTP2 Error: " & ckFTP2.LastErrorText)
                        Else
                            ''bail on directory error
                            If InStr(ckFTP2.LastErrorText, "A connection was successfully established with the") > 0 Then
                                Call UtilityM.ShowDebugInfo("Resetting login and retrying")
                                Call jnUtilityWait(60, True)
                            ElseIf InStr(ckFTP2.LastErrorText, "A connection with the specified host could not be established.") > 0 Then
                                Call UtilityM.ShowDebugInfo("Resetting login and retrying")
                                Call jnUtilityWait(60, True)
                            ElseIf InStr(ckFTP2.LastErrorText, "Access was denied by the server.") > 0 Then
                                Call UtilityM.ShowDebugInfo("Resetting login and retrying")
                                Call jnUtilityWait(60, True)
                            ElseIf InStr(ckFTP2.LastErrorText, "The server or network failed to respond in a timely manner.") > 0 Then
                                Call UtilityM.ShowDebugInfo("Resetting login and retrying")
                                Call jnUtilityWait(60, True)
                            Else
                                Call UtilityM.ShowDebugInfo("ErrorText:" & ckFTP2.LastErrorText)
                                Exit Do
                            End If
                        End If
                    Else
                        Exit Do
                    End If
                End If
            Loop While True

            ' The upload runs only when the loop ended with the remote directory changed, so
            ' strServerFileName is written relative to that directory.
            If bRetVal Then
                bRetVal = ckFTP2.PutFile(strLocalFileName, strServerFileName)
                If Not bRetVal Then
                    Call UtilityM.ShowDebugInfo(" FTP2: Upload Error " & ckFTP2.LastErrorText)
                End If
            End If

            ''*****************************************

        Catch ex As Exception
            ' The result becomes bBoolFail and jnShowError runs; the lines after the Try still log
            ' and disconnect.
            Call UtilityM.ShowDebugInfo("FTP2 Error: " & ex.ToString)
            bRetVal = bBoolFail
            Call jnShowError()
        End Try

        ' These lines run on success and failure alike; the "Uploaded file" line joins server,
        ' directory and file with backslashes and does not itself show that the transfer worked,
        ' which only bRetVal tells.
        Call UtilityM.ShowDebugInfo(" FTP2: Last Error Text = " & ckFTP2.LastErrorText)
        Call UtilityM.ShowDebugInfo(" FTP2: Uploaded file " & strLocalFileName & " to " & strServerIPAddress & "\" & strServerDirectory & "\" & strServerFileName)

        Call ckFTP2.Disconnect()
        Return bRetVal
    End Function

    ''' <summary>
    ''' Progress from PutFile is logged as a percentage unless the current call is in Scheduler
    ''' mode. The test reads the module field strChilkatForm, so it follows the mode of the latest
    ''' ChilkatFTP2_Upload call.
    ''' </summary>
    Private Sub ckFTP2_OnFtpPercentDone(ByVal sender As Object, ByVal args As Chilkat.PercentDoneEventArgs) Handles ckFTP2.OnFtpPercentDone
        If jnGetIniString(strChilkatForm) <> "Scheduler" Then
            Call UtilityM.ShowDebugInfo(" Pct Done: " & args.PercentDone)
        End If
    End Sub

    ''' <summary>
    ''' Uploads one file over SFTP on port 22, authenticating with a private key when strKeyFile is
    ''' given and with the password otherwise. Each loop pass connects, authenticates, initialises
    ''' the SFTP subsystem and uploads; refused connections and failed uploads are retried with
    ''' pauses, and other failures end the loop. strRealOrTest only changes a log line and whether a
    ''' failed upload may be retried.
    ''' </summary>
    Public Function ChilkatSFTP_SSH_Upload(ByVal strServerIPAddress As String, ByVal strServerID As String, ByVal strServerPassword As String, ByVal strServerDirectory As String, ByVal strLocalFileName As String, ByVal strServerFileName As String, ByVal strKeyFile As String, Optional ByVal strRealOrTest As String = "REAL") As Boolean
        Dim bRetVal As Boolean = True

        Try
            ' A failed unlock returns at once, without the closing log lines or Disconnect.
            bRetVal = jnCHKSFTPUnlock(ckSFTP, gClsJN_GlobalVariables.gChilkatUnlockCode)
            If Not bRetVal Then Return bRetVal

            Dim intLoopCount As Integer = 0

            Call UtilityM.ShowDebugInfo(" SFTP: Server " & strServerIPAddress)
            Call UtilityM.ShowDebugInfo(" SFTP: User " & strServerID)
            ''*****************************************
            ''connection *****************************************************************************************************************
            If jnGetIniString(jnGetIniString(strRealOrTest)) = jnGetIniString("REAL") Then
                Call UtilityM.ShowDebugInfo(" SFTP: Password supplied")
            Else
                ''Test mode - no FTP
                Call UtilityM.ShowDebugInfo(" SFTP: Test mode")
            End If
            Call UtilityM.ShowDebugInfo(" SFTP: Directory " & strServerDirectory)
            Call UtilityM.ShowDebugInfo(" SFTP: Server file " & strServerFileName)
            Call UtilityM.ShowDebugInfo(" SFTP: Local file " & strLocalFileName)

            Do
                intLoopCount = intLoopCount + 1
                Call UtilityM.ShowDebugInfo(" SFTP: Unlocking/Connecting/Authenticating/WorkingDirectory")

                ' The port is fixed at 22; no parameter selects another.
                bRetVal = ckSFTP.Connect(strServerIPAddress, 22)

                If Not bRetVal Then
                    Call UtilityM.ShowDebugInfo(" SFTP: Connection Failure " & ckSFTP.LastErrorText)
                    ' As in the FTP upload, only a refused connection is retried with a pause,
                    ' until the eleventh attempt sets bRetVal to bBoolFail; other connect errors
                    ' exit at once.
                    If InStr(ckSFTP.LastErrorText, "refused it") > 0 Then
                        If intLoopCount > 10 Then
                            bRetVal = bBoolFail
                            Exit Do
                        End If
                        Call UtilityM.ShowDebugInfo("  Waiting a minute then trying to connect again")
                        Call jnUtilityWait(60, True)
                    Else
                        Exit Do
                    End If
                Else
                    ' Authenticate with the server via a password or private key...
                    If jnGetIniString(jnGetIniString(strKeyFile)) <> jnGetIniString("") Then
                        ' Use a private key if the user supplied the keyFilename userInput...
                        If IsFileExistsNet4(strKeyFile) Then
                            '' Keyfile exists, so transfer.
                        Else
                            ' A named key file that does not exist ends the loop with bBoolFail
                            ' instead of falling back to a password.
                            Call UtilityM.ShowDebugInfo("Keyfile does not exist - cannot transfer data.  Skipping ToEndClick Routine: " & strKeyFile)
                            bRetVal = bBoolFail
                            Exit Do
                        End If
                        Dim privKey As Chilkat.SshKey
                        Dim strKeyText As String
                        privKey = New Chilkat.SshKey()
                        ' Failure of LoadText is read from LastMethodSuccess, and any failure ends
                        ' the loop with bBoolFail.
                        strKeyText = privKey.LoadText(strKeyFile)
                        If Not privKey.LastMethodSuccess Then
                            Call UtilityM.ShowDebugInfo(privKey.LastErrorText)
                            bRetVal = bBoolFail
                            Exit Do
                        End If

                        ' A password given here goes to the key object rather than to the login,
                        ' and it is set before parsing so an encrypted key can be read.
                        If Not jnIsBlank(strServerPassword) Then
                            Call UtilityM.ShowDebugInfo("Password passed with key - should not normally have a password with keyfile")
                            privKey.Password = strServerPassword
                        Else
                            Call UtilityM.ShowDebugInfo("No password to hold encrypted key. If the key is encrypted with a password, set to the strServerPassword")
                        End If

                        ' Read the private key in PuTTY format, or else in OpenSSH format
                        Dim success As Boolean
                        ' PuTTY format is tried first and OpenSSH only if that fails; if neither
                        ' parses, the loop ends with bBoolFail.
                        success = privKey.FromPuttyPrivateKey(strKeyText)
                        If Not success Then
                            success = privKey.FromOpenSshPrivateKey(strKeyText)
                        End If
                        If Not success Then
                            Call UtilityM.ShowDebugInfo("Keyfile not correct format (must be Putty or OpenSSH private key - cannot transfer data.  Skipping transfer: " & strKeyFile)
                            Call UtilityM.ShowDebugInfo(privKey.LastErrorText)
                            bRetVal = bBoolFail
                            Exit Do
                        End If

                        ' The key is loaded from the file again on every pass, so a retry after a
                        ' failed upload rereads it.
                        bRetVal = ckSFTP.AuthenticatePk(strServerID, privKey)
                    Else
                        ' Authenticate using a login/password...
                        Call UtilityM.ShowDebugInfo("No keyfile included.  Trying with name/password")
                        bRetVal = ckSFTP.AuthenticatePw(strServerID, strServerPassword)
                    End If

                    ' Both branches exit, so an authentication failure is never retried; a refusal
                    ' message sets bRetVal to 0, which converts to False, and other messages leave
                    ' the False from the failed call.
                    If Not bRetVal Then
                        Call UtilityM.ShowDebugInfo(" SFTP: Connection Authentication Error " & ckSFTP.LastErrorText)
                        If InStr(ckSFTP.LastErrorText, "refused it") > 0 Then
                            bRetVal = 0
                            Exit Do
                        Else
                            Exit Do
                        End If

                    Else
                        bRetVal = ckSFTP.InitializeSftp()

                        If Not bRetVal Then
                            Call UtilityM.ShowDebugInfo(" SFTP: Initialize Error " & ckSFTP.LastErrorText)
                            Exit Do
                        Else
                            ' The remote path joins directory and name with "/", e.g. directory
                            ' "inbox" and file "r.csv" give "inbox/r.csv"; a directory already
                            ' ending in "/" yields a double slash.
                            bRetVal = ckSFTP.UploadFileByName(strServerDirectory & "/" & strServerFileName, strLocalFileName)
                            If bRetVal Then
                                Exit Do
                            End If
                            Call UtilityM.ShowDebugInfo(" SFTP: Upload Error " & ckSFTP.LastErrorText)
                            ' A failed upload ends the loop on the eleventh attempt or in any mode
                            ' other than REAL; otherwise the session is closed after a pause and
                            ' the next pass reconnects from the start.
                            If intLoopCount > 10 Or jnGetIniString(jnGetIniString(strRealOrTest)) <> jnGetIniString("REAL") Then
                                Exit Do
                            End If
                            Call UtilityM.ShowDebugInfo("  Waiting a minute then trying to connect again")
                            Call jnUtilityWait(60, False)
                            Call ckSFTP.Disconnect()
                        End If
                    End If

                End If
            Loop While True

        Catch ex As Exception
            Call UtilityM.ShowDebugInfo("SFTP Error: " & ex.ToString)
            bRetVal = bBoolFail
            Call jnShowError()
        End Try

        ' These lines run whatever the outcome; the "Uploaded file" line does not show success,
        ' bRetVal does.
        Call UtilityM.ShowDebugInfo(" SFTP: Last Error Text = " & ckSFTP.LastErrorText)
        Call UtilityM.ShowDebugInfo(" SFTP: Uploaded file " & strLocalFileName & " to " & strServerDirectory & "\" & strServerFileName)
        Call ckSFTP.Disconnect()

        Return bRetVal
    End Function

    ''' <summary>
    ''' Downloads the resource at strURLAndFileName into the local file strToFileName with the
    ''' shared ckHTTP object and returns whether it worked.
    ''' </summary>
    Public Function ChilkatHTTP_DownloadFileFromURL(ByVal strURLAndFileName As String, ByVal strToFileName As String) As Boolean
        Dim bRetVal As Boolean = True
        Dim bRVDL As Boolean

        Try
            bRetVal = ckHTTP_UnlockBundle(ckHTTP, gClsJN_GlobalVariables.gChilkatUnlockCode)
            ' Exit Function returns the function's own return variable, which has not been
            ' assigned yet, so a failed unlock yields False.
            If Not bRetVal Then
                Exit Function
            End If

            ' A failed download logs Chilkat's error text and returns bBoolFail; the exception
            ' path also runs jnShowError.
            bRVDL = ckHTTP.Download(strURLAndFileName, strToFileName)
            If Not bRVDL Then
                Call UtilityM.ShowDebugInfo(ckHTTP.LastErrorText)
                bRetVal = bBoolFail
            End If
        Catch ex As Exception
            Call UtilityM.ShowDebugInfo("ERROR: " & ex.ToString)
            bRetVal = bBoolFail
            Call jnShowError()
        End Try
        ChilkatHTTP_DownloadFileFromURL = bRetVal
    End Function

    ''' <summary>
    ''' Opens a URL or file through the shell. Text files always go straight to Process.Start; other
    ''' targets go through a browser batch file when it exists in either of two fixed work folders,
    ''' and otherwise to the default handler.
    ''' </summary>
    Public Sub jnOpenURL(ByVal strURL As String, ByVal bIsTextFile As Boolean)
        Dim ps As System.Diagnostics.Process
        Try
            If bIsTextFile Then
                System.Diagnostics.Process.Start(strURL)
            Else
                If IsFileExistsNet4("d:\work\stage-c\StartChrome.bat") Or IsFileExistsNet4("c:\work\stage-c\StartChrome.bat") Then
                    Try
                        ' The batch file is started by a relative path, so it resolves against the
                        ' current working directory rather than the folder where its existence was
                        ' checked; if that start throws, the URL is opened with the default
                        ' handler instead.
                        ps = Process.Start("stage-c\StartChrome.bat", strURL)
                    Catch ex As Exception
                        Call UtilityM.ShowDebugInfo("Error opening " & strURL & " using Chrome batch file: " & ex.Message)
                        System.Diagnostics.Process.Start(strURL)
                    End Try
                Else
                    ps = System.Diagnostics.Process.Start(strURL)
                End If
            End If

        Catch ex As Exception
            ' Errors show a message box only in interactive runs; command-line runs just log them.
            If Not gClsJN_GlobalVariables.gbRunningCommandLine Then
                Call jnFunctions.jnMsgBoxOKInformation("Unable to open " & strURL & ":  " & ex.Message)
            End If
            Call UtilityM.ShowDebugInfo("Unable to open " & strURL & ":  " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Delegates to clsNetwork; nothing is added here.
    ''' </summary>
    Public Function jnIsRunningTerminalServer() As Boolean
        jnIsRunningTerminalServer = clsNetwork.jnIsRunningTerminalServer()
    End Function

    ''' <summary>
    ''' Returns the computer name followed by " (" and the first processor ID reported by WMI's
    ''' Win32_Processor class, e.g. "PC1 (ABC123". Either part becomes "Not available" if its lookup
    ''' throws, and the ID stays empty when WMI lists no processors.
    ''' </summary>
    Public Function kkGetMachineID() As String
        Dim strMachine As String = ""
        Dim ID As String = ""
        Dim moSearch As ManagementObjectSearcher
        Dim moReturnCollection As ManagementObjectCollection
        Dim theSerialNumber As Object

        Try
            moSearch = New ManagementObjectSearcher("SELECT * FROM Win32_Processor")
            moReturnCollection = moSearch.Get()

            ' Exit For stops after the first processor, even on machines that report several.
            For Each moReturn As ManagementObject In moReturnCollection
                theSerialNumber = moReturn("processorid")
                ID = CStr(theSerialNumber)
                Exit For
            Next
        Catch ex As Exception
            ID = "Not available"
        End Try

        Try
            strMachine = clsNetwork.jnGetComputerName()
        Catch ex As Exception
            strMachine = "Not available"
        End Try

        kkGetMachineID = strMachine & " (" & ID

    End Function

    ''' <summary>
    ''' Runs the same WMI lookup as kkGetMachineID and returns only the first processor ID, "Not
    ''' available" on error, or an empty string when no processor is listed.
    ''' </summary>
    Public Function kkGetProcessorID() As String
        Dim ID As String = ""
        Dim moSearch As ManagementObjectSearcher
        Dim moReturnCollection As ManagementObjectCollection
        Dim theSerialNumber As Object

        Try
            moSearch = New ManagementObjectSearcher("SELECT * FROM Win32_Processor")
            moReturnCollection = moSearch.Get()

            For Each moReturn As ManagementObject In moReturnCollection
                theSerialNumber = moReturn("processorid")
                ID = CStr(theSerialNumber)
                Exit For
            Next
        Catch ex As Exception
            ID = "Not available"
        End Try

        kkGetProcessorID = ID

    End Function

    ''' <summary>
    ''' Any exception from clsNetwork is turned into "Not available", so callers get text back
    ''' instead of an exception.
    ''' </summary>
    Public Function jnGetComputerName() As String
        Try
            jnGetComputerName = clsNetwork.jnGetComputerName()
        Catch ex As Exception
            jnGetComputerName = "Not available"
        End Try
    End Function

    ''' <summary>
    ''' Passes straight through to clsNetwork with no error handling of its own, so its exceptions
    ''' reach the caller.
    ''' </summary>
    Public Function jnGetEnvironmentVariable(ByVal strEnvVariable As String) As String
        jnGetEnvironmentVariable = clsNetwork.jnGetEnvironmentVariable(strEnvVariable)
    End Function

    Public Function jnGetLNKTargetPath(ByVal strFileName As String) As String
        ' ************************************************************************************************
        ' Purpose:      Get the fully qualified name of a LNK ShortcutTo filename.
        ' Inputs:       String with the source LNK file
        '
        ' Returns:      The fully qualified .FileName in LNK file
        '
        ' References    LogicNP.File.View.6.20.NOEXE.dll
        '               LogicNP.ShellObjects.Net.Framework11.dll
        ' ************************************************************************************************
        Dim oRes As String = ""
        Dim oLink As LogicNP.ShellObjects.ShellLink
        Dim boolRetVal As Boolean

        ' The path comes from the link's ShellItem; any exception while opening the link or
        ' reading that item is logged and gives an empty string.
        Try
            oLink = New LogicNP.ShellObjects.ShellLink
            boolRetVal = oLink.Open(strFileName)
            oRes = oLink.ShellItem.FileSystemPath
            oLink = Nothing
        Catch ex As Exception
            Call UtilityM.ShowDebugInfo("Error getting shortcut path: " & ex.Message)
            oRes = ""
        End Try
        jnGetLNKTargetPath = oRes
    End Function

    Public Function jnCreateDesktopShortcut(ByVal strParametersToPassToExecutable As String, ByVal strTitle As String) As Boolean
        ' ************************************************************************************************
        ' Purpose:      Create shortcut on the desktop.
        '
        ' Returns:      True/False for success/failure
        '
        ' References    LogicNP.File.View.6.20.NOEXE.dll
        '               LogicNP.ShellObjects.Net.Framework11.dll
        ' ************************************************************************************************
        Dim bRetVal As Boolean = True
        Dim oLink As LogicNP.ShellObjects.ShellLink

        ' The shortcut points at gstrExecutable with gstrWorkingDirectory, takes the first icon in
        ' that executable, and is named after strTitle on the current user's desktop, e.g. a title
        ' of "Daily" gives Desktop\Daily.lnk. Any exception returns False and calls jnShowError.
        Try
            oLink = New LogicNP.ShellObjects.ShellLink
            oLink.Create()
            With oLink
                .Target = gClsJN_GlobalVariables.gstrExecutable
                .Title = strTitle
                .WorkingDirectory = gClsJN_GlobalVariables.gstrWorkingDirectory
                .Arguments = strParametersToPassToExecutable
                .ShowCommand = LogicNP.ShellObjects.ShowCommand.Normal
                .IconPath = gClsJN_GlobalVariables.gstrExecutable
                .IconIndex = 0
                .FileName = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\" & strTitle & ".lnk"
            End With

            oLink = Nothing
        Catch ex As Exception
            Call UtilityM.ShowDebugInfo("Error creating shortcut for " & strTitle & ":" & ex.ToString)
            bRetVal = False
            Call jnShowError()
        End Try
        jnCreateDesktopShortcut = bRetVal
    End Function

    Public Function jnWhatIsMyInternalIP() As String
        jnWhatIsMyInternalIP = ""
    End Function

    Private Sub ckHTTP_OnHttpBeginReceive(ByVal sender As System.Object, ByVal args As System.EventArgs) Handles ckHTTP.OnHttpBeginReceive

    End Sub

    Private Sub ckHTTP_OnHttpEndReceive(ByVal sender As Object, ByVal args As Chilkat.StatusEventArgs) Handles ckHTTP.OnHttpEndReceive

    End Sub

    Private Sub ckHTTP_OnPercentDone(ByVal sender As Object, ByVal args As Chilkat.PercentDoneEventArgs) Handles ckHTTP.OnPercentDone

    End Sub

    ''' <summary>
    ''' The catch logs the error and calls GetFolderPath a second time; if that also throws, the
    ''' exception reaches the caller.
    ''' </summary>
    Friend Function jnGetUserDocumentsFolder() As String
        Try
            jnGetUserDocumentsFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Catch ex As Exception
            Call UtilityM.ShowDebugInfo("Error getting user documents folder: " & ex.Message)
            jnGetUserDocumentsFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        End Try
    End Function

    Public Function GetALLGroups() As List(Of String)
        Dim listRetVal As New List(Of String)
        Dim strPath As String = String.Empty

        strPath = "WinNT://"
        Dim objEntry As System.DirectoryServices.DirectoryEntry

        Try
            objEntry = New System.DirectoryServices.DirectoryEntry(String.Format(strPath))
            ' RefreshCache forces the bind here, so an unreachable provider is caught at once and
            ' the empty list is returned.
            objEntry.RefreshCache()
        Catch ex As Exception
            Return listRetVal
        End Try

        Dim results As SearchResultCollection

        Try
            Dim mySearcher As New System.DirectoryServices.DirectorySearcher(objEntry)
            mySearcher.Filter = "(objectCategory=group)"
            mySearcher.SearchScope = DirectoryServices.SearchScope.OneLevel
            results = mySearcher.FindAll()
        Catch ex As Exception
            Return listRetVal
        End Try

        Dim listRetValNames As New List(Of String)
        Try
            If results.Count = 0 Then
                Throw New ArgumentNullException("Invalid Arguments. results.Count = 0...")
            End If
            For Each sr As SearchResult In results
                If (Not sr Is Nothing) Then
                    Dim strFullPath As String = ""
                    If sr.GetDirectoryEntry().Properties("adspath").Value IsNot Nothing Then
                        strFullPath = CStr(sr.GetDirectoryEntry().Properties("adspath").Value)
                    End If
                    Dim strCN As String = ""
                    If sr.GetDirectoryEntry().Properties("CN").Value IsNot Nothing Then
                        strCN = CStr(sr.GetDirectoryEntry().Properties("CN").Value)
                    End If

                    listRetValNames.Add(strCN)
                End If
            Next

        Catch ex As Exception
            Throw New ArgumentNullException(ex.Message)
        End Try

        Return listRetValNames
    End Function

    ''' <summary>
    ''' Returns the groups of the user whose cn is username under _path, including groups reached
    ''' through nested membership and the primary group. RecursiveGetGroups fills the list and adds
    ''' each name before following it, so cycles end. Any error, a missing user or a memberOf value
    ''' without "CN=" returns Nothing rather than a partial list.
    ''' </summary>
    Friend Function GetGroups(ByVal _path As String, ByVal username As String) As List(Of String)
        Dim listRetValNames As New List(Of String)
        Dim singleEntry As System.DirectoryServices.DirectoryEntry = New System.DirectoryServices.DirectoryEntry(_path)
        Dim search As System.DirectoryServices.DirectorySearcher = New System.DirectoryServices.DirectorySearcher(singleEntry)

        ' username is escaped so characters such as * or ( cannot change the filter's meaning.
        search.Filter = "(&(ObjectClass=user)(cn=" & EscapeLdapFilterValue(username) & "))"

        ' primaryGroupID and objectSid are loaded because GetPrimaryGroupName needs both from this
        ' same user result.
        search.PropertiesToLoad.Add("memberOf")
        Dim indexOfPrimaryGroupId As Integer = search.PropertiesToLoad.Add("primaryGroupID")
        Dim indexOfObjectSid As Integer = search.PropertiesToLoad.Add("objectSid")

        Try
            Dim myResultPropColl As System.DirectoryServices.SearchResult
            ' If no user matches, FindOne gives Nothing. The next line then throws and the catch
            ' logs the error and returns Nothing.
            myResultPropColl = search.FindOne

            Dim resultCount As Integer = myResultPropColl.Properties("memberOf").Count

            ' GetPrimaryGroupName runs before the loop and overwrites search.Filter; the user
            ' result is already in hand, and the recursive searches that follow set their own
            ' filters on the same searcher.
            Dim _returnValue As String = GetPrimaryGroupName(search, myResultPropColl)

            For intLOOP As Integer = 0 To resultCount - 1
                Dim _myResultLine As String = CStr(myResultPropColl.Properties("memberOf")(intLOOP))
                ' For "CN=Sales,OU=Groups,DC=corp", splitting at "=" and taking part 1 gives
                ' "Sales,OU", and splitting that at "," gives "Sales". A name with an escaped
                ' comma, "CN=Smith\, J,...", gives "Smith\", which the backslash test below skips.
                Dim stValue As String = _myResultLine.Split(New [Char]() {"="c})(1)
                Dim stGroupName As String = stValue.Split(New [Char]() {","c})(0)
                Dim intStart As Integer = _myResultLine.IndexOf("CN=", StringComparison.OrdinalIgnoreCase)
                Dim intEnd As Integer = _myResultLine.IndexOf(",", StringComparison.OrdinalIgnoreCase)
                If intStart = -1 Then
                    Return Nothing
                End If
                ' The Contains check uses the text between the first "CN=" and the first comma,
                ' which for the example is also "Sales"; names already gathered through an earlier
                ' branch are not searched again.
                If Not listRetValNames.Contains(_myResultLine.Substring(intStart + 3, intEnd - intStart - 3)) Then
                    If InStr(stGroupName, "\") <= 0 Then
                        Call RecursiveGetGroups(search, listRetValNames, stGroupName)
                    End If
                End If
            Next

            ' An empty primary group name, which GetPrimaryGroupName returns on any failure or no
            ' match, is skipped.
            If _returnValue <> "" Then
                Call RecursiveGetGroups(search, listRetValNames, _returnValue)
            End If

        Catch ex As Exception
            Call UtilityM.ShowDebugInfo("Error getting groups for " & username & ": " & ex.Message)
            Return Nothing
        End Try

        Return listRetValNames

    End Function

    ''' <summary>
    ''' Adds GroupName to CurrentList, then looks up that group and recurses into each group in its
    ''' memberOf. Adding before recursing is what stops cycles, since a group seen again is ignored.
    ''' Each call overwrites SearcherObject.Filter, so on return the searcher holds the filter of
    ''' the last group visited.
    ''' </summary>
    Private Sub RecursiveGetGroups(ByVal SearcherObject As System.DirectoryServices.DirectorySearcher, ByVal CurrentList As List(Of String), ByVal GroupName As String)

        If (Not CurrentList.Contains(GroupName)) Then

            CurrentList.Add(GroupName)
            SearcherObject.Filter = "(&(ObjectClass=Group)(cn=" & EscapeLdapFilterValue(GroupName) & "))"

            Dim ResultSearcher As System.DirectoryServices.SearchResult
            ResultSearcher = SearcherObject.FindOne

            If Not ResultSearcher Is Nothing Then
                For Each objMemberOf As Object In ResultSearcher.Properties("memberOf")
                    ' Remove(0, 3) drops "CN=" and the cut at the first comma keeps the name, e.g.
                    ' "CN=Staff,DC=corp" gives "Staff"; a value without a comma makes Remove
                    ' throw, and the exception reaches GetGroups, which returns Nothing.
                    Dim LineValue As String = CStr(objMemberOf).Remove(0, 3)
                    LineValue = LineValue.Remove(LineValue.IndexOf(","))
                    Call RecursiveGetGroups(SearcherObject, CurrentList, LineValue)
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Finds the name of the user's primary group, which memberOf does not list. It builds the
    ''' group's SID from the user's domain SID plus primaryGroupID, searches for that SID in binary
    ''' form and returns the first CN value of the found path, or "" on any failure or no match.
    ''' </summary>
    Private Function GetPrimaryGroupName(ByVal SearcherObject As System.DirectoryServices.DirectorySearcher, ByVal User As System.DirectoryServices.SearchResult) As String
        Try

            Dim _connectionRID As Security.Principal.SecurityIdentifier = New System.Security.Principal.SecurityIdentifier(DirectCast(User.Properties("objectSid")(0), Byte()), 0)

            Dim _domainSID As Security.Principal.SecurityIdentifier
            ' For a user SID S-1-5-21-1-2-3-1105 and primaryGroupID 600, AccountDomainSid is
            ' S-1-5-21-1-2-3 and the group SID becomes S-1-5-21-1-2-3-600.
            _domainSID = New System.Security.Principal.SecurityIdentifier(_connectionRID.AccountDomainSid.Value & "-" & CStr(User.Properties("primaryGroupID")(0)))

            Dim groupNameBuilder As Text.StringBuilder = New Text.StringBuilder
            Dim bytes() As Byte = New Byte((_domainSID.BinaryLength) - 1) {}
            _domainSID.GetBinaryForm(bytes, 0)

            ' An LDAP filter matches a binary attribute byte by byte, so each byte is written as a
            ' backslash and two hex digits, e.g. byte 5 becomes "\05".
            For I As Integer = 0 To (bytes.Length - 1)
                groupNameBuilder.Append("\" & bytes(I).ToString("X2"))
            Next

            SearcherObject.Filter = String.Format("(objectSID={0})", groupNameBuilder.ToString())

            Dim resultGroup As System.DirectoryServices.SearchResult = SearcherObject.FindOne()

            If Not resultGroup Is Nothing Then
                Dim _groupName As String = resultGroup.Path
                Dim strGroupPart As String = _groupName.Split(New [Char]() {"="c})(1)
                Return strGroupPart.Split(New [Char]() {","c})(0)
            Else
                Return ""
            End If

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Escapes the characters that carry meaning in an LDAP filter value. The backslash is replaced
    ''' first so the backslashes added by the later replacements are not escaped again; e.g. "a(b)*"
    ''' becomes "a\28b\29\2a". Nothing becomes "".
    ''' </summary>
    Private Function EscapeLdapFilterValue(ByVal strValue As String) As String
        If strValue Is Nothing Then Return ""
        Return strValue.Replace("\", "\5c").Replace("*", "\2a").Replace("(", "\28").Replace(")", "\29").Replace(ChrW(0), "\00")
    End Function

End Module
