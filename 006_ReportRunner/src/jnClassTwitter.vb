' Signs calls to the Twitter API with OAuth 1.0 HMAC-SHA1 and runs the PIN-based login. Each call
' builds its OAuth parameters in a sorted dictionary, passes them to GenerateSignature, adds the
' result as oauth_signature, and sends the quoted parameters in an Authorization header. Connect
' fetches a request token and shows the authorization page in the WebBrowser. DocumentCompleted
' then reads the PIN and hands it to Callback. GetAccessToken and the status calls read
' oauth_token from Token, and GenerateSignature reads oauth_token_secret from it, so Token must be
' assigned before any of them run.
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports System.Web

Public Class jnClassTwitter
    ''' <summary>
    ''' Characters in this set are copied as is; every other character becomes %XX of each of its
    ''' UTF-8 bytes, e.g. " " becomes "%20".
    ''' </summary>
    Protected reserved As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789-_.~"
    ''' <summary>
    ''' Sent as oauth_signature_method, so it has to match the HMACSHA1 that GenerateSignature uses.
    ''' </summary>
    Private strSignatureMethod As String = "HMAC-SHA1"
    Private strOauthVersion As String = "1.0"
    Private strConsumerKey As String
    Private strConsumerSecret As String
    ''' <summary>
    ''' Connect clears this field. Until a caller sets it through Token, indexing it in
    ''' GetAccessToken or the status calls throws a NullReferenceException.
    ''' </summary>
    Private objToken As Specialized.NameValueCollection
    Private objWebBrowser As Windows.Forms.WebBrowser
    Private objCallback As ConnectHandler
    Private client As New WebClient

    Public Property ConsumerKey() As String
        Get
            Return strConsumerKey
        End Get
        Set(ByVal value As String)
            strConsumerKey = value
        End Set
    End Property

    Public Property ConsumerSecret() As String
        Get
            Return strConsumerSecret
        End Get
        Set(ByVal value As String)
            strConsumerSecret = value
        End Set
    End Property

    Public Property Token() As Specialized.NameValueCollection
        Get
            Return objToken
        End Get
        Set(ByVal value As Specialized.NameValueCollection)
            objToken = value
        End Set
    End Property

    Public Property WebBrowser() As Windows.Forms.WebBrowser
        Get
            Return objWebBrowser
        End Get
        Set(ByVal value As Windows.Forms.WebBrowser)
            objWebBrowser = value
        End Set
    End Property

    Public Property Callback() As ConnectHandler
        Get
            Return objCallback
        End Get
        Set(ByVal value As ConnectHandler)
            objCallback = value
        End Set
    End Property

    ''' <summary>
    ''' Callback and WebBrowser must be set first. The returned request token is not stored, so the
    ''' caller assigns it to Token before calling GetAccessToken.
    ''' </summary>
    Public Function Connect() As Specialized.NameValueCollection
        ' Clearing the token keys the request-token signature with the consumer secret alone.
        objToken = Nothing

        ' Keys stay sorted, so the signature base string lists the parameters in key order.
        Dim Params As New SortedDictionary(Of String, String)

        ' "oob" asks for out-of-band verification, so the server shows a PIN instead of
        ' redirecting, and DocumentCompleted scrapes that PIN.
        Params("oauth_callback") = "oob"
        Params("oauth_consumer_key") = strConsumerKey
        Params("oauth_nonce") = GenerateNonce()
        Params("oauth_signature_method") = strSignatureMethod
        ' Whole seconds since the Unix epoch, e.g. 90 seconds past 1970-01-01 UTC gives "90".
        Params("oauth_timestamp") = CInt((Date.UtcNow - New DateTime(1970, 1, 1)).TotalSeconds)
        Params("oauth_version") = strOauthVersion
        ' The signature is computed before it is added, so it never signs itself.
        Params("oauth_signature") = GenerateSignature("POST", "https://api.twitter.com/oauth/request_token", Params)

        Dim client As WebClient = New WebClient
        With client.Headers
            ' Produces oauth_callback="oob",oauth_consumer_key="…",… with each key and value
            ' percent-encoded.
            .Add(HttpRequestHeader.Authorization, "OAuth " & Join(Params.Select(Function(x) String.Format("{0}=""{1}""", UrlEncode(x.Key), UrlEncode(x.Value))).ToArray, ","))
        End With

        ' POST with an empty body. The form-encoded reply is parsed into a collection holding
        ' oauth_token and oauth_token_secret.
        Dim Result As Specialized.NameValueCollection = HttpUtility.ParseQueryString(client.UploadString("https://api.twitter.com/oauth/request_token", ""))
        objWebBrowser.Navigate("https://api.twitter.com/oauth/authorize?oauth_token=" & Result("oauth_token"))
        objWebBrowser.Dock = DockStyle.Fill
        objWebBrowser.Visible = True
        ' The handler stays attached across page loads until the PIN page appears.
        AddHandler objWebBrowser.DocumentCompleted, AddressOf DocumentCompleted

        Return Result
    End Function

    Public Function GetAccessToken(ByVal PIN As String) As Specialized.NameValueCollection
        Dim Params As New SortedDictionary(Of String, String)

        Params("oauth_token") = objToken("oauth_token")
        ' The PIN from Callback goes in as the verifier, which ties the request token to the
        ' user's approval.
        Params("oauth_verifier") = PIN
        Params("oauth_consumer_key") = strConsumerKey
        Params("oauth_nonce") = GenerateNonce()
        Params("oauth_signature_method") = strSignatureMethod
        Params("oauth_timestamp") = CInt((Date.UtcNow - New DateTime(1970, 1, 1)).TotalSeconds).ToString
        Params("oauth_version") = strOauthVersion
        Params("oauth_signature") = GenerateSignature("POST", "https://api.twitter.com/oauth/access_token", Params)

        Dim client As WebClient = New WebClient
        With client.Headers
            .Add(HttpRequestHeader.Authorization, "OAuth " & Join(Params.Select(Function(x) String.Format("{0}=""{1}""", UrlEncode(x.Key), UrlEncode(x.Value))).ToArray, ","))
        End With

        Return HttpUtility.ParseQueryString(client.UploadString("https://api.twitter.com/oauth/access_token", ""))
    End Function

    ''' <summary>
    ''' The status is signed along with the OAuth parameters but is sent in the form body, not the
    ''' header.
    ''' </summary>
    Public Function StatusUpdate(ByVal status As String) As Specialized.NameValueCollection
        Dim Params As New SortedDictionary(Of String, String)
        Params("oauth_token") = objToken("oauth_token")
        Params("oauth_consumer_key") = strConsumerKey
        Params("oauth_nonce") = GenerateNonce()
        Params("oauth_signature_method") = strSignatureMethod
        Params("oauth_timestamp") = CInt((Date.UtcNow - New DateTime(1970, 1, 1)).TotalSeconds).ToString
        Params("oauth_version") = strOauthVersion
        Params("status") = status
        Params("oauth_signature") = GenerateSignature("POST", "https://api.twitter.com/1.1/statuses/update.json", Params)

        Dim client As WebClient = New WebClient
        With client.Headers
            ' The status is left out of the header because it travels in the body.
            .Add(HttpRequestHeader.Authorization, "OAuth " & Join(Params.Where(Function(x) x.Key <> "status").Select(Function(x) String.Format("{0}=""{1}""", UrlEncode(x.Key), UrlEncode(x.Value))).ToArray, ","))
        End With

        ' The form content type makes the server include the body parameter when it checks the
        ' signature.
        client.Headers.Add(HttpRequestHeader.ContentType, "application/x-www-form-urlencoded")
        ' Only the status entry passes the filter, so the separator never appears, e.g. "Hi there"
        ' gives "status=Hi%20there".
        Return HttpUtility.ParseQueryString(client.UploadString("https://api.twitter.com/1.1/statuses/update.json", Join(Params.Where(Function(x) x.Key = "status").Select(Function(x) String.Format("{0}={1}", UrlEncode(x.Key), UrlEncode(x.Value))).ToArray, ",+")))
    End Function

    ''' <summary>
    ''' Sends the request-body text, then the raw file bytes, then a trailer, all on one request
    ''' stream, and parses the reply as a query string.
    ''' </summary>
    Public Function StatusUpdateWithMedia(ByVal status As String, ByVal media As String) As Specialized.NameValueCollection
        Dim Params As New SortedDictionary(Of String, String)

        Params("oauth_token") = objToken("oauth_token")
        Params("oauth_consumer_key") = strConsumerKey
        Params("oauth_nonce") = GenerateNonce()
        Params("oauth_signature_method") = strSignatureMethod
        Params("oauth_timestamp") = CInt((Date.UtcNow - New DateTime(1970, 1, 1)).TotalSeconds).ToString
        Params("oauth_version") = strOauthVersion
        Params("status") = status
        Params("oauth_signature") = GenerateSignature("POST", "https://api.twitter.com/1.1/statuses/update_with_media.json", Params)

        Dim request As HttpWebRequest

        request = WebRequest.Create("https://api.twitter.com/1.1/statuses/update_with_media.json")
        request.Method = "POST"
        request.ContentType = ""

        With request.Headers
            .Add(HttpRequestHeader.Authorization, "OAuth " & Join(Params.Where(Function(x) x.Key <> "status").Select(Function(x) String.Format("{0}=""{1}""", UrlEncode(x.Key), UrlEncode(x.Value))).ToArray, ","))
        End With

        Using outStream As IO.Stream = request.GetRequestStream
            Dim fileData As Byte()
            Dim sb As StringBuilder
            sb = New StringBuilder

            sb.Append("")

            sb.Append("")

            sb.Append("")

            sb.Append(status)

            sb.Append("")

            ' Path.GetFileName drops the directory, so only the bare file name reaches the server.
            sb.Append(vbCrLf & "Content-Disposition: form-data; name=""media[]""; filename=" & Chr(34) & IO.Path.GetFileName(media) & Chr(34) & vbCrLf)

            sb.Append("")

            sb.Append("")

            ' The header text goes out as UTF-8 before the file bytes are streamed after it.
            fileData = Encoding.UTF8.GetBytes(sb.ToString)

            outStream.Write(fileData, 0, fileData.Length)
            ' FileShare.ReadWrite lets the file be read even while another process has it open for
            ' writing. CopyTo streams the file without loading all of it.
            Using outFile As IO.FileStream = IO.File.Open(media, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                outFile.CopyTo(outStream)
            End Using

            sb = New StringBuilder
            sb.AppendLine()
            sb.Append(vbCrLf & "--" & vbCrLf)
            fileData = Encoding.UTF8.GetBytes(sb.ToString)
            outStream.Write(fileData, 0, fileData.Length)
        End Using

        ' The Using block above has already closed the request stream, which GetResponse requires.
        ' An error status raises WebException.
        Dim response As WebResponse = request.GetResponse()
        Dim Result As String

        Using reader As New IO.StreamReader(response.GetResponseStream())
            Result = reader.ReadToEnd
        End Using

        Return HttpUtility.ParseQueryString(Result)
    End Function

    ''' <summary>
    ''' Forty random bytes encode to 56 Base64 characters, and removing the two "=" pads leaves 54.
    ''' Any "+" or "/" is later percent-encoded.
    ''' </summary>
    Private Function GenerateNonce() As String
        Dim Random As RNGCryptoServiceProvider = RNGCryptoServiceProvider.Create
        Dim Value(39) As Byte

        Random.GetBytes(Value)

        Return Convert.ToBase64String(Value).Replace("=", "").Trim
    End Function

    ''' <summary>
    ''' The base string is the encoded method, URL and parameter string joined by "&amp;". The
    ''' parameter string is already "&amp;"-joined, so it gets encoded twice, e.g. "a=1&amp;b=x y"
    ''' becomes "a%3D1%26b%3Dx%2520y".
    ''' </summary>
    Private Function GenerateSignature( _
        ByVal Method As String, _
        ByVal Url As String, _
        ByVal Params As SortedDictionary(Of String, String) _
    ) As String
        Dim EncodedParams() As String = New String() {Me.UrlEncode(Method), Me.UrlEncode(Url), Me.UrlEncode(Join(Params.Select(Function(x) String.Format("{0}={1}", UrlEncode(x.Key), UrlEncode(x.Value))).ToArray, "&"))}
        ' The HMAC key is the encoded consumer secret, "&", then the encoded token secret. With no
        ' Token the part after "&" is empty.
        Return Convert.ToBase64String(New HMACSHA1(Encoding.UTF8.GetBytes(String.Format("{0}&{1}", UrlEncode(strConsumerSecret), If(Token Is Nothing, Nothing, UrlEncode(Token("oauth_token_secret")))))).ComputeHash(Encoding.UTF8.GetBytes(Join(EncodedParams, "&"))))
    End Function


    ''' <summary>
    ''' Percent-encodes each character outside reserved as the uppercase hex of its UTF-8 bytes,
    ''' e.g. "é" becomes "%C3%A9".
    ''' </summary>
    Public Function UrlEncode(ByVal v As String) As String
        Dim sb As StringBuilder = New StringBuilder
        For Each i As Char In v
            If reserved.IndexOf(i) = -1 Then
                For Each x As Byte In Encoding.UTF8.GetBytes(i)
                    sb.AppendFormat("%{0}", x.ToString("X2"))
                Next
            Else
                sb.Append(i)
            End If
        Next

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Runs on every page load but acts only once an element with id oauth_pin appears.
    ''' </summary>
    Private Sub DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)
        Dim browser As Windows.Forms.WebBrowser = CType(sender, Windows.Forms.WebBrowser)

        Dim node As HtmlElement = browser.Document.GetElementById("oauth_pin")
        If node Is Nothing = False Then
            ' Unhooking first stops the later Navigate("") from triggering this handler again.
            RemoveHandler browser.DocumentCompleted, AddressOf DocumentCompleted

            browser.Visible = False
            browser.Dock = DockStyle.None
            browser.Navigate("")
            ' Skips the six characters of value= plus the opening quote and takes seven
            ' characters, e.g. value="1234567" yields 1234567.
            Dim PIN As String = node.OuterHtml.Substring(node.OuterHtml.IndexOf("value=") + 7, 7)
            objCallback(PIN)
        End If
    End Sub

    ''' <summary>
    ''' The type of Callback. It receives the PIN scraped by DocumentCompleted.
    ''' </summary>
    Public Delegate Sub ConnectHandler(ByVal PIN As String)
End Class
