' Reads an access token from a JSON file and decides from its "expires_at" value whether the token
' can still be used, and probes Microsoft Graph with an HttpClient supplied by the caller. Neither
' function throws to its caller. On failure each one sets _LastStatus and _LastMessage, writes the
' message through DebugLogging, and returns Nothing or False. LoadAccessTokenFromFile keeps
' everything in the local responseDict, which is replaced each time the file is read again.
' TestGraphConnection sends whatever headers the passed client already carries.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO
Imports Chilkat
Imports DevComponents.DotNetBar.Controls
Imports jnWindowsControlsLibrary46
Imports System.Data.OleDb
Imports Report_Runner.jnDataTableFunctions
Imports CrystalDecisions.ReportSource
Imports DevComponents.DotNetBar
Imports System.ServiceProcess
Imports System.Windows.Forms
Imports SX
Imports DevComponents.DotNetBar.Schedule
Imports Microsoft.Win32.TaskScheduler
Imports DevComponents.Tree.Cells.Tests
Imports Report_Runner.PasswordCrypto
Imports Report_Runner.jnClassEncrypt
Imports System.Management
Imports Twilio
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Policy
Imports CrystalDecisions.ReportAppServer.Controllers
Imports CrystalDecisions.ReportAppServer.ClientDoc
Imports CrystalDecisions.ReportAppServer.DataDefModel
Imports CrystalDecisions.ReportAppServer.ReportDefModel
Imports DevComponents.Tree.Rules
Imports System.Data.OleDb.OleDbCommand
Imports LogicNP.FolderView
Imports LogicNP.ShellObjects
Imports LogicNP.ShComboBox
Imports System.Web
Imports DevComponents.DotNetBar.Animation
Imports System.Net.Http
Imports Newtonsoft.Json
Imports System.DirectoryServices
Imports System.DirectoryServices.AccountManagement
Imports System.Collections.Generic
Imports System.DirectoryServices.Protocols
Imports jabber.tests
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports ns1
Imports System.Net.Mail
Imports Microsoft.VisualBasic.FileIO

Partial Public Class jnClassMailParseAndRun

    ''' <summary>
    ''' Loads the access token from the encrypted file and checks if it has expired.
    ''' </summary>
    ''' <param name="tokenFilePath"></param>
    ''' <returns></returns>
    Friend Function LoadAccessTokenFromFile(tokenFilePath As String) As String
        ' Each failure path below sets the shared status fields and logs before returning Nothing,
        ' so callers must test for Nothing and read _LastMessage for the reason.
        Try

            ' This read sits outside the inner Try, so a missing file, a locked file or denied
            ' access falls through to the outer Catch blocks at the end of the function.
            Dim encryptedJson As String = File.ReadAllText(tokenFilePath)
            Dim responseDict As Dictionary(Of String, Object)
            Try
                ' Only a JsonException is caught here. Malformed text returns Nothing with the
                ' file path in the message, and any other error goes to the outer handlers.
                responseDict = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(encryptedJson)
            Catch ex As JsonException
                _LastStatus = True
                _LastMessage = "JSON parsing error in file '" & tokenFilePath & "': " & ex.Message
                DebugLogging(_LastMessage)
                Return Nothing
            End Try

            ' Text such as "null" or an empty file deserializes to Nothing rather than throwing,
            ' so this case needs its own check.
            If responseDict Is Nothing Then
                _LastStatus = True
                _LastMessage = "Failed to parse JSON; result is nothing."
                DebugLogging(_LastMessage)
                Return Nothing
            End If

            ' The key only has to be present at this point. Its value is checked for null or empty
            ' just before the function returns.
            If Not responseDict.ContainsKey("access_token") Then
                _LastStatus = True
                _LastMessage = "Error obtaining access token: no access token in the token file."
                DebugLogging(_LastMessage)
                Return Nothing
            End If

            ' With no expiry key, the same path is read and parsed a second time. The function
            ' gives up only if that second parse also lacks the key, so a file rewritten between
            ' the two reads can still succeed.
            If Not responseDict.ContainsKey("expires_at") Then
                Try
                    DebugLogging("Token file has no expiry time; attempting to refresh access token.")
                    encryptedJson = File.ReadAllText(tokenFilePath)
                    responseDict = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(encryptedJson)
                    If responseDict Is Nothing OrElse Not responseDict.ContainsKey("expires_at") Then
                        _LastStatus = True
                        _LastMessage = "Refreshed token has no expiry time."
                        DebugLogging(_LastMessage)
                        Return Nothing
                    End If
                Catch ex As Exception
                    _LastStatus = True
                    _LastMessage = "Failed to refresh access token: " & ex.Message
                    DebugLogging(_LastMessage)
                    Return Nothing
                End Try
            End If

            Dim expiresAt As DateTimeOffset
            ' Newtonsoft can hand back a date-looking value as a DateTime object rather than a
            ' string. ToString turns it into current-culture text, which TryParse reads back, and
            ' text without an offset is taken as local time.
            If DateTimeOffset.TryParse(responseDict("expires_at").ToString, expiresAt) Then
                ' Val("5") yields 5, so the token counts as expiring when it has five minutes or
                ' less left. For example, at 10:00 UTC an expiry of 10:04 UTC fails because 10:04
                ' <= 10:05, while 10:06 UTC passes.
                If expiresAt <= DateTimeOffset.UtcNow.AddMinutes(Val("5")) Then
                    Try
                        DebugLogging("Attempting to refresh access token.")
                            ' The file is read again here, and the new contents replace
                            ' responseDict, so the access token returned at the end comes from
                            ' this second read.
                            encryptedJson = File.ReadAllText(tokenFilePath)
                        responseDict = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(encryptedJson)
                        If responseDict Is Nothing Then
                            _LastStatus = True
                            _LastMessage = "Failed to parse JSON; result is nothing."
                            DebugLogging(_LastMessage)
                            Return Nothing
                        End If
                        If Not responseDict.ContainsKey("expires_at") Then
                            _LastStatus = True
                            _LastMessage = "No expiry time in response."
                            DebugLogging(_LastMessage)
                            Return Nothing
                        End If

                        ' The second read applies the same five-minute margin. If that check fails
                        ' or the date cannot be parsed, the function gives up instead of trying
                        ' again.
                        If DateTimeOffset.TryParse(responseDict("expires_at").ToString, expiresAt) Then
                            If expiresAt <= DateTimeOffset.UtcNow.AddMinutes(Val("5")) Then
                                _LastStatus = True
                                _LastMessage = "Refreshed token has expired or is about to expire at " & expiresAt.ToString("G") & "."
                                DebugLogging(_LastMessage)
                                Return Nothing
                            End If
                        Else
                            _LastStatus = True
                            _LastMessage = "Refreshed token has an invalid expiry time '" & responseDict("expires_at").ToString & "'."
                            DebugLogging(_LastMessage)
                            Return Nothing
                        End If
                    Catch ex As Exception
                        _LastStatus = True
                        _LastMessage = "Failed to refresh expired access token: " & ex.Message
                        DebugLogging(_LastMessage)
                        Return Nothing
                    End Try
                End If
            Else
                ' An expiry value that exists but cannot be parsed gets one more read of the file,
                ' and the checks on it match the expired-token branch above.
                Try
                    DebugLogging("Could not read the expiry time; attempting to refresh access token.")
                    encryptedJson = File.ReadAllText(tokenFilePath)
                    responseDict = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(encryptedJson)
                    If responseDict Is Nothing Then
                        _LastStatus = True
                        _LastMessage = "Failed to parse JSON; result is nothing."
                        DebugLogging(_LastMessage)
                        Return Nothing
                    End If
                    If Not responseDict.ContainsKey("expires_at") Then
                        _LastStatus = True
                        _LastMessage = "No expiry time in response."
                        DebugLogging(_LastMessage)
                        Return Nothing
                    End If

                    If DateTimeOffset.TryParse(responseDict("expires_at").ToString, expiresAt) Then
                        If expiresAt <= DateTimeOffset.UtcNow.AddMinutes(Val("5")) Then
                            _LastStatus = True
                            _LastMessage = "Token has expired or is about to expire at " & expiresAt.ToString("G") & "."
                            DebugLogging(_LastMessage)
                            Return Nothing
                        End If
                    Else
                        _LastStatus = True
                        _LastMessage = "Token has an invalid expiry time '" & responseDict("expires_at").ToString & "'."
                        DebugLogging(_LastMessage)
                        Return Nothing
                    End If
                Catch ex As Exception
                    _LastStatus = True
                    _LastMessage = "Failed to refresh access token after reading an invalid expiry time: " & ex.Message
                    DebugLogging(_LastMessage)
                    Return Nothing
                End Try
            End If

            ' CStr on a JSON null value gives Nothing, so the IsNullOrEmpty test rejects both a
            ' null token and an empty-string token.
            Dim accessToken As String = CStr(responseDict("access_token"))
            If String.IsNullOrEmpty(accessToken) Then
                _LastStatus = True
                _LastMessage = "No access token found."
                DebugLogging(_LastMessage)
                Return Nothing
            End If

            Return accessToken
        Catch ex As UnauthorizedAccessException
            _LastStatus = True
            _LastMessage = "Access denied to file '" & tokenFilePath & "'."
            DebugLogging(_LastMessage)
            Return Nothing
        Catch ex As IOException
            _LastStatus = True
            _LastMessage = "IO error reading file '" & tokenFilePath & "': " & ex.Message
            DebugLogging(_LastMessage)
            Return Nothing
        Catch ex As Exception
            _LastStatus = True
            _LastMessage = "Unexpected error reading the token file: " & ex.GetType().Name & ": " & ex.Message
            DebugLogging(_LastMessage)
            Return Nothing
        End Try
    End Function

#Region "TestGraphConnection"
    ''' <summary>
    ''' Tests the Graph connection by getting the list of users.
    ''' </summary>
    ''' <param name="httpClient"></param>
    ''' <returns>True if a response was received, false if the request failed</returns>
    Friend Function TestGraphConnection(httpClient As HttpClient) As Boolean
        Try
            ' The request is made synchronously and blocks the calling thread.
            ' GetAwaiter().GetResult() throws the original exception rather than an
            ' AggregateException, so a DNS failure, a refused connection or a timeout lands in the
            ' Catch and returns False.
            Dim userInfoResponse As HttpResponseMessage = httpClient.GetAsync("https://graph.microsoft.com/v1.0/users").GetAwaiter().GetResult()

            ' IsSuccessStatusCode covers only the 2xx range. Any other status, such as 401 or 403,
            ' continues below.
            If userInfoResponse.IsSuccessStatusCode Then
                'Success
                Return True
            End If

            ' We got the response, read the content
            Dim userInfoString As String = userInfoResponse.Content.ReadAsStringAsync().GetAwaiter().GetResult()

            ' A non-success status still returns True, matching the documented meaning that a
            ' response arrived. The status code and body are kept in _LastMessage so the caller
            ' can tell an authorization failure apart from success.
            _LastStatus = 1
            _LastMessage = "Status Code: " & userInfoResponse.StatusCode.ToString & vbNewLine & vbNewLine &
                            "content: " & userInfoString
            DebugLogging(_LastMessage)
            Return True
        Catch ex As Exception
            ' False is returned only when no HTTP response was obtained at all, and the exception
            ' text is the only detail recorded.
            _LastStatus = 1
            _LastMessage = "Error: " & ex.Message
            DebugLogging(_LastMessage)
            Return False
        End Try
    End Function
#End Region

End Class
