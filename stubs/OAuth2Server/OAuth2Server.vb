' Stand-in for an OAuth 2.0 provider's authorization server: the authorization (sign-in) endpoint and the
' token endpoint that a provider group of the token utility's INI names in AuthEndpoint and TokenEndpoint.
' It signs no one in: /authorize approves every request of its one registered client at once and redirects
' back with a code; /token exchanges that code (checking client, redirect URI and PKCE verifier) or a
' refresh token for new tokens. HTTP on 127.0.0.1 only.
'   mono OAuth2Server.exe <port> <client id> <client secret>
Imports System.Collections.Concurrent
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text

Public Class OAuth2Server

    Private Class Grant
        Public RedirectUri As String
        Public Scope As String
        Public CodeChallenge As String
        Public CodeChallengeMethod As String
    End Class

    Private ReadOnly _clientId As String
    Private ReadOnly _clientSecret As String
    Private ReadOnly _listener As New HttpListener()
    Private ReadOnly _codes As New ConcurrentDictionary(Of String, Grant)
    Private ReadOnly _refreshTokens As New ConcurrentDictionary(Of String, String)

    Public ReadOnly Property BaseUrl As String

    Public Sub New(ByVal port As Integer, ByVal clientId As String, ByVal clientSecret As String)
        _clientId = clientId
        _clientSecret = clientSecret
        BaseUrl = "http://127.0.0.1:" & port & "/"
        _listener.Prefixes.Add(BaseUrl)
    End Sub

    Public Shared Sub Main(ByVal args As String())
        If args.Length < 3 Then
            Console.Error.WriteLine("usage: OAuth2Server.exe <port> <client id> <client secret>")
            Environment.Exit(1)
        End If
        Dim server As New OAuth2Server(CInt(args(0)), args(1), args(2))
        server.Start()
        Console.WriteLine("OAuth2 stand-in: " & server.BaseUrl & "authorize and " & server.BaseUrl & "token")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Sub Start()
        _listener.Start()
        _listener.BeginGetContext(AddressOf OnRequest, Nothing)
    End Sub

    Public Sub [Stop]()
        _listener.Close()
    End Sub

    Private Sub OnRequest(ByVal result As IAsyncResult)
        Dim context As HttpListenerContext
        Try
            context = _listener.EndGetContext(result)
            _listener.BeginGetContext(AddressOf OnRequest, Nothing)
        Catch ex As Exception
            Return
        End Try
        Try
            Select Case context.Request.Url.AbsolutePath.TrimEnd("/"c).ToLowerInvariant()
                Case "/authorize"
                    Authorize(context)
                Case "/token"
                    Token(context)
                Case Else
                    Answer(context, 404, "{""error"":""not_found""}")
            End Select
        Catch ex As Exception
            Answer(context, 500, "{""error"":""server_error"",""error_description"":" & JsonText(ex.Message) & "}")
        End Try
    End Sub

    ''' <summary>Approves the request at once and sends the browser back to the client with a code.</summary>
    Private Sub Authorize(ByVal context As HttpListenerContext)
        Dim query As Specialized.NameValueCollection = context.Request.QueryString
        Dim redirectUri As String = query("redirect_uri")
        If query("client_id") <> _clientId OrElse String.IsNullOrEmpty(redirectUri) Then
            Answer(context, 400, "{""error"":""invalid_client""}")
            Return
        End If
        Dim target As String
        If query("response_type") <> "code" Then
            target = "error=unsupported_response_type"
        Else
            Dim code As String = NewToken()
            _codes(code) = New Grant With {.RedirectUri = redirectUri, .Scope = query("scope"),
                .CodeChallenge = query("code_challenge"), .CodeChallengeMethod = query("code_challenge_method")}
            target = "code=" & code
        End If
        If query("state") IsNot Nothing Then target &= "&state=" & Uri.EscapeDataString(query("state"))
        ' Any non-empty redirect_uri is accepted and redirected to, whereas an OAuth 2.0 server
        ' first checks it against the URIs registered for the client.
        context.Response.Redirect(redirectUri & If(redirectUri.Contains("?"), "&", "?") & target)
        context.Response.Close()
    End Sub

    ''' <summary>The authorization_code and refresh_token grants, for the registered client only.</summary>
    Private Sub Token(ByVal context As HttpListenerContext)
        Dim form As Specialized.NameValueCollection
        Using reader As New IO.StreamReader(context.Request.InputStream)
            form = Web.HttpUtility.ParseQueryString(reader.ReadToEnd())
        End Using
        Dim clientId As String = form("client_id")
        Dim clientSecret As String = form("client_secret")
        Dim authorization As String = context.Request.Headers("Authorization")
        If authorization IsNot Nothing AndAlso authorization.StartsWith("Basic ", StringComparison.OrdinalIgnoreCase) Then
            Dim pair As String() = Encoding.UTF8.GetString(Convert.FromBase64String(authorization.Substring(6).Trim())).Split({":"c}, 2)
            clientId = Uri.UnescapeDataString(pair(0))
            clientSecret = If(pair.Length > 1, Uri.UnescapeDataString(pair(1)), "")
        End If
        If clientId <> _clientId OrElse clientSecret <> _clientSecret Then
            Answer(context, 401, "{""error"":""invalid_client""}")
            Return
        End If
        Dim scope As String
        Select Case form("grant_type")
            Case "authorization_code"
                Dim grant As Grant = Nothing
                ' Codes here have no lifetime and stay valid until redeemed, while RFC 6749
                ' requires an authorization code to expire shortly after it is issued; TryRemove
                ' still lets each code be used once.
                If form("code") Is Nothing OrElse Not _codes.TryRemove(form("code"), grant) OrElse grant.RedirectUri <> form("redirect_uri") OrElse Not VerifierFits(grant, form("code_verifier")) Then
                    Answer(context, 400, "{""error"":""invalid_grant""}")
                    Return
                End If
                scope = grant.Scope
            Case "refresh_token"
                If form("refresh_token") Is Nothing OrElse Not _refreshTokens.TryRemove(form("refresh_token"), scope) Then
                    Answer(context, 400, "{""error"":""invalid_grant""}")
                    Return
                End If
            Case Else
                Answer(context, 400, "{""error"":""unsupported_grant_type""}")
                Return
        End Select
        Dim refreshToken As String = NewToken()
        _refreshTokens(refreshToken) = If(scope, "")
        ' expires_in is always 3600 and the access token is stored nowhere, and the response lacks
        ' the Cache-Control: no-store header that RFC 6749 requires on token responses.
        Answer(context, 200, "{""access_token"":" & JsonText(NewToken()) & ",""token_type"":""Bearer"",""expires_in"":3600,""refresh_token"":" &
               JsonText(refreshToken) & ",""scope"":" & JsonText(If(scope, "")) & "}")
    End Sub

    Private Shared Function VerifierFits(ByVal grant As Grant, ByVal verifier As String) As Boolean
        If String.IsNullOrEmpty(grant.CodeChallenge) Then Return True
        If verifier Is Nothing Then Return False
        ' Only "plain" takes this branch, so a challenge sent without a method is checked as S256,
        ' whereas RFC 7636 treats a missing method as plain.
        If grant.CodeChallengeMethod = "plain" Then Return verifier = grant.CodeChallenge
        Using sha As SHA256 = SHA256.Create()
            Return Base64Url(sha.ComputeHash(Encoding.ASCII.GetBytes(verifier))) = grant.CodeChallenge
        End Using
    End Function

    Private Shared Function NewToken() As String
        Dim bytes(23) As Byte
        Using rng As New RNGCryptoServiceProvider()
            rng.GetBytes(bytes)
        End Using
        Return Base64Url(bytes)
    End Function

    Private Shared Function Base64Url(ByVal bytes As Byte()) As String
        Return Convert.ToBase64String(bytes).TrimEnd("="c).Replace("+"c, "-"c).Replace("/"c, "_"c)
    End Function

    Private Shared Function JsonText(ByVal text As String) As String
        Return """" & text.Replace("\", "\\").Replace("""", "\""") & """"
    End Function

    Private Shared Sub Answer(ByVal context As HttpListenerContext, ByVal status As Integer, ByVal json As String)
        Dim body As Byte() = Encoding.UTF8.GetBytes(json)
        context.Response.StatusCode = status
        context.Response.ContentType = "application/json"
        context.Response.OutputStream.Write(body, 0, body.Length)
        context.Response.Close()
    End Sub

End Class
