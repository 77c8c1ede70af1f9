' Stand-in for the Chilkat library: MailMan (SMTP and POP3) and Imap, with the members the suite calls.
' The protocols are MailKit's; the server's certificate is not checked, as the library's default leaves it.
Imports System.Net
Imports MailKit
Imports MailKit.Net.Imap
Imports MailKit.Net.Pop3
Imports MailKit.Net.Smtp
Imports MailKit.Security

Namespace Chilkat

    Friend Module MailConnections
        ''' <summary>Connects the client to host:port, TLS from the start or by STARTTLS as asked, and logs the dialogue.</summary>
        Public Sub Open(ByVal client As MailService, ByVal host As String, ByVal port As Integer, ByVal ssl As Boolean, ByVal startTls As Boolean,
                        ByVal timeoutSeconds As Integer, ByVal log As LastError)
            client.ServerCertificateValidationCallback = Function(sender, certificate, chain, errors) True
            If timeoutSeconds > 0 Then client.Timeout = timeoutSeconds * 1000
            Dim options As SecureSocketOptions = If(ssl, SecureSocketOptions.SslOnConnect, If(startTls, SecureSocketOptions.StartTls, SecureSocketOptions.None))
            log.Add("Connecting to " & host & ":" & port.ToString() & " (" & options.ToString() & ")")
            client.Connect(host, port, options)
        End Sub

        ''' <summary>Signs in: XOAUTH2 with a token, the named SASL mechanism, or the best that the server offers.</summary>
        Public Sub SignIn(ByVal client As MailService, ByVal user As String, ByVal password As String, ByVal method As String, ByVal oauth2Token As String)
            Dim credential As New NetworkCredential(user, password)
            If Not String.IsNullOrEmpty(oauth2Token) Then
                client.Authenticate(New SaslMechanismOAuth2(user, oauth2Token))
                Return
            End If
            Dim mechanism As SaslMechanism = Nothing
            If Not String.IsNullOrEmpty(method) AndAlso Not (TypeOf client Is ImapClient AndAlso method.ToUpperInvariant() = "LOGIN") Then
                mechanism = SaslMechanism.Create(method.ToUpperInvariant(), credential)
            End If
            If mechanism IsNot Nothing Then
                client.Authenticate(mechanism)
            Else
                client.Authenticate(credential)
            End If
        End Sub

        ''' <summary>The commands and replies of the session, without the lines of the message itself.</summary>
        Public Function Dialogue(ByVal stream As System.IO.MemoryStream) As String
            Dim result As New System.Text.StringBuilder()
            Dim inData As Boolean = False
            For Each line As String In System.Text.Encoding.UTF8.GetString(stream.ToArray()).Split({vbCrLf, vbLf}, StringSplitOptions.None)
                If inData AndAlso line.StartsWith("C: ") AndAlso line <> "C: ." Then Continue For
                inData = line.StartsWith("S: 354")
                result.AppendLine(line)
            Next
            Return result.ToString()
        End Function
    End Module

    Public Class MailMan
        Private ReadOnly _log As New LastError()
        Private _smtp As SmtpClient
        Private _smtpDialogue As System.IO.MemoryStream
        Private _pop As Pop3Client
        Private _popLoggedIn As Boolean
        Private ReadOnly _popDeleted As New List(Of Integer)

        Public Property SmtpHost As String = ""
        Public Property SmtpPort As Integer = 25
        Public Property SmtpUsername As String = ""
        Public Property SmtpPassword As String = ""
        Public Property SmtpSsl As Boolean
        Public Property StartTLS As Boolean
        ' "LOGIN", "PLAIN", "CRAM-MD5" ..., "NONE" for no sign-in; empty: the best that the server offers.
        Public Property SmtpAuthMethod As String = ""
        Public Property OAuth2AccessToken As String = ""
        ' With AutoFix, port 465 always means TLS from the start and port 587 STARTTLS.
        Public Property AutoFix As Boolean = True
        ' Seconds.
        Public Property ConnectTimeout As Integer = 30
        Public Property ReadTimeout As Integer = 30
        ' "TLS 1.0" ... "TLS 1.3"; anything else leaves the choice to the framework.
        Public Property SslProtocol As String = "default"
        ' Kept for the caller; the framework chooses the ciphers.
        Public Property SslAllowedCiphers As String = ""
        ' The SMTP dialogue of each send is appended to this file.
        Public Property DebugLogFilePath As String = ""
        ''' <summary>
        ''' This stub ignores the property. In Chilkat it adds more detail to LastErrorText.
        ''' </summary>
        Public Property VerboseLogging As Boolean

        Public Property MailHost As String = ""
        Public Property MailPort As Integer = 110
        Public Property PopSsl As Boolean
        Public Property PopUsername As String = ""
        Public Property PopPassword As String = ""

        Public Property SmtpFailReason As String = ""
        Public Property LastSmtpStatus As Integer
        Public Property LastSmtpStatusMsg As String = ""

        Public ReadOnly Property LastErrorText As String
            Get
                Return _log.Text
            End Get
        End Property

        ''' <summary>
        ''' Any code is accepted and true is always returned. Chilkat checks the code, and an
        ''' unrecognized code fails once the trial period has expired.
        ''' </summary>
        Public Function UnlockComponent(ByVal unlockCode As String) As Boolean
            _log.Begin("UnlockComponent")
            _log.Add("Unlocked in trial mode; this stand-in holds no licence of its own.")
            Return True
        End Function

        Public Function RenderToMime(ByVal email As Email) As String
            _log.Begin("RenderToMime")
            Try
                Return email.ToMime().ToString()
            Catch ex As Exception
                _log.Fail(ex)
                Return Nothing
            End Try
        End Function

        ''' <summary>Sends the mail; the connection stays open for the next send until CloseSmtpConnection.</summary>
        Public Function SendEmail(ByVal email As Email) As Boolean
            _log.Begin("SendEmail")
            SmtpFailReason = ""
            Try
                If email.Recipients = 0 Then
                    SmtpFailReason = "NoRecipients"
                    Return _log.Fail("The mail has no recipients.")
                End If
                Dim message As MimeKit.MimeMessage = email.ToMime()
                If Not OpenSmtp() Then Return False
                LastSmtpStatusMsg = _smtp.Send(message)
                ' 250 is set without reading the server's final reply code. Chilkat records the
                ' status the server actually sent.
                LastSmtpStatus = 250
                SmtpFailReason = "Success"
                _log.Add("Sent: " & LastSmtpStatusMsg)
                Return True
            Catch ex As SmtpCommandException
                LastSmtpStatus = CInt(ex.StatusCode)
                LastSmtpStatusMsg = ex.Message
                Select Case ex.ErrorCode
                    Case SmtpErrorCode.SenderNotAccepted : SmtpFailReason = "FromFailure"
                    Case SmtpErrorCode.RecipientNotAccepted : SmtpFailReason = "ToFailure"
                    Case SmtpErrorCode.MessageNotAccepted : SmtpFailReason = "DataFailure"
                    Case Else : SmtpFailReason = "Failed"
                End Select
                Return FailSmtp(ex)
            Catch ex As Exception
                If SmtpFailReason = "" Then SmtpFailReason = If(TypeOf ex Is TimeoutException, "Timeout", "Failed")
                Return FailSmtp(ex)
            Finally
                If _smtpDialogue IsNot Nothing Then
                    Dim text As String = Dialogue(_smtpDialogue)
                    _smtpDialogue.SetLength(0)
                    _log.Add("Session:" & vbCrLf & text)
                    If DebugLogFilePath <> "" Then
                        Try
                            System.IO.File.AppendAllText(DebugLogFilePath, text)
                        Catch ex As Exception
                            _log.Add("The debug log could not be written: " & ex.Message)
                        End Try
                    End If
                End If
            End Try
        End Function

        Private Function FailSmtp(ByVal ex As Exception) As Boolean
            CloseSmtpConnection()
            Return _log.Fail(ex)
        End Function

        Private Function OpenSmtp() As Boolean
            If _smtp IsNot Nothing AndAlso _smtp.IsConnected Then Return True
            _smtpDialogue = New System.IO.MemoryStream()
            _smtp = New SmtpClient(New ProtocolLogger(_smtpDialogue, True))
            ' Only the bare names TLS 1.0 to TLS 1.3 pin a version. Chilkat's "or higher" values,
            ' such as "TLS 1.2 or higher", reach no case and fall back to the framework's default.
            Select Case If(SslProtocol, "").Replace(" ", "").ToUpperInvariant()
                Case "TLS1.0" : _smtp.SslProtocols = System.Security.Authentication.SslProtocols.Tls
                Case "TLS1.1" : _smtp.SslProtocols = System.Security.Authentication.SslProtocols.Tls11
                Case "TLS1.2" : _smtp.SslProtocols = System.Security.Authentication.SslProtocols.Tls12
                Case "TLS1.3" : _smtp.SslProtocols = CType(12288, System.Security.Authentication.SslProtocols)
            End Select
            Dim ssl As Boolean = SmtpSsl OrElse (AutoFix AndAlso SmtpPort = 465)
            Dim tls As Boolean = Not ssl AndAlso (StartTLS OrElse (AutoFix AndAlso SmtpPort = 587))
            Try
                Open(_smtp, SmtpHost, SmtpPort, ssl, tls, ConnectTimeout, _log)
            Catch ex As Exception
                SmtpFailReason = If(TypeOf ex Is TimeoutException, "Timeout", "ConnectFailed")
                Throw
            End Try
            ' After connecting, one timeout covers every command: the larger of the two settings.
            ' Chilkat instead applies ReadTimeout alone to waiting for each reply.
            _smtp.Timeout = Math.Max(ConnectTimeout, ReadTimeout) * 1000
            Dim method As String = If(SmtpAuthMethod, "").ToUpperInvariant()
            If SmtpUsername <> "" AndAlso method <> "NONE" AndAlso _smtp.Capabilities.HasFlag(SmtpCapabilities.Authentication) Then
                Try
                    SignIn(_smtp, SmtpUsername, SmtpPassword, method, OAuth2AccessToken)
                    _log.Add("Signed in as " & SmtpUsername)
                Catch ex As Exception
                    SmtpFailReason = "AuthFailure"
                    Throw
                End Try
            ElseIf SmtpUsername <> "" Then
                _log.Add("No sign-in: " & If(method = "NONE", "SmtpAuthMethod is NONE", "the server offers none"))
            End If
            Return True
        End Function

        Public Function CloseSmtpConnection() As Boolean
            Try
                If _smtp IsNot Nothing AndAlso _smtp.IsConnected Then _smtp.Disconnect(True)
            Catch ex As Exception
            End Try
            If _smtp IsNot Nothing Then _smtp.Dispose()
            _smtp = Nothing
            Return True
        End Function

        ' ---- POP3: one session, opened by the first call that needs it and closed by Pop3EndSession ----

        Private Function OpenPop(ByVal login As Boolean) As Boolean
            If _pop Is Nothing OrElse Not _pop.IsConnected Then
                _pop = New Pop3Client()
                _popLoggedIn = False
                _popDeleted.Clear()
                Open(_pop, MailHost, MailPort, PopSsl, False, ConnectTimeout, _log)
            End If
            If login AndAlso Not _popLoggedIn Then
                SignIn(_pop, PopUsername, PopPassword, "", "")
                _popLoggedIn = True
                _log.Add("Signed in as " & PopUsername)
            End If
            Return True
        End Function

        Public Function VerifyPopConnection() As Boolean
            _log.Begin("VerifyPopConnection")
            Try
                Return OpenPop(False)
            Catch ex As Exception
                Return _log.Fail(ex)
            End Try
        End Function

        Public Function VerifyPopLogin() As Boolean
            _log.Begin("VerifyPopLogin")
            Try
                Return OpenPop(True)
            Catch ex As Exception
                Return _log.Fail(ex)
            End Try
        End Function

        ''' <summary>The number of messages in the mailbox; -1 on failure.</summary>
        Public Function GetMailboxCount() As Integer
            _log.Begin("GetMailboxCount")
            Try
                OpenPop(True)
                Return _pop.Count
            Catch ex As Exception
                _log.Fail(ex)
                Return -1
            End Try
        End Function

        ''' <summary>Reads every message, leaving them on the server; Nothing on failure.</summary>
        Public Function CopyMail() As EmailBundle
            _log.Begin("CopyMail")
            Try
                OpenPop(True)
                Dim bundle As New EmailBundle()
                Dim uids As IList(Of String) = If(_pop.Capabilities.HasFlag(Pop3Capabilities.UIDL), _pop.GetMessageUids(), Nothing)
                For i As Integer = 0 To _pop.Count - 1
                    bundle.Items.Add(New Email(_pop.GetMessage(i), If(uids IsNot Nothing, uids(i), "")))
                Next
                _log.Add("Read " & bundle.MessageCount.ToString() & " messages")
                Return bundle
            Catch ex As Exception
                _log.Fail(ex)
                Return Nothing
            End Try
        End Function

        ''' <summary>Marks the message for deletion; the server deletes it when Pop3EndSession ends the session.</summary>
        Public Function DeleteByUidl(ByVal uidl As String) As Boolean
            _log.Begin("DeleteByUidl")
            Try
                OpenPop(True)
                Dim index As Integer = _pop.GetMessageUids().IndexOf(uidl)
                If index < 0 Then Return _log.Fail("No message has the UIDL " & uidl)
                _pop.DeleteMessage(index)
                Return True
            Catch ex As Exception
                Return _log.Fail(ex)
            End Try
        End Function

        Public Function Pop3EndSession() As Boolean
            _log.Begin("Pop3EndSession")
            Try
                If _pop IsNot Nothing AndAlso _pop.IsConnected Then _pop.Disconnect(True)
                Return True
            Catch ex As Exception
                Return _log.Fail(ex)
            Finally
                If _pop IsNot Nothing Then _pop.Dispose()
                _pop = Nothing
            End Try
        End Function

        Public Sub Dispose()
            CloseSmtpConnection()
            Pop3EndSession()
        End Sub
    End Class

    Public Class Imap
        Private ReadOnly _log As New LastError()
        Private _client As ImapClient

        Public Property Port As Integer = 143
        Public Property Ssl As Boolean
        Public Property StartTls As Boolean
        ' "LOGIN" (the IMAP LOGIN command), "XOAUTH2" (the password is the access token), or a SASL mechanism name.
        Public Property AuthMethod As String = "LOGIN"

        Public ReadOnly Property LastErrorText As String
            Get
                Return _log.Text
            End Get
        End Property

        ''' <summary>
        ''' Any code is accepted here. The real library's unlock check is skipped.
        ''' </summary>
        Public Function UnlockComponent(ByVal unlockCode As String) As Boolean
            _log.Begin("UnlockComponent")
            _log.Add("Unlocked in trial mode; this stand-in holds no licence of its own.")
            Return True
        End Function

        Public Function Connect(ByVal domainName As String) As Boolean
            _log.Begin("Connect")
            Try
                _client = New ImapClient()
                ' The connect timeout is fixed at 30 seconds. Chilkat's Imap takes it from its own
                ' ConnectTimeout property, which this stub lacks.
                Open(_client, domainName, Port, Ssl, StartTls, 30, _log)
                Return True
            Catch ex As Exception
                Return _log.Fail(ex)
            End Try
        End Function

        Public Function Login(ByVal userName As String, ByVal password As String) As Boolean
            _log.Begin("Login")
            Try
                If String.Equals(AuthMethod, "XOAUTH2", StringComparison.OrdinalIgnoreCase) Then
                    SignIn(_client, userName, "", "", password)
                Else
                    SignIn(_client, userName, password, AuthMethod, "")
                End If
                _log.Add("Signed in as " & userName)
                Return True
            Catch ex As Exception
                Return _log.Fail(ex)
            End Try
        End Function

        ''' <summary>Stores the mail, marked as seen, in the mailbox.</summary>
        Public Function AppendMail(ByVal mailbox As String, ByVal email As Email) As Boolean
            _log.Begin("AppendMail")
            Try
                Dim folder As IMailFolder = _client.GetFolder(mailbox)
                folder.Append(New AppendRequest(email.ToMime(), MessageFlags.Seen))
                _log.Add("Appended to " & mailbox)
                Return True
            Catch ex As Exception
                Return _log.Fail(ex)
            End Try
        End Function

        Public Function Disconnect() As Boolean
            _log.Begin("Disconnect")
            Try
                If _client IsNot Nothing AndAlso _client.IsConnected Then _client.Disconnect(True)
                Return True
            Catch ex As Exception
                Return _log.Fail(ex)
            Finally
                If _client IsNot Nothing Then _client.Dispose()
                _client = Nothing
            End Try
        End Function
    End Class

End Namespace
