Imports System.IO
Imports System.Windows.Forms
Imports GaldeVel_OAuth_Token_Utility
Imports Newtonsoft.Json.Linq
Imports Xunit

' The window's Authenticate and Refresh (frmDebugTokens.TokenRenewal.vb) on the token set of the environment "Personal":
' the provider INI and the JSON token file in the root folder, the provider the OAuth2 stand-in on 127.0.0.1.
Public Class WindowTests
    Implements IDisposable

    Private Const ClientId As String = "client-004"
    Private Const ClientSecret As String = "s3cret/004"
    Private ReadOnly _folder As String = NewFolder()
    Private ReadOnly _server As OAuth2Server.OAuth2Server
    Private ReadOnly _tokenFile As String
    Private ReadOnly _window As New frmDebugTokens()
    Private _messageBoxes As Integer

    Public Sub New()
        _server = New OAuth2Server.OAuth2Server(FreePort(), ClientId, ClientSecret)
        _server.Start()
        Dim group As String() = {"ClientID=" & ClientId, "ClientSecret=" & Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(ClientSecret)),
            "AuthEndpoint=" & _server.BaseUrl & "authorize", "TokenEndpoint=" & _server.BaseUrl & "token", "LocalHostPort=" & FreePort()}
        File.WriteAllLines(Path.Combine(_folder, "MyTokens.INI"), {"[MicrosoftOneDrive]"}.Concat(group).Concat({"[MicrosoftGraph]"}).Concat(group))
        _tokenFile = Path.Combine(_folder, "MyOAuth2TokensP.JSON")
        _window.Show()
        Find(Of TextBox)("TextBoxRootFolder").Text = _folder
        Find(Of RadioButton)("RadioButtonPersonal").Checked = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _window.Close()
        _server.Stop()
    End Sub

    Private Function Find(Of T As Control)(ByVal name As String) As T
        Return CType(_window.Controls.Find(name, True)(0), T)
    End Function

    Private Function Messages() As List(Of String)
        Return Find(Of ListView)("listView_Main").Items.Cast(Of ListViewItem)().Select(Function(item) item.Text).ToList()
    End Function

    ' A token answer of the provider whose token ends in the given minutes (also its expires_in), as the token file holds it.
    Private Function WriteTokenFile(ByVal minutes As Integer) As JObject
        Dim token As JObject = JObject.Parse(FirstGrant(_server, ClientId, ClientSecret))
        token("expires_in") = minutes * 60
        token("expires_on") = DateTimeOffset.UtcNow.AddMinutes(minutes).ToString("yyyy-MM-dd HH:mm:ss.fffZ")
        File.WriteAllText(_tokenFile, token.ToString())
        Return token
    End Function

    ' Clicks the button and lets the window run until the handler has written the line; closes its message boxes.
    Private Sub RunJob(ByVal button As String, ByVal lastLine As String)
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                        _messageBoxes += 1
                                        box.Close()
                                    Next
                                End Sub
        closer.Start()
        ' The handler's awaits come back to the window's thread, as in the program: this loop runs them. The wait
        ' form must not swap in Mono's own context, whose one hidden window may live on an earlier test's thread.
        Dim context As Threading.SynchronizationContext = Threading.SynchronizationContext.Current
        Dim windowThread As New WindowThreadContext()
        WindowsFormsSynchronizationContext.AutoInstall = False
        Threading.SynchronizationContext.SetSynchronizationContext(windowThread)
        Find(Of Button)(button).PerformClick()
        Dim until As Date = Now.AddSeconds(30)
        Dim work As Tuple(Of Threading.SendOrPostCallback, Object) = Nothing
        Do Until Messages().Any(Function(line) line.StartsWith(lastLine)) OrElse Now > until
            Application.DoEvents()
            If windowThread.Posted.TryTake(work, 20) Then work.Item1.Invoke(work.Item2)
        Loop
        closer.Stop()
        Threading.SynchronizationContext.SetSynchronizationContext(context)
        WindowsFormsSynchronizationContext.AutoInstall = True
        Assert.True(Messages().Any(Function(line) line.StartsWith(lastLine)), String.Join(" | ", Messages()))
    End Sub

    <Fact>
    Public Sub Refresh_RenewsATokenEndingWithinFiveMinutes_ForTheOtherParts()
        Dim before As JObject = WriteTokenFile(4)
        RunJob("ButtonRefresh", "Re-Powered driver complete")
        Dim renewed As JObject = JObject.Parse(File.ReadAllText(_tokenFile))
        Assert.NotEqual(CStr(before("access_token")), CStr(renewed("access_token")))
        Assert.NotEqual(CStr(before("refresh_token")), CStr(renewed("refresh_token")))
        ' 005 reads access_token and expires_on, 006 access_token; both expiry fields come from the provider's answer.
        Assert.Equal("3600", CStr(renewed("expires_in")))
        Assert.InRange(DateTimeOffset.Parse(CStr(renewed("expires_on"))), DateTimeOffset.Now.AddMinutes(55), DateTimeOffset.Now.AddMinutes(65))
        Assert.Equal(CStr(renewed("access_token")), Find(Of TextBox)("TextBoxAccessToken").Text)
        Assert.Equal(0, _messageBoxes)
    End Sub

    <Fact>
    Public Sub Refresh_KeepsATokenGoodForLonger()
        Dim before As JObject = WriteTokenFile(60)
        Dim text As String = File.ReadAllText(_tokenFile)
        RunJob("ButtonRefresh", "Re-Powered driver complete, result = " & CStr(before("access_token")))
        Assert.Equal(text, File.ReadAllText(_tokenFile))
    End Sub

    <Fact>
    Public Sub Refresh_WithoutARefreshTokenSignsNoOneIn()
        Dim token As JObject = WriteTokenFile(-10)
        token.Remove("refresh_token")
        File.WriteAllText(_tokenFile, token.ToString())
        RunJob("ButtonRefresh", "Error on re-athentication, code = No refresh token")
        Assert.Equal(1, _messageBoxes)
        Assert.Equal(token.ToString(), File.ReadAllText(_tokenFile))
    End Sub

    <Fact>
    Public Sub Authenticate_WithoutATokenFileStopsWhereNoBrowserOpens()
        RunJob("ButtonAuthenticate", "Microsoft refresh error, text = ")
        ' Mono opens no browser for the provider's sign-in page (Process.Start of the URL fails).
        Assert.Contains("Mcirosoft refresh error, code = UnknownAuthException", Messages())
        Assert.Contains("Win32Exception", Messages().Last())
        Assert.Equal(1, _messageBoxes)
        Assert.False(File.Exists(_tokenFile))
    End Sub

    ' Holds what an await posts back until RunJob's loop runs it on the test's thread, which owns the window.
    Private Class WindowThreadContext
        Inherits Threading.SynchronizationContext
        Public ReadOnly Posted As New Concurrent.BlockingCollection(Of Tuple(Of Threading.SendOrPostCallback, Object))

        Public Overrides Sub Post(ByVal d As Threading.SendOrPostCallback, ByVal state As Object)
            Posted.Add(Tuple.Create(d, state))
        End Sub

        Public Overrides Function CreateCopy() As Threading.SynchronizationContext
            Return Me
        End Function
    End Class
End Class
