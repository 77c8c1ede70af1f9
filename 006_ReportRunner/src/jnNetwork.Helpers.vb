' The rest of jnNetwork: the helpers jnNetwork.vb calls (its debug log, its waits, its registry key under the
' program's key, the Chilkat unlocks, the machine facts of clsNetwork), and the mail session its callers send through
' (objMailMan).
Imports Microsoft.Win32

Partial Module jnNetwork

    ''' <summary>The mail session the report mail sender (jnMail.ChilkatSmtp.vb, Chilkat_SMTP) sends through; ResetMailMan gives it a new
    ''' one after each send.</summary>
    Friend objMailMan As New Chilkat.MailMan

    Friend Sub ResetMailMan()
        objMailMan.Dispose()
        objMailMan = New Chilkat.MailMan
    End Sub

    Private Const bBoolFail As Boolean = False
    Private Const KEY_READ As Integer = &H20019
    Private Const HKEY_CURRENT_USER As String = "HKEY_CURRENT_USER"
    Private Const STR_TWITTER_ACCESS_TOKEN_KEY As String = "oauth_token"
    Private Const STR_TWITTER_ACCESS_TOKEN_SECRET_KEY As String = "oauth_token_secret"

    ''' <summary>The program's key under the current user's registry.</summary>
    Private Function jnGetRegistryRoot() As String
        Return "Software\Report Runner"
    End Function

    ''' <summary>A value of a key of the current user's registry; the default when there is none.</summary>
    Private Function jnGetRegistryValue(intAccess As Integer, strKey As String, strValueName As String, strDefault As String) As String
        Using oKey As RegistryKey = Registry.CurrentUser.OpenSubKey(strKey)
            If oKey Is Nothing Then Return strDefault
            Return Convert.ToString(oKey.GetValue(strValueName, strDefault))
        End Using
    End Function

    Private Sub jnCreateRegistryKey(strHive As String, strKey As String)
        Registry.CurrentUser.CreateSubKey(strKey).Dispose()
    End Sub

    Private Sub jnSetKeyDefaultValue(strKey As String, strValue As String)
        Using oKey As RegistryKey = Registry.CurrentUser.CreateSubKey(strKey)
            oKey.SetValue("", strValue)
        End Using
    End Sub

    ''' <summary>Waits the given seconds; with bShowWait the wait lets window messages run.</summary>
    Private Sub jnUtilityWait(intSeconds As Integer, bShowWait As Boolean)
        If bShowWait Then jnWait(intSeconds) Else System.Threading.Thread.Sleep(intSeconds * 1000)
    End Sub

    Private Function IsFileExistsNet4(strFileName As String) As Boolean
        Return IO.File.Exists(strFileName)
    End Function

    Private Function jnIsBlank(strIn As String) As Boolean
        Return Trim(strIn) = ""
    End Function

    ''' <summary>The server's address as the FTP and SFTP uploads connect to it (trimmed).</summary>
    Private Function jnGetServerIPAddress(strServer As String) As String
        Return Trim(strServer)
    End Function

    ' The Chilkat unlocks of the FTP, SFTP and HTTP objects: the library's unlock with the program's code.
    Private Function ckFTP2_UnlockBundle(oFtp As Chilkat.Ftp2, strUnlockCode As String) As Boolean
        Return New Chilkat.Global().UnlockBundle(strUnlockCode)
    End Function

    Private Function jnCHKSFTPUnlock(oSFtp As Chilkat.SFtp, strUnlockCode As String) As Boolean
        Return New Chilkat.Global().UnlockBundle(strUnlockCode)
    End Function

    Private Function ckHTTP_UnlockBundle(oHttp As Chilkat.Http, strUnlockCode As String) As Boolean
        Return oHttp.UnlockComponent(strUnlockCode)
    End Function

    Private NotInheritable Class UtilityM
        Friend Shared Sub ShowDebugInfo(strMessage As String)
            jnLog("jnNetwork: " & strMessage)
        End Sub
    End Class

    ''' <summary>The machine facts and the one-host upload jnNetwork hands on to.</summary>
    Private NotInheritable Class clsNetwork
        Friend Shared Function jnGetComputerName() As String
            Return Environment.MachineName
        End Function

        Friend Shared Function jnGetEnvironmentVariable(strName As String) As String
            Return Environment.GetEnvironmentVariable(strName)
        End Function

        Friend Shared Function jnIsRunningTerminalServer() As Boolean
            Return SystemInformation.TerminalServerSession
        End Function

        ''' <summary>Uploads the file by passive FTP with the password kept for that host; True when it was sent.</summary>
        Friend Shared Function ChilkatFTP2_Upload(strServer As String, strID As String, strPassword As String, strDirectory As String, strLocalFileName As String, strServerFileName As String, strHostPassword As String, strRealOrTest As String) As Boolean
            Dim oFtp As New Chilkat.Ftp2 With {.Hostname = strServer, .Username = strID, .Password = If(strHostPassword <> "", strHostPassword, strPassword), .Passive = True}
            If Not oFtp.Connect() Then Return False
            Try
                If strDirectory <> "" AndAlso Not oFtp.ChangeRemoteDir(strDirectory) Then Return False
                Return oFtp.PutFile(strLocalFileName, strServerFileName)
            Finally
                oFtp.Disconnect()
            End Try
        End Function
    End Class

End Module
