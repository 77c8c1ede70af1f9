Imports System.IO
Imports System.Net
Imports System.Text
Imports GaldeVel_OAuth_Token_Utility
Imports Newtonsoft.Json.Linq
Imports Xunit

' The OAuth2 flow of kkClassChilkatTokens for one provider group of its config INI, against the OAuth2
' stand-in (stubs/OAuth2Server) on 127.0.0.1. The token file and Tokens.INI sit beside the config INI.
Public Class OAuth2FlowTests
    Implements IDisposable

    ''' <summary>
    ''' The same id and secret go to the server and to the config, so grants made with them are
    ''' accepted; writing another secret into the config makes the server refuse.
    ''' </summary>
    Private Const ClientId As String = "client-004"
    Private Const ClientSecret As String = "s3cret/004"
    ''' <summary>
    ''' Each test instance gets a fresh temporary folder, so INI and token files never carry over
    ''' between tests.
    ''' </summary>
    Private ReadOnly _folder As String = NewFolder()
    Private ReadOnly _server As OAuth2Server.OAuth2Server
    Private ReadOnly _iniFile As String
    Private ReadOnly _jsonFile As String
    ''' <summary>
    ''' This port is for the utility's redirect listener and is written into the config as
    ''' LocalHostPort; the server gets a separate free port in the constructor.
    ''' </summary>
    Private ReadOnly _listenPort As Integer = FreePort()

    Public Sub New()
        ' The server must exist before WriteConfig, which takes both endpoints from its BaseUrl.
        _server = New OAuth2Server.OAuth2Server(FreePort(), ClientId, ClientSecret)
        _server.Start()
        _iniFile = Path.Combine(_folder, "MyTokens.INI")
        _jsonFile = Path.Combine(_folder, "MyOAuth2Tokens.JSON")
        WriteConfig(ClientSecret)
        ' Under JSONRadicalName, Tokens.INI maps the token file's full path to its provider group
        ' name; loading needs this entry.
        File.WriteAllText(Path.Combine(_folder, "Tokens.INI"), "[JSONRadicalName]" & vbCrLf & _jsonFile & "=TestProvider" & vbCrLf)
        ' The token file starts as a real grant from the server, so its refresh token is one the
        ' server issued.
        File.WriteAllText(_jsonFile, FirstGrant(_server, ClientId, ClientSecret))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _server.Stop()
    End Sub

    ' The provider group as the utility reads it; the client secret is kept base64-encoded.
    Private Sub WriteConfig(ByVal secret As String)
        ' For example, writing "another secret" here makes the configured secret differ from the
        ' server's, and refreshing fails with invalid_client.
        File.WriteAllLines(_iniFile, {"[TestProvider]", "ClientID=" & ClientId,
            "ClientSecret=" & Convert.ToBase64String(Encoding.UTF8.GetBytes(secret)),
            "AuthEndpoint=" & _server.BaseUrl & "authorize", "TokenEndpoint=" & _server.BaseUrl & "token",
            "LocalHostPort=" & _listenPort, "Scope=mail.read"})
    End Sub

    Private Function LoadedTokens() As kkClassChilkatTokens
        Dim tokens As New kkClassChilkatTokens()
        ' Both file names are private fields, set by reflection before kkLoadINISettings reads
        ' them; if loading fails, the assert message shows _LastError.
        SetField(tokens, "_kkINIFileName", _iniFile)
        SetField(tokens, "_kkJSONFileName", _jsonFile)
        Assert.True(tokens.kkLoadINISettings(), CStr(GetField(tokens, "_LastError")))
        Return tokens
    End Function

    <Fact>
    Public Sub RefreshToken_WritesATokenFileThatTheOtherPartsRead()
        Dim first As JObject = JObject.Parse(File.ReadAllText(_jsonFile))
        Dim tokens As kkClassChilkatTokens = LoadedTokens()
        Assert.True(tokens.kkGetREFRESHToken(), CStr(GetField(tokens, "_LastError")))
        Dim renewed As JObject = JObject.Parse(File.ReadAllText(_jsonFile))
        ' Both tokens differ after a refresh, because the server issues a new pair each time.
        Assert.NotEqual(CStr(first("access_token")), CStr(renewed("access_token")))
        Assert.NotEqual(CStr(first("refresh_token")), CStr(renewed("refresh_token")))
        ' 005 reads access_token and expires_on (a date-time), 006 access_token.
        Dim expiresOn As DateTimeOffset
        Assert.True(DateTimeOffset.TryParse(CStr(renewed("expires_on")), expiresOn))
        ' The token lasts about an hour, and the 55 to 65 minute range allows for the time the
        ' test takes.
        Assert.InRange(expiresOn, DateTimeOffset.Now.AddMinutes(55), DateTimeOffset.Now.AddMinutes(65))
        ' The provider took back the old refresh token; the saved new one works.
        Assert.True(LoadedTokens().kkGetREFRESHToken())
    End Sub

    <Fact>
    Public Sub NewToken_WithTheRedirectPortTakenStopsBeforeTheBrowser()
        Dim before As String = File.ReadAllText(_jsonFile)
        ' Another listener holding the redirect port makes kkGetNEWToken fail before any browser
        ' step, and the token file must stay byte for byte the same.
        Dim other As New HttpListener()
        other.Prefixes.Add("http://localhost:" & _listenPort & "/")
        other.Start()
        Try
            Dim tokens As kkClassChilkatTokens = LoadedTokens()
            Assert.False(tokens.kkGetNEWToken())
            Assert.NotEqual("", CStr(GetField(tokens, "_LastError")))
        Finally
            ' Closed in Finally, so the port is freed even when an assert fails.
            other.Close()
        End Try
        Assert.Equal(before, File.ReadAllText(_jsonFile))
    End Sub

    <Fact>
    Public Sub RefreshToken_RefusedByTheProviderLeavesTheTokenFile()
        WriteConfig("another secret")
        Dim before As String = File.ReadAllText(_jsonFile)
        Dim tokens As kkClassChilkatTokens = LoadedTokens()
        Assert.False(tokens.kkGetREFRESHToken())
        Assert.Contains("invalid_client", CStr(GetField(tokens, "_LastError")))
        Assert.Equal(before, File.ReadAllText(_jsonFile))
    End Sub

    <Fact>
    Public Sub LoadSettings_NeedsTheGroupOfTheTokenFileInTokensINI()
        ' The group header is kept but the entry for the token file is gone, so loading fails with
        ' the missing-name error.
        File.WriteAllText(Path.Combine(_folder, "Tokens.INI"), "[JSONRadicalName]" & vbCrLf)
        Dim tokens As New kkClassChilkatTokens()
        SetField(tokens, "_kkINIFileName", _iniFile)
        SetField(tokens, "_kkJSONFileName", _jsonFile)
        Assert.False(tokens.kkLoadINISettings())
        Assert.Contains("Missing radical name", CStr(GetField(tokens, "_LastError")))
    End Sub
End Class
