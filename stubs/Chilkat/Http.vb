' Stand-in for the Chilkat library: Http, HttpRequest, HttpResponse and the progress event arguments,
' with the members the suite calls. The requests go through the framework's HttpWebRequest.
Imports System.Net
Imports System.Text

Namespace Chilkat

    ''' <summary>
    ''' Requests go through HttpWebRequest. MakeRequest applies the object's headers, cookies, saved
    ''' login and proxy, then any headers given with the request. Send writes the body and, for 4xx
    ''' and 5xx statuses, takes the response out of the WebException. ReadResponse then decodes the
    ''' body with the response charset, or UTF-8 when there is none or it is unknown. FetchJson and
    ''' the QuickGetStr and QuickGetSb methods run the response through Checked and fail on status
    ''' 400 or above. QuickGetObj, the Post methods and SynchronousRequest return any response they
    ''' get. Every request uses this object's connection group, so CloseAllConnections closes only
    ''' the connections this object opened.
    ''' </summary>
    Public Class PercentDoneEventArgs
        Inherits EventArgs
        Public ReadOnly Property PercentDone As Integer

        Friend Sub New(ByVal percent As Integer)
            PercentDone = percent
        End Sub
    End Class

    Public Class StatusEventArgs
        Inherits EventArgs
    End Class

    Public Class HttpResponse
        Public Property StatusCode As Integer
        Public Property StatusText As String = ""
        Public Property BodyStr As String = ""
        Public Property FinalRedirectUrl As String = ""
    End Class

    Public Class HttpRequest
        Private ReadOnly _log As New LastError()
        Friend ReadOnly Headers As New List(Of KeyValuePair(Of String, String))
        Friend Body As Byte()

        Public Property HttpVerb As String = "GET"
        Public Property Path As String = "/"
        Public Property ContentType As String = ""

        Public Sub AddHeader(ByVal name As String, ByVal value As String)
            Headers.Add(New KeyValuePair(Of String, String)(name, value))
        End Sub

        Public Function LoadBodyFromString(ByVal bodyStr As String, ByVal charset As String) As Boolean
            Try
                Body = GetCharset(charset).GetBytes(If(bodyStr, ""))
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function LoadBodyFromFile(ByVal filePath As String) As Boolean
            _log.Begin("LoadBodyFromFile")
            Try
                Body = System.IO.File.ReadAllBytes(filePath)
                Return True
            Catch ex As Exception
                Return _log.Fail(ex)
            End Try
        End Function

        Public ReadOnly Property LastErrorText As String
            Get
                Return _log.Text
            End Get
        End Property
    End Class

    Public Class Http
        Private ReadOnly _log As New LastError()
        Private ReadOnly _headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _cookies As New CookieContainer()
        Private _credential As NetworkCredential
        ' Each object keeps its own kept-alive connections, so CloseAllConnections closes just these.
        Private ReadOnly _connectionGroup As String = Guid.NewGuid().ToString()
        Private ReadOnly _usedHosts As New HashSet(Of Uri)

        Public Event OnHttpBeginReceive(ByVal sender As Object, ByVal args As EventArgs)
        Public Event OnHttpEndReceive(ByVal sender As Object, ByVal args As StatusEventArgs)
        Public Event OnPercentDone(ByVal sender As Object, ByVal args As PercentDoneEventArgs)

        Public Property Accept As String = "*/*"
        Public Property NtlmAuth As Boolean
        Public Property NegotiateAuth As Boolean
        Public Property SaveCookies As Boolean
        Public Property ProxyDomain As String = ""
        Public Property ProxyPort As Integer
        Public Property ProxyLogin As String = ""
        Public Property ProxyPassword As String = ""
        ''' <summary>
        ''' The stub stores this value but never reads it. The proxy gets only a NetworkCredential,
        ''' and HttpWebRequest picks the scheme itself. In Chilkat, this property chooses the proxy
        ''' authentication method, for example Basic.
        ''' </summary>
        Public Property ProxyAuthMethod As String = ""
        Public Property LastMethodSuccess As Boolean

        Public ReadOnly Property LastErrorText As String
            Get
                Return _log.Text
            End Get
        End Property

        Public Function UnlockComponent(ByVal unlockCode As String) As Boolean
            _log.Begin("UnlockComponent")
            _log.Add("Unlocked in trial mode; this stand-in holds no licence of its own.")
            Return True
        End Function

        Public Sub SetRequestHeader(ByVal headerFieldName As String, ByVal headerFieldValue As String)
            _headers(headerFieldName) = headerFieldValue
        End Sub

        Public Function CloseAllConnections() As Boolean
            For Each host As Uri In _usedHosts
                ServicePointManager.FindServicePoint(host).CloseConnectionGroup(_connectionGroup)
            Next
            _usedHosts.Clear()
            Return True
        End Function

        ''' <summary>GET with the given login; the body must be JSON. The login stays for later requests.</summary>
        Public Function FetchJson(ByVal url As String, ByVal login As String, ByVal password As SecureString, ByVal json As JsonObject) As Boolean
            _log.Begin("FetchJson")
            _credential = New NetworkCredential(login, password.Value)
            Dim resp As HttpResponse = Send("GET", url, Nothing, "", Nothing)
            LastMethodSuccess = resp IsNot Nothing AndAlso Checked(resp) AndAlso LoadJson(json, resp.BodyStr)
            Return LastMethodSuccess
        End Function

        Public Function QuickGetStr(ByVal url As String) As String
            _log.Begin("QuickGetStr")
            Dim resp As HttpResponse = Send("GET", url, Nothing, "", Nothing)
            LastMethodSuccess = resp IsNot Nothing AndAlso Checked(resp)
            Return If(LastMethodSuccess, resp.BodyStr, Nothing)
        End Function

        Public Function QuickGetSb(ByVal url As String, ByVal sbContent As StringBuilder) As Boolean
            _log.Begin("QuickGetSb")
            Dim resp As HttpResponse = Send("GET", url, Nothing, "", Nothing)
            LastMethodSuccess = resp IsNot Nothing AndAlso Checked(resp)
            If LastMethodSuccess Then sbContent.Append(resp.BodyStr)
            Return LastMethodSuccess
        End Function

        ''' <summary>GET; the response is returned whatever its status.</summary>
        Public Function QuickGetObj(ByVal url As String) As HttpResponse
            _log.Begin("QuickGetObj")
            Dim resp As HttpResponse = Send("GET", url, Nothing, "", Nothing)
            LastMethodSuccess = resp IsNot Nothing
            Return resp
        End Function

        Public Function PostXml(ByVal endpoint As String, ByVal xmlContent As String, ByVal xmlCharset As String) As HttpResponse
            _log.Begin("PostXml")
            Dim body As Byte() = GetCharset(xmlCharset).GetBytes(If(xmlContent, ""))
            Dim resp As HttpResponse = Send("POST", endpoint, body, "application/xml; charset=" & If(xmlCharset, "utf-8"), Nothing)
            LastMethodSuccess = resp IsNot Nothing
            Return resp
        End Function

        Public Function PostJson(ByVal url As String, ByVal jsonText As String) As HttpResponse
            _log.Begin("PostJson")
            Dim resp As HttpResponse = Send("POST", url, Encoding.UTF8.GetBytes(If(jsonText, "")), "application/json", Nothing)
            LastMethodSuccess = resp IsNot Nothing
            Return resp
        End Function

        ''' <summary>Sends the request to host:port (TLS when ssl); the host may carry a trailing slash.</summary>
        Public Function SynchronousRequest(ByVal domain As String, ByVal port As Integer, ByVal ssl As Boolean, ByVal req As HttpRequest) As HttpResponse
            _log.Begin("SynchronousRequest")
            Dim path As String = If(req.Path, "/")
            If Not path.StartsWith("/") Then path = "/" & path
            Dim url As String = If(ssl, "https://", "http://") & domain.TrimEnd("/"c) & ":" & port.ToString() & path
            Dim resp As HttpResponse = Send(req.HttpVerb, url, req.Body, req.ContentType, req.Headers)
            LastMethodSuccess = resp IsNot Nothing
            Return resp
        End Function

        Public Function Download(ByVal url As String, ByVal localFilePath As String) As Boolean
            _log.Begin("Download")
            Try
                Dim request As HttpWebRequest = MakeRequest("GET", url, "", Nothing)
                Using response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
                    RaiseEvent OnHttpBeginReceive(Me, EventArgs.Empty)
                    Using input As System.IO.Stream = response.GetResponseStream(),
                          output As New System.IO.FileStream(localFilePath, System.IO.FileMode.Create)
                        Dim buffer(65535) As Byte
                        Dim total As Long = 0
                        Dim read As Integer = input.Read(buffer, 0, buffer.Length)
                        Do While read > 0
                            output.Write(buffer, 0, read)
                            total += read
                            If response.ContentLength > 0 Then RaiseEvent OnPercentDone(Me, New PercentDoneEventArgs(CInt(total * 100 \ response.ContentLength)))
                            read = input.Read(buffer, 0, buffer.Length)
                        Loop
                    End Using
                    RaiseEvent OnHttpEndReceive(Me, New StatusEventArgs())
                    _log.Add("Status: " & CInt(response.StatusCode).ToString())
                End Using
                LastMethodSuccess = True
            Catch ex As Exception
                LastMethodSuccess = _log.Fail(ex)
            End Try
            Return LastMethodSuccess
        End Function

        Private Function Checked(ByVal resp As HttpResponse) As Boolean
            If resp.StatusCode < 400 Then Return True
            Return _log.Fail("HTTP status " & resp.StatusCode.ToString() & " " & resp.StatusText & ": " & resp.BodyStr)
        End Function

        Private Function LoadJson(ByVal json As JsonObject, ByVal text As String) As Boolean
            If json.Load(text) Then Return True
            Return _log.Fail("The response body is not a JSON object: " & text)
        End Function

        Private Function MakeRequest(ByVal verb As String, ByVal url As String, ByVal contentType As String,
                                     ByVal extraHeaders As List(Of KeyValuePair(Of String, String))) As HttpWebRequest
            _log.Add(verb & " " & url)
            Dim request As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
            request.Method = verb
            request.Accept = Accept
            request.ConnectionGroupName = _connectionGroup
            _usedHosts.Add(New Uri(request.RequestUri.GetLeftPart(UriPartial.Authority)))
            If SaveCookies Then request.CookieContainer = _cookies
            If _credential IsNot Nothing Then
                Dim cache As New CredentialCache()
                Dim uri As New Uri(url)
                If NtlmAuth Then cache.Add(uri, "NTLM", _credential)
                If NegotiateAuth Then cache.Add(uri, "Negotiate", _credential)
                cache.Add(uri, "Basic", _credential)
                request.Credentials = cache
            End If
            If ProxyDomain <> "" Then
                Dim proxy As New WebProxy(ProxyDomain, ProxyPort)
                If ProxyLogin <> "" Then proxy.Credentials = New NetworkCredential(ProxyLogin, ProxyPassword)
                request.Proxy = proxy
            End If
            If Not String.IsNullOrEmpty(contentType) Then request.ContentType = contentType
            For Each h As KeyValuePair(Of String, String) In _headers
                SetHeader(request, h.Key, h.Value)
            Next
            If extraHeaders IsNot Nothing Then
                For Each h As KeyValuePair(Of String, String) In extraHeaders
                    SetHeader(request, h.Key, h.Value)
                Next
            End If
            Return request
        End Function

        Friend Shared Sub SetHeader(ByVal request As HttpWebRequest, ByVal name As String, ByVal value As String)
            Select Case name.ToLowerInvariant()
                Case "accept" : request.Accept = value
                Case "content-type" : request.ContentType = value
                Case "user-agent" : request.UserAgent = value
                ' A Content-Length header is silently dropped here. Send sets the length from the
                ' body bytes, and HttpWebRequest would throw if it were set through the Headers
                ' collection.
                Case "content-length" ' set from the body
                Case Else : request.Headers(name) = value
            End Select
        End Sub

        ''' <summary>Sends one request; Nothing (with the error in LastErrorText) when no response came.</summary>
        Private Function Send(ByVal verb As String, ByVal url As String, ByVal body As Byte(), ByVal contentType As String,
                              ByVal extraHeaders As List(Of KeyValuePair(Of String, String))) As HttpResponse
            Try
                Dim request As HttpWebRequest = MakeRequest(verb, url, contentType, extraHeaders)
                If body IsNot Nothing Then
                    request.ContentLength = body.Length
                    Using s As System.IO.Stream = request.GetRequestStream()
                        s.Write(body, 0, body.Length)
                    End Using
                End If
                Dim response As HttpWebResponse
                Try
                    response = CType(request.GetResponse(), HttpWebResponse)
                Catch ex As WebException When ex.Response IsNot Nothing
                    response = CType(ex.Response, HttpWebResponse)
                End Try
                Using response
                    Return ReadResponse(response, _log)
                End Using
            Catch ex As Exception
                _log.Fail(ex)
                Return Nothing
            End Try
        End Function

        Friend Shared Function ReadResponse(ByVal response As HttpWebResponse, ByVal log As LastError) As HttpResponse
            Dim resp As New HttpResponse With {
                .StatusCode = CInt(response.StatusCode),
                .StatusText = response.StatusDescription,
                .FinalRedirectUrl = response.ResponseUri.ToString()}
            Dim enc As Encoding = Encoding.UTF8
            Try
                If Not String.IsNullOrEmpty(response.CharacterSet) Then enc = Encoding.GetEncoding(response.CharacterSet)
            Catch ex As ArgumentException
            End Try
            Using reader As New System.IO.StreamReader(response.GetResponseStream(), enc)
                resp.BodyStr = reader.ReadToEnd()
            End Using
            log.Add("Status: " & resp.StatusCode.ToString() & " " & resp.StatusText)
            Return resp
        End Function
    End Class

End Namespace
