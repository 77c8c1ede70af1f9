' Stand-in for Twilio's SMS web service: the Messages resource of its REST API
' (POST /2010-04-01/Accounts/<account>/Messages.json with To, From and Body, the account and its token as basic
' authentication). It sends nothing: it records each message (in memory, and as one tab-separated line in the record
' file when one is given) and answers as the service does, with the message resource in JSON, status "queued".
' A request without basic authentication, or without To or Body, gets the service's error answer. HTTP on 127.0.0.1 only.
'   mono TwilioServer.exe <port> [record file]
Imports System.Collections.Concurrent
Imports System.Net
Imports System.Text
Imports System.Web

''' <summary>
''' Serves the message-creation endpoint over an HttpListener, taking each request on a callback
''' that re-arms itself, and records each accepted message. Unlike Twilio, it checks only that a
''' basic-auth user name is present: the password is ignored, and the name need not match the
''' account in the path.
''' </summary>
Public Class TwilioServer

    ''' <summary>One message the server received.</summary>
    Public Class SmsMessage
        Public Sid As String
        Public AccountSid As String
        Public [To] As String
        Public From As String
        Public Body As String
        Public Received As Date
    End Class

    Private ReadOnly _listener As New HttpListener()
    Private ReadOnly _recordFile As String
    Private ReadOnly _messages As New ConcurrentQueue(Of SmsMessage)
    Private _count As Integer

    Public ReadOnly Property BaseUrl As String

    Public Sub New(ByVal port As Integer, Optional ByVal recordFile As String = "")
        BaseUrl = "http://127.0.0.1:" & port & "/"
        _recordFile = recordFile
        _listener.Prefixes.Add(BaseUrl)
    End Sub

    ''' <summary>The messages received so far, oldest first.</summary>
    Public ReadOnly Property Messages As SmsMessage()
        Get
            Return _messages.ToArray()
        End Get
    End Property

    Public Shared Sub Main(ByVal args As String())
        If args.Length < 1 Then
            Console.Error.WriteLine("usage: TwilioServer.exe <port> [record file]")
            Environment.Exit(1)
        End If
        Dim server As New TwilioServer(CInt(args(0)), If(args.Length > 1, args(1), ""))
        server.Start()
        Console.WriteLine("SMS stand-in: " & server.BaseUrl & "2010-04-01/Accounts/<account>/Messages.json")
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
            Handle(context)
        Catch ex As Exception
            Answer(context, 500, ErrorJson(20500, ex.Message, 500))
        End Try
    End Sub

    Private Sub Handle(ByVal context As HttpListenerContext)
        Dim parts As String() = context.Request.Url.AbsolutePath.Trim("/"c).Split("/"c)
        ' 2010-04-01 / Accounts / <account> / Messages.json
        If context.Request.HttpMethod <> "POST" OrElse parts.Length <> 4 OrElse parts(1) <> "Accounts" OrElse parts(3) <> "Messages.json" Then
            Answer(context, 404, ErrorJson(20404, "The requested resource was not found", 404))
            Return
        End If
        Dim account As String = BasicUser(context.Request.Headers("Authorization"))
        If account = "" Then
            Answer(context, 401, ErrorJson(20003, "Authenticate", 401))
            Return
        End If
        Dim form As Specialized.NameValueCollection
        Using reader As New IO.StreamReader(context.Request.InputStream, Encoding.UTF8)
            form = HttpUtility.ParseQueryString(reader.ReadToEnd())
        End Using
        ' Twilio also rejects a message that has neither From nor a messaging service, but this
        ' stub accepts it and stores From as empty.
        If String.IsNullOrEmpty(form("To")) OrElse String.IsNullOrEmpty(form("Body")) Then
            Answer(context, 400, ErrorJson(21604, "A 'To' phone number and a message 'Body' are required.", 400))
            Return
        End If
        Dim message As New SmsMessage With {
            .Sid = "SM" & Threading.Interlocked.Increment(_count).ToString("D32"),
            .AccountSid = parts(2), .To = form("To"), .From = If(form("From"), ""), .Body = form("Body"), .Received = Date.UtcNow}
        _messages.Enqueue(message)
        If _recordFile <> "" Then
            SyncLock _messages
                IO.File.AppendAllText(_recordFile, String.Join(vbTab, message.Received.ToString("o"), message.AccountSid, message.To, message.From, message.Body.Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " ")) & vbLf)
            End SyncLock
        End If
        Answer(context, 201, MessageJson(message))
    End Sub

    Private Shared Function BasicUser(ByVal header As String) As String
        If header Is Nothing OrElse Not header.StartsWith("Basic ") Then Return ""
        Dim decoded As String = Encoding.UTF8.GetString(Convert.FromBase64String(header.Substring(6).Trim()))
        Dim colon As Integer = decoded.IndexOf(":"c)
        Return If(colon > 0, decoded.Substring(0, colon), "")
    End Function

    Private Shared Function MessageJson(ByVal message As SmsMessage) As String
        Dim created As String = message.Received.ToString("r")
        ' num_segments is fixed at 1 here, while Twilio counts the segments the body needs.
        Return "{" & String.Join(",", {
            Pair("sid", message.Sid), Pair("account_sid", message.AccountSid), Pair("to", message.To), Pair("from", message.From),
            Pair("body", message.Body), Pair("status", "queued"), Pair("direction", "outbound-api"), Pair("num_segments", "1"),
            Pair("num_media", "0"), Pair("api_version", "2010-04-01"), Pair("date_created", created), Pair("date_updated", created),
            Pair("uri", "/2010-04-01/Accounts/" & message.AccountSid & "/Messages/" & message.Sid & ".json")}) & "}"
    End Function

    Private Shared Function ErrorJson(ByVal code As Integer, ByVal text As String, ByVal status As Integer) As String
        Return "{""code"":" & code & "," & Pair("message", text) & ",""status"":" & status & "}"
    End Function

    Private Shared Function Pair(ByVal name As String, ByVal value As String) As String
        Return """" & name & """:""" & HttpUtility.JavaScriptStringEncode(value) & """"
    End Function

    Private Shared Sub Answer(ByVal context As HttpListenerContext, ByVal status As Integer, ByVal json As String)
        Dim bytes As Byte() = Encoding.UTF8.GetBytes(json)
        context.Response.StatusCode = status
        context.Response.ContentType = "application/json"
        context.Response.ContentLength64 = bytes.Length
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub

End Class
