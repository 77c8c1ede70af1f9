' Stand-in for the Chilkat library: OAuth2, the authorization-code flow with a local redirect listener
' (HttpListener) and the token requests (HttpWebRequest), with the members the suite calls.
' StartAuth returns the authorization URL for the caller to open in a browser; the flow completes when
' anything (a browser, a test or a local sign-in stand-in) requests the redirect URL.
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports Newtonsoft.Json.Linq

Namespace Chilkat

    Public Class OAuth2
        Private ReadOnly _log As New LastError()
        Private _listener As HttpListener
        Private _state As String = ""
        Private _verifier As String = ""
        Private _redirectUri As String = ""
        Private _flowState As Integer = 0

        Public Property LocalHost As String = "localhost"
        Public Property ListenPort As Integer = 0
        Public Property AppCallbackUrl As String = ""
        Public Property AuthorizationEndpoint As String = ""
        Public Property TokenEndpoint As String = ""
        Public Property ClientId As String = ""
        Public Property ClientSecret As String = ""
        Public Property CodeChallenge As Boolean
        Public Property CodeChallengeMethod As String = "S256"
        Public Property Scope As String = ""
        Public Property Resource As String = ""
        Public Property SuccessHtml As String = "<html><body>Authorization complete.</body></html>"
        Public Property FailureHtml As String = "<html><body>Authorization failed.</body></html>"
        Public Property IncludeNonce As Boolean
        Public Property ResponseMode As String = ""
        Public Property ResponseType As String = "code"
        ' Extra options of the library; none of those names changes what this stand-in does.
        Public Property UncommonOptions As String = ""
        Public Property UseBasicAuth As Boolean
        Public Property RefreshToken As String = ""
        Public Property AccessToken As String = ""
        Public Property AccessTokenResponse As String = ""
        Public Property FailureInfo As String = ""
        Public Property LastMethodSuccess As Boolean

        ''' <summary>0 idle, 1 waiting for the redirect, 2 waiting for the token, 3 done, 4 refused at the redirect, 5 token request failed.</summary>
        Public ReadOnly Property AuthFlowState As Integer
            Get
                Return _flowState
            End Get
        End Property

        Public ReadOnly Property LastErrorText As String
            Get
                Return _log.Text
            End Get
        End Property

        Public Sub SleepMs(ByVal millisec As Integer)
            Threading.Thread.Sleep(millisec)
        End Sub

        ''' <summary>Starts listening for the redirect and returns the URL that the user signs in at.</summary>
        Public Function StartAuth() As String
            _log.Begin("StartAuth")
            Try
                Dim listenUri As String = "http://" & LocalHost & ":" & ListenPort.ToString() & "/"
                _redirectUri = If(AppCallbackUrl <> "", AppCallbackUrl, listenUri)
                _state = RandomText(16)
                Dim query As New List(Of String) From {
                    "response_type=" & Uri.EscapeDataString(ResponseType),
                    "client_id=" & Uri.EscapeDataString(ClientId),
                    "redirect_uri=" & Uri.EscapeDataString(_redirectUri),
                    "state=" & _state}
                If Scope <> "" Then query.Add("scope=" & Uri.EscapeDataString(Scope))
                If Resource <> "" Then query.Add("resource=" & Uri.EscapeDataString(Resource))
                If ResponseMode <> "" Then query.Add("response_mode=" & Uri.EscapeDataString(ResponseMode))
                If IncludeNonce Then query.Add("nonce=" & RandomText(16))
                If CodeChallenge Then
                    _verifier = RandomText(32)
                    Dim challenge As String = _verifier
                    If Not String.Equals(CodeChallengeMethod, "plain", StringComparison.OrdinalIgnoreCase) Then
                        challenge = Base64Url(SHA256.Create().ComputeHash(Encoding.ASCII.GetBytes(_verifier)))
                    End If
                    query.Add("code_challenge=" & challenge)
                    query.Add("code_challenge_method=" & If(String.Equals(CodeChallengeMethod, "plain", StringComparison.OrdinalIgnoreCase), "plain", "S256"))
                End If
                _listener = New HttpListener()
                _listener.Prefixes.Add(listenUri)
                _listener.Start()
                _listener.BeginGetContext(AddressOf OnRedirect, _listener)
                _log.Add("Listening at " & listenUri)
                _flowState = 1
                LastMethodSuccess = True
                Return AuthorizationEndpoint & If(AuthorizationEndpoint.Contains("?"), "&", "?") & String.Join("&", query)
            Catch ex As Exception
                StopListener()
                LastMethodSuccess = _log.Fail(ex)
                Return Nothing
            End Try
        End Function

        Public Function Cancel() As Boolean
            StopListener()
            If _flowState < 3 Then _flowState = 0
            Return True
        End Function

        ''' <summary>Sends the refresh_token grant; AccessToken and RefreshToken (where one is returned) take the new values.</summary>
        Public Function RefreshAccessToken() As Boolean
            _log.Begin("RefreshAccessToken")
            Dim fields As New List(Of String) From {"grant_type=refresh_token", "refresh_token=" & Uri.EscapeDataString(RefreshToken)}
            If Scope <> "" Then fields.Add("scope=" & Uri.EscapeDataString(Scope))
            If Resource <> "" Then fields.Add("resource=" & Uri.EscapeDataString(Resource))
            LastMethodSuccess = RequestToken(fields)
            Return LastMethodSuccess
        End Function

        Private Sub OnRedirect(ByVal result As IAsyncResult)
            Dim listener As HttpListener = CType(result.AsyncState, HttpListener)
            Dim context As HttpListenerContext
            Try
                context = listener.EndGetContext(result)
            Catch ex As Exception
                Return
            End Try
            Dim params As Specialized.NameValueCollection = context.Request.QueryString
            If context.Request.HasEntityBody Then
                Using reader As New System.IO.StreamReader(context.Request.InputStream)
                    params = Web.HttpUtility.ParseQueryString(reader.ReadToEnd())
                End Using
            End If
            Dim code As String = params("code")
            If code Is Nothing AndAlso params("error") Is Nothing Then
                ' Not the redirect (a browser's icon request, say): answer it and go on listening.
                context.Response.StatusCode = 404
                context.Response.Close()
                listener.BeginGetContext(AddressOf OnRedirect, listener)
                Return
            End If
            Dim ok As Boolean = False
            If params("error") IsNot Nothing OrElse params("state") <> _state Then
                FailureInfo = If(params("error") IsNot Nothing, params("error") & ": " & params("error_description"),
                                 "The redirect carried no code or another state: " & context.Request.Url.ToString())
                _flowState = 4
            Else
                _flowState = 2
                Dim fields As New List(Of String) From {"grant_type=authorization_code", "code=" & Uri.EscapeDataString(code),
                                                         "redirect_uri=" & Uri.EscapeDataString(_redirectUri)}
                If CodeChallenge Then fields.Add("code_verifier=" & _verifier)
                ok = RequestToken(fields)
                _flowState = If(ok, 3, 5)
            End If
            Try
                Dim page As Byte() = Encoding.UTF8.GetBytes(If(ok, SuccessHtml, FailureHtml))
                context.Response.ContentType = "text/html; charset=utf-8"
                context.Response.OutputStream.Write(page, 0, page.Length)
                context.Response.Close()
            Catch ex As Exception
            End Try
            StopListener()
        End Sub

        ''' <summary>POSTs the grant to the token endpoint; the whole response is kept in AccessTokenResponse.</summary>
        Private Function RequestToken(ByVal fields As List(Of String)) As Boolean
            Try
                Dim request As HttpWebRequest = CType(WebRequest.Create(TokenEndpoint), HttpWebRequest)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                request.Accept = "application/json"
                If UseBasicAuth Then
                    request.Headers("Authorization") = "Basic " & Convert.ToBase64String(Encoding.UTF8.GetBytes(
                        Uri.EscapeDataString(ClientId) & ":" & Uri.EscapeDataString(ClientSecret)))
                Else
                    fields.Add("client_id=" & Uri.EscapeDataString(ClientId))
                    If ClientSecret <> "" Then fields.Add("client_secret=" & Uri.EscapeDataString(ClientSecret))
                End If
                Dim body As Byte() = Encoding.UTF8.GetBytes(String.Join("&", fields))
                Using s As System.IO.Stream = request.GetRequestStream()
                    s.Write(body, 0, body.Length)
                End Using
                _log.Add("POST " & TokenEndpoint)
                Dim response As HttpWebResponse
                Try
                    response = CType(request.GetResponse(), HttpWebResponse)
                Catch ex As WebException When ex.Response IsNot Nothing
                    response = CType(ex.Response, HttpWebResponse)
                End Try
                Dim resp As HttpResponse
                Using response
                    resp = Http.ReadResponse(response, _log)
                End Using
                AccessTokenResponse = resp.BodyStr
                Dim json As JObject = JObject.Parse(resp.BodyStr)
                If resp.StatusCode >= 400 OrElse json("access_token") Is Nothing Then
                    Return _log.Fail("The token endpoint gave no access token: " & resp.BodyStr)
                End If
                AccessToken = CStr(json("access_token"))
                If json("refresh_token") IsNot Nothing Then RefreshToken = CStr(json("refresh_token"))
                Return True
            Catch ex As Exception
                Return _log.Fail(ex)
            End Try
        End Function

        Private Sub StopListener()
            Try
                If _listener IsNot Nothing Then _listener.Close()
            Catch ex As Exception
            End Try
            _listener = Nothing
        End Sub

        Private Shared Function RandomText(ByVal byteCount As Integer) As String
            Dim bytes(byteCount - 1) As Byte
            Using rng As New RNGCryptoServiceProvider()
                rng.GetBytes(bytes)
            End Using
            Return Base64Url(bytes)
        End Function

        Private Shared Function Base64Url(ByVal bytes As Byte()) As String
            Return Convert.ToBase64String(bytes).TrimEnd("="c).Replace("+"c, "-"c).Replace("/"c, "_"c)
        End Function
    End Class

End Namespace
