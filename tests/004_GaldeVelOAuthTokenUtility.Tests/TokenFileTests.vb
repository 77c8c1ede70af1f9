Imports System.IO
Imports GaldeVel_OAuth_Token_Utility
Imports Newtonsoft.Json
Imports Xunit

' The MSAL token class on JSON token files that the tests write. The sign-in service is not rebuilt, so
' no test reaches it: each stops at the token file, the Windows user check or the empty account cache.
Public Class TokenFileTests
    ''' <summary>
    ''' The id is only handed to the constructor; no test reaches a sign-in.
    ''' </summary>
    Private Const ClientId As String = "0b8e3a4c-9f5d-4c2e-8d37-1a2b3c4d5e6f"
    Private ReadOnly _folder As String = NewFolder()

    ''' <summary>
    ''' Every call writes the same token.json in the instance's folder, overwriting any earlier one.
    ''' </summary>
    Private Function WriteTokenFile(ByVal values As Dictionary(Of String, String)) As String
        Dim file As String = Path.Combine(_folder, "token.json")
        IO.File.WriteAllText(file, JsonConvert.SerializeObject(values))
        Return file
    End Function

    Private Function TokenValues(ByVal expiresOn As DateTimeOffset) As Dictionary(Of String, String)
        ' The expiry is a UTC time with milliseconds and a literal Z, because the offset of UtcNow
        ' is zero; tests change only the expiry and add or remove keys.
        Return New Dictionary(Of String, String) From {{"access_token", "at-1"}, {"expires_on", expiresOn.ToString("yyyy-MM-dd HH:mm:ss.fffZ")}, {"UserName", "uid.tid"}}
    End Function

    <Fact>
    Public Async Function CreateToken_WithoutABrowserReportsWhyAndWritesNoTokenFile() As Task
        Dim file As String = Path.Combine(_folder, "new.json")
        ' A free port for the redirect address avoids clashing with another listener.
        Using k As New kkClassTokens(ClientId, "common", "http://localhost:" & FreePort(), "User.Read", file, "Group1")
            Assert.False(Await k.kkCreateToken())
            ' Mono starts no browser for the sign-in page; MSAL's failure reaches _LastError.
            Assert.Equal(TokenError.UnknownAuthException, GetField(k, "_LastErrorCode"))
            Assert.Contains("Win32Exception", CStr(GetField(k, "_LastError")))
            Assert.Equal("", GetField(k, "_LastValue"))
        End Using
        ' The failed creation leaves no file behind.
        Assert.False(IO.File.Exists(file))
    End Function

    <Fact>
    Public Async Function GetAccessToken_UsesTheTokenFileWhileItIsGood() As Task
        ' With an hour left, the file's token is used as it is and comes back in _LastValue.
        Using k As New kkClassTokens(ClientId, "common", "http://localhost", "User.Read", WriteTokenFile(TokenValues(DateTimeOffset.UtcNow.AddHours(1))), "Group1")
            Assert.True(Await k.GetAccessTokenFromEXEAsync(), CStr(GetField(k, "_LastError")))
            Assert.Equal("at-1", GetField(k, "_LastValue"))
        End Using
    End Function

    <Fact>
    Public Async Function GetAccessToken_TriesToRenewATokenEndingWithinFiveMinutesAndFailsWithoutACachedAccount() As Task
        ' Four minutes falls inside the five-minute margin, so a renewal is tried; with an empty
        ' account cache it fails and the file is left as it was.
        Dim file As String = WriteTokenFile(TokenValues(DateTimeOffset.UtcNow.AddMinutes(4)))
        Dim before As String = IO.File.ReadAllText(file)
        Using k As New kkClassTokens(ClientId, "common", "http://localhost", "User.Read", file, "Group1")
            Assert.False(Await k.GetAccessTokenFromEXEAsync())
            ' The renewal looked for the file's account in the (empty) MSAL cache.
            Assert.Equal(TokenError.AuthenticatingUserNonExistent, GetField(k, "_LastErrorCode"))
            Assert.Equal("", GetField(k, "_LastValue"))
        End Using
        Assert.Equal(before, IO.File.ReadAllText(file))
    End Function

    <Fact>
    Public Async Function GetAccessToken_RefusesATokenFileWithoutExpiry() As Task
        Dim values As Dictionary(Of String, String) = TokenValues(DateTimeOffset.UtcNow.AddHours(1))
        ' Without expires_on, the file is refused even though its access token is present.
        values.Remove("expires_on")
        Using k As New kkClassTokens(ClientId, "common", "http://localhost", "User.Read", WriteTokenFile(values), "Group1")
            Assert.False(Await k.GetAccessTokenFromEXEAsync())
            Assert.Equal(TokenError.JSONContainerMissingTokenExpires, GetField(k, "_LastErrorCode"))
        End Using
    End Function

    <Fact>
    Public Async Function RefreshToken_RefusesTheTokenFileOfAnotherWindowsUser() As Task
        ' The token expired a minute ago, so a refresh is due, but the file names another Windows
        ' user and the refresh stops before renewing.
        Dim values As Dictionary(Of String, String) = TokenValues(DateTimeOffset.UtcNow.AddMinutes(-1))
        values("WindowsUser") = "OTHERPC\someone"
        Using k As New kkClassTokens(ClientId, "common", "http://localhost", "User.Read", WriteTokenFile(values), "Group1")
            Assert.False(Await k.kkRefreshToken())
            Assert.Equal(TokenError.TokenUserMismatch, GetField(k, "_LastErrorCode"))
        End Using
    End Function

    <Fact>
    Public Async Function RefreshToken_NeedsItsTokenFile() As Task
        ' A path in the folder that is never written.
        Using k As New kkClassTokens(ClientId, "common", "http://localhost", "User.Read", Path.Combine(_folder, "none.json"), "Group1")
            Assert.False(Await k.kkRefreshToken())
            Assert.Equal(TokenError.JSONTokenFileDoesNotExist, GetField(k, "_LastErrorCode"))
        End Using
    End Function
End Class
