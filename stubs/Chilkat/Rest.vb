' Stand-in for the Chilkat library: Rest, AuthAws, BinData and Stream, with the members the suite calls.
' Requests go through the framework's HttpWebRequest; AWS requests are signed with the published
' Signature Version 4 (or 2) scheme through System.Security.Cryptography.
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text

Namespace Chilkat

    Public Class AuthAws
        Public Property AccessKey As String = ""
        Public Property SecretKey As String = ""
        Public Property ServiceName As String = ""
        Public Property Region As String = "us-east-1"
        Public Property SignatureVersion As Integer = 4
        Public Property CanonicalizedResourceV2 As String = ""

        ''' <summary>Adds the date and Authorization headers for the request about to be sent.</summary>
        Friend Sub Sign(ByVal request As HttpWebRequest, ByVal body As Byte())
            Dim now As DateTime = DateTime.UtcNow
            If SignatureVersion = 2 Then
                request.Date = now
                Dim dateText As String = now.ToString("r", Globalization.CultureInfo.InvariantCulture)
                Dim amzHeaders As New System.Text.StringBuilder()
                For Each name As String In request.Headers.AllKeys.Where(Function(k) k.ToLowerInvariant().StartsWith("x-amz-")).OrderBy(Function(k) k.ToLowerInvariant())
                    amzHeaders.Append(name.ToLowerInvariant() & ":" & request.Headers(name).Trim() & vbLf)
                Next
                Dim resource As String = If(CanonicalizedResourceV2 <> "", CanonicalizedResourceV2, request.RequestUri.AbsolutePath)
                Dim stringToSign As String = request.Method & vbLf & If(request.Headers("Content-MD5"), "") & vbLf &
                    If(request.ContentType, "") & vbLf & dateText & vbLf & amzHeaders.ToString() & resource
                Using hmac As New HMACSHA1(Encoding.UTF8.GetBytes(SecretKey))
                    request.Headers("Authorization") = "AWS " & AccessKey & ":" & Convert.ToBase64String(hmac.ComputeHash(Encoding.UTF8.GetBytes(stringToSign)))
                End Using
                Return
            End If
            Dim amzDate As String = now.ToString("yyyyMMdd'T'HHmmss'Z'", Globalization.CultureInfo.InvariantCulture)
            Dim dateStamp As String = now.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
            Dim payloadHash As String = Hex(SHA256.Create().ComputeHash(If(body, New Byte() {})))
            Dim uri As Uri = request.RequestUri
            Dim host As String = If(uri.IsDefaultPort, uri.Host, uri.Authority)
            request.Headers("x-amz-date") = amzDate
            request.Headers("x-amz-content-sha256") = payloadHash
            Dim signedHeaders As String = "host;x-amz-content-sha256;x-amz-date"
            Dim canonicalHeaders As String = "host:" & host & vbLf & "x-amz-content-sha256:" & payloadHash & vbLf & "x-amz-date:" & amzDate & vbLf
            Dim query As String = String.Join("&", uri.Query.TrimStart("?"c).Split({"&"c}, StringSplitOptions.RemoveEmptyEntries).OrderBy(Function(q) q, StringComparer.Ordinal))
            Dim canonicalRequest As String = request.Method & vbLf & uri.AbsolutePath & vbLf & query & vbLf & canonicalHeaders & vbLf & signedHeaders & vbLf & payloadHash
            Dim scope As String = dateStamp & "/" & Region & "/" & ServiceName & "/aws4_request"
            Dim stringToSign4 As String = "AWS4-HMAC-SHA256" & vbLf & amzDate & vbLf & scope & vbLf & Hex(SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes(canonicalRequest)))
            Dim key As Byte() = Encoding.UTF8.GetBytes("AWS4" & SecretKey)
            For Each part As String In {dateStamp, Region, ServiceName, "aws4_request"}
                key = Mac(key, part)
            Next
            request.Headers("Authorization") = "AWS4-HMAC-SHA256 Credential=" & AccessKey & "/" & scope &
                ", SignedHeaders=" & signedHeaders & ", Signature=" & Hex(Mac(key, stringToSign4))
        End Sub

        Private Shared Function Mac(ByVal key As Byte(), ByVal data As String) As Byte()
            Using hmac As New HMACSHA256(key)
                Return hmac.ComputeHash(Encoding.UTF8.GetBytes(data))
            End Using
        End Function

        Private Shared Function Hex(ByVal bytes As Byte()) As String
            Return BitConverter.ToString(bytes).Replace("-", "").ToLowerInvariant()
        End Function
    End Class

    Public Class BinData
        Friend Data As Byte() = New Byte() {}

        Public Function LoadFile(ByVal path As String) As Boolean
            Try
                Data = System.IO.File.ReadAllBytes(path)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class

    Public Class Stream
        Public Property SinkFile As String = ""
    End Class

    ''' <summary>REST calls to one host: Connect (or Rebase) names it, each request is sent, then its response read.</summary>
    Public Class Rest
        Private ReadOnly _log As New LastError()
        Private ReadOnly _headers As New List(Of KeyValuePair(Of String, String))
        Private _host As String = ""
        Private _port As Integer
        Private _tls As Boolean
        Private _auth As AuthAws
        Private _response As HttpWebResponse

        Public Property ResponseStatusCode As Integer
        Public Property ResponseHeader As String = ""

        Public ReadOnly Property LastErrorText As String
            Get
                Return _log.Text
            End Get
        End Property

        ''' <summary>Opens a TCP connection to the host to see that it answers; the requests then go to it.</summary>
        Public Function Connect(ByVal hostname As String, ByVal port As Integer, ByVal tls As Boolean, ByVal autoReconnect As Boolean) As Boolean
            _log.Begin("Connect")
            Try
                ' The connection opened here is closed again at once and autoReconnect is ignored,
                ' so each request opens its own connection through HttpWebRequest; the library
                ' keeps the connection from Connect and sends the later requests over it.
                Using client As New Sockets.TcpClient()
                    client.Connect(hostname, port)
                End Using
                _host = hostname : _port = port : _tls = tls
                _log.Add("Connected to " & hostname & ":" & port.ToString())
                Return True
            Catch ex As Exception
                Return _log.Fail(ex)
            End Try
        End Function

        Public Function Rebase(ByVal url As String) As Boolean
            _host = url
            Return True
        End Function

        Public Function SetAuthAws(ByVal authProvider As AuthAws) As Boolean
            _auth = authProvider
            Return True
        End Function

        Public Function AddHeader(ByVal name As String, ByVal value As String) As Boolean
            _headers.RemoveAll(Function(h) String.Equals(h.Key, name, StringComparison.OrdinalIgnoreCase))
            _headers.Add(New KeyValuePair(Of String, String)(name, value))
            Return True
        End Function

        Public Function SendReqNoBody(ByVal httpVerb As String, ByVal uriPath As String) As Boolean
            _log.Begin("SendReqNoBody")
            Return SendRequest(httpVerb, uriPath, Nothing)
        End Function

        ''' <summary>The status of the response to the request sent last; -1 when there is none.</summary>
        Public Function ReadResponseHeader() As Integer
            ' This returns the status that SendRequest already stored and reads nothing more; in
            ' the library this call reads the response header from the connection.
            If _response Is Nothing Then Return -1
            Return ResponseStatusCode
        End Function

        Public Function ReadRespBodyString() As String
            _log.Begin("ReadRespBodyString")
            If _response Is Nothing Then
                _log.Fail("No response to read.")
                Return Nothing
            End If
            Using response As HttpWebResponse = _response, reader As New System.IO.StreamReader(response.GetResponseStream())
                _response = Nothing
                Return reader.ReadToEnd()
            End Using
        End Function

        Public Function ReadRespBodyStream(ByVal strm As Stream, ByVal autoSetStreamCharset As Boolean) As Boolean
            _log.Begin("ReadRespBodyStream")
            ' autoSetStreamCharset is ignored and the body's bytes are copied as they come to
            ' SinkFile; in the library a True flag sets the stream's charset from the response's
            ' Content-Type.
            If _response Is Nothing Then Return _log.Fail("No response to read.")
            Try
                Using response As HttpWebResponse = _response, input As System.IO.Stream = response.GetResponseStream(),
                      output As New System.IO.FileStream(strm.SinkFile, System.IO.FileMode.Create)
                    _response = Nothing
                    input.CopyTo(output)
                End Using
                Return True
            Catch ex As Exception
                Return _log.Fail(ex)
            End Try
        End Function

        Public Function FullRequestBd(ByVal httpVerb As String, ByVal uriPath As String, ByVal binData As BinData, ByVal responseBody As StringBuilder) As Boolean
            _log.Begin("FullRequestBd")
            If Not SendRequest(httpVerb, uriPath, binData.Data) Then Return False
            Dim text As String = ReadRespBodyString()
            If text Is Nothing Then Return False
            responseBody.Append(text)
            Return True
        End Function

        Private Function SendRequest(ByVal verb As String, ByVal uriPath As String, ByVal body As Byte()) As Boolean
            If _response IsNot Nothing Then _response.Close()
            _response = Nothing
            Try
                Dim url As String = If(_tls, "https://", "http://") & _host & ":" & _port.ToString() & uriPath
                _log.Add(verb & " " & url)
                Dim request As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
                request.Method = verb
                For Each h As KeyValuePair(Of String, String) In _headers
                    Http.SetHeader(request, h.Key, h.Value)
                Next
                If _auth IsNot Nothing Then _auth.Sign(request, body)
                If body IsNot Nothing Then
                    request.ContentLength = body.Length
                    Using s As System.IO.Stream = request.GetRequestStream()
                        s.Write(body, 0, body.Length)
                    End Using
                End If
                Try
                    _response = CType(request.GetResponse(), HttpWebResponse)
                Catch ex As WebException When ex.Response IsNot Nothing
                    _response = CType(ex.Response, HttpWebResponse)
                End Try
                ResponseStatusCode = CInt(_response.StatusCode)
                ResponseHeader = _response.Headers.ToString()
                _log.Add("Status: " & ResponseStatusCode.ToString())
                Return True
            Catch ex As Exception
                Return _log.Fail(ex)
            End Try
        End Function
    End Class

End Namespace
