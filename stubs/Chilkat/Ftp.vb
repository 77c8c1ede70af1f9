' Stand-in for the Chilkat library: Ftp2 (on FluentFTP), SFtp and SshKey (on SSH.NET), with the members
' the suite calls.
Imports FluentFTP
Imports Renci.SshNet

Namespace Chilkat

    ''' <summary>
    ''' Ftp2 creates its FluentFTP client in Connect, and ChangeRemoteDir and PutFile use that
    ''' client, so they need Connect to have run first. SshKey reads key text into an SSH.NET
    ''' PrivateKeyFile, and SFtp.AuthenticatePk takes that key through the Friend Key field.
    ''' SFtp.Connect stores the host and port that AuthenticatePw or AuthenticatePk then use. On
    ''' failure, each method writes to its LastError and returns False.
    ''' </summary>
    Public Class Ftp2
        Private ReadOnly _log As New LastError()
        Private _client As FtpClient

        Public Event OnFtpPercentDone(ByVal sender As Object, ByVal args As PercentDoneEventArgs)

        Public Property Hostname As String = ""
        Public Property Username As String = ""
        Public Property Password As String = ""
        Public Property Passive As Boolean = True

        Public ReadOnly Property LastErrorText As String
            Get
                Return _log.Text
            End Get
        End Property

        Public Function Connect() As Boolean
            _log.Begin("Connect")
            Try
                _client = New FtpClient(Hostname, Username, Password)
                _client.Config.DataConnectionType = If(Passive, FtpDataConnectionType.AutoPassive, FtpDataConnectionType.AutoActive)
                _client.Connect()
                _log.Add("Connected to " & Hostname & " as " & Username)
                Return True
            Catch ex As Exception
                Return _log.Fail(ex)
            End Try
        End Function

        Public Function ChangeRemoteDir(ByVal remoteDirPath As String) As Boolean
            _log.Begin("ChangeRemoteDir")
            Try
                _client.SetWorkingDirectory(remoteDirPath)
                Return True
            Catch ex As Exception
                Return _log.Fail(ex)
            End Try
        End Function

        Public Function PutFile(ByVal localFilePath As String, ByVal remoteFilePath As String) As Boolean
            _log.Begin("PutFile")
            Try
                Dim status As FtpStatus = _client.UploadFile(localFilePath, remoteFilePath, FtpRemoteExists.Overwrite, False, FtpVerify.None,
                    Sub(p As FtpProgress) RaiseEvent OnFtpPercentDone(Me, New PercentDoneEventArgs(CInt(Math.Max(0, p.Progress)))))
                If status = FtpStatus.Failed Then Return _log.Fail("The upload of " & localFilePath & " failed.")
                Return True
            Catch ex As Exception
                Return _log.Fail(ex)
            End Try
        End Function

        Public Function Disconnect() As Boolean
            _log.Begin("Disconnect")
            Try
                If _client IsNot Nothing Then
                    _client.Disconnect()
                    _client.Dispose()
                End If
                _client = Nothing
                Return True
            Catch ex As Exception
                Return _log.Fail(ex)
            End Try
        End Function
    End Class

    Public Class SshKey
        Private ReadOnly _log As New LastError()
        Friend Key As PrivateKeyFile

        Public Property Password As String = ""
        Public Property LastMethodSuccess As Boolean

        Public ReadOnly Property LastErrorText As String
            Get
                Return _log.Text
            End Get
        End Property

        ''' <summary>The text of the key file.</summary>
        Public Function LoadText(ByVal filename As String) As String
            _log.Begin("LoadText")
            Try
                Dim text As String = System.IO.File.ReadAllText(filename)
                LastMethodSuccess = True
                Return text
            Catch ex As Exception
                LastMethodSuccess = _log.Fail(ex)
                Return Nothing
            End Try
        End Function

        Public Function FromPuttyPrivateKey(ByVal keyStr As String) As Boolean
            _log.Begin("FromPuttyPrivateKey")
            If Not If(keyStr, "").TrimStart().StartsWith("PuTTY-User-Key-File") Then Return _log.Fail("The text is not a PuTTY private key.")
            Return Load(keyStr)
        End Function

        Public Function FromOpenSshPrivateKey(ByVal keyStr As String) As Boolean
            _log.Begin("FromOpenSshPrivateKey")
            If Not If(keyStr, "").TrimStart().StartsWith("-----BEGIN") Then Return _log.Fail("The text is not an OpenSSH private key.")
            Return Load(keyStr)
        End Function

        Private Function Load(ByVal keyStr As String) As Boolean
            Try
                Using stream As New System.IO.MemoryStream(System.Text.Encoding.ASCII.GetBytes(keyStr))
                    Key = If(String.IsNullOrEmpty(Password), New PrivateKeyFile(stream), New PrivateKeyFile(stream, Password))
                End Using
                Return True
            Catch ex As Exception
                Return _log.Fail(ex)
            End Try
        End Function
    End Class

    ''' <summary>SFTP: Connect checks that the host answers, an Authenticate call opens the SSH session.</summary>
    Public Class SFtp
        Private ReadOnly _log As New LastError()
        Private _host As String = ""
        Private _port As Integer = 22
        Private _client As SftpClient

        Public ReadOnly Property LastErrorText As String
            Get
                Return _log.Text
            End Get
        End Property

        Public Function Connect(ByVal domainName As String, ByVal port As Integer) As Boolean
            _log.Begin("Connect")
            Try
                Using probe As New Net.Sockets.TcpClient()
                    probe.Connect(domainName, port)
                End Using
                _host = domainName
                _port = port
                _log.Add("Connected to " & domainName & ":" & port.ToString())
                Return True
            Catch ex As Exception
                Return _log.Fail(ex)
            End Try
        End Function

        Public Function AuthenticatePw(ByVal login As String, ByVal password As String) As Boolean
            _log.Begin("AuthenticatePw")
            Return Open(New SftpClient(_host, _port, login, password))
        End Function

        Public Function AuthenticatePk(ByVal username As String, ByVal privateKey As SshKey) As Boolean
            _log.Begin("AuthenticatePk")
            If privateKey.Key Is Nothing Then Return _log.Fail("The key holds no private key.")
            Return Open(New SftpClient(_host, _port, username, privateKey.Key))
        End Function

        Private Function Open(ByVal client As SftpClient) As Boolean
            Try
                client.Connect()
                _client = client
                Return True
            Catch ex As Exception
                client.Dispose()
                Return _log.Fail(ex)
            End Try
        End Function

        Public Function InitializeSftp() As Boolean
            _log.Begin("InitializeSftp")
            ' This only checks that an authenticated client is still connected. Chilkat's
            ' InitializeSftp starts the SFTP subsystem and must succeed before file calls. Here
            ' UploadFileByName uses the client directly and works without this call.
            If _client Is Nothing OrElse Not _client.IsConnected Then Return _log.Fail("Not signed in.")
            Return True
        End Function

        Public Function UploadFileByName(ByVal remoteFilePath As String, ByVal localFilePath As String) As Boolean
            _log.Begin("UploadFileByName")
            Try
                Using input As System.IO.FileStream = System.IO.File.OpenRead(localFilePath)
                    _client.UploadFile(input, remoteFilePath, True)
                End Using
                Return True
            Catch ex As Exception
                Return _log.Fail(ex)
            End Try
        End Function

        Public Sub Disconnect()
            If _client IsNot Nothing Then
                If _client.IsConnected Then _client.Disconnect()
                _client.Dispose()
            End If
            _client = Nothing
        End Sub
    End Class

End Namespace
