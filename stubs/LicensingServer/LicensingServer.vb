' Stand-in for the licensing server that 006's licensing manager (jnClassKKLicensingManager2030) posts its tasks
' to: licence check and check-in, activation, deactivation, the list of activations, the emergency licence. It is
' not that server and grants nothing: every request gets HTTP 403 and a JSON refusal naming the task it was sent.
' HTTP on 127.0.0.1 only; 006 reaches it through the setting LicensingServerURL.
'   mono LicensingServer.exe [port]      (default port 8765)
Imports System.IO
Imports System.Net
Imports System.Text

Public Class LicensingServer

    Private ReadOnly _listener As New HttpListener()

    Public ReadOnly Property BaseUrl As String

    Public Sub New(ByVal port As Integer)
        BaseUrl = "http://127.0.0.1:" & port & "/"
        _listener.Prefixes.Add(BaseUrl)
    End Sub

    Public Shared Sub Main(ByVal args As String())
        Dim server As New LicensingServer(If(args.Length > 0, CInt(args(0)), 8765))
        server.Start()
        Console.WriteLine("Licensing server stand-in (refuses every request): " & server.BaseUrl)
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
        Dim strRequest As String
        Using reader As New StreamReader(context.Request.InputStream, Encoding.UTF8)
            strRequest = reader.ReadToEnd()
        End Using
        Dim strTask As String = TaskOf(strRequest)
        Console.WriteLine("refused: " & If(strTask = "", "(no task)", strTask))
        Dim body As Byte() = Encoding.UTF8.GetBytes("{""TaskType"":" & JsonText(strTask) & ",""Message"":""Refused: this licensing server grants no licence.""}")
        context.Response.StatusCode = 403
        context.Response.StatusDescription = "Forbidden"
        context.Response.ContentType = "application/json"
        context.Response.ContentLength64 = body.Length
        context.Response.OutputStream.Write(body, 0, body.Length)
        context.Response.Close()
    End Sub

    ''' <summary>The TaskType of the posted JSON object, "" when there is none.</summary>
    Private Shared Function TaskOf(ByVal strJson As String) As String
        Dim match As RegularExpressions.Match = RegularExpressions.Regex.Match(strJson, """TaskType""\s*:\s*""((?:[^""\\]|\\.)*)""")
        Return If(match.Success, RegularExpressions.Regex.Unescape(match.Groups(1).Value), "")
    End Function

    Private Shared Function JsonText(ByVal strText As String) As String
        Return """" & strText.Replace("\", "\\").Replace("""", "\""") & """"
    End Function

End Class
