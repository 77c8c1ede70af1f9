Imports System.Configuration
Imports System.IO
Imports System.Reflection
Imports Newtonsoft.Json.Linq
Imports ReportRunner_Sharepoint_Utility

' The Graph stand-in (stubs/GraphServer) on 127.0.0.1 with one site, https://contoso.sharepoint.com/sites/Reports, and
' its libraries Documents and Shared; a token file that the stand-in accepts; and the back end's GraphApiBase setting
' pointed at it for the time of a test.
Public Class GraphSite
    Implements IDisposable

    Public Const SiteUrl As String = "https://contoso.sharepoint.com/sites/Reports"
    Public ReadOnly Folder As String = NewFolder()
    Public ReadOnly SiteFolder As String
    Public ReadOnly LibraryFolder As String
    Public ReadOnly TokenFile As String
    Private ReadOnly _server As GraphServer.GraphServer

    Public Sub New()
        SiteFolder = Path.Combine(Folder, "data", "contoso.sharepoint.com", "sites", "Reports")
        LibraryFolder = Path.Combine(SiteFolder, "Documents")
        Directory.CreateDirectory(LibraryFolder)
        Directory.CreateDirectory(Path.Combine(SiteFolder, "Shared"))
        TokenFile = Path.Combine(Folder, "tokens.json")
        WriteToken(TokenFile, "token-" & Guid.NewGuid().ToString("N"), DateTimeOffset.UtcNow.AddDays(1))
        _server = New GraphServer.GraphServer(FreePort(), Path.Combine(Folder, "data"), TokenFile)
        _server.Start()
        SetSetting("GraphApiBase", _server.BaseUrl)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _server.Stop()
        SetSetting("GraphApiBase", "")
        SetSetting("bDebugMode", False)
        Directory.Delete(Folder, True)
    End Sub

    ' A token file as the token utility writes it (access_token, expires_on, the user and the scopes).
    Public Shared Sub WriteToken(ByVal fileName As String, ByVal accessToken As String, ByVal expiresOn As DateTimeOffset)
        File.WriteAllText(fileName, New JObject(New JProperty("access_token", accessToken), New JProperty("expires_on", expiresOn.ToString("yyyy-MM-dd HH:mm:ss.fffZ")),
                                                New JProperty("UserName", "alice@contoso.example"), New JProperty("Scope", "Sites.ReadWrite.All Files.Read.All")).ToString())
    End Sub

    Public Function LocalFile(ByVal name As String, ByVal text As String) As String
        Dim fileName As String = Path.Combine(Folder, name)
        File.WriteAllText(fileName, text)
        Return fileName
    End Function

    ' The list-item fields that the stand-in holds for a file of Documents.
    Public Function FieldsOf(ByVal itemPath As String) As JObject
        Dim fieldsFile As String = LibraryFolder & ".fields.json"
        If Not File.Exists(fieldsFile) Then Return Nothing
        Return TryCast(JObject.Parse(File.ReadAllText(fieldsFile))(itemPath), JObject)
    End Function

    ' The window's and back end's settings (005 My.Settings), set in memory.
    Public Shared Sub SetSetting(ByVal name As String, ByVal value As Object)
        Dim settings As SettingsBase = CType(GetType(kkClassMSALTokenSharepoint).Assembly.GetType("My.MySettings").GetProperty("Default").GetValue(Nothing), SettingsBase)
        settings(name) = value
    End Sub

    Public Shared Function NewFolder() As String
        Dim name As String = Path.Combine(Path.GetTempPath(), "p003-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(name)
        Return name
    End Function

    Private Shared Function FreePort() As Integer
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Return port
    End Function

End Class

' The window's and the start's members are Friend; the tests reach them by name.
Friend Module Members
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Friend Function Member(ByVal target As Object, ByVal name As String) As Object
        Dim p As PropertyInfo = target.GetType().GetProperty(name, Flags)
        If p IsNot Nothing Then Return p.GetValue(target)
        Return target.GetType().GetField(name, Flags).GetValue(target)
    End Function
End Module

' Answers the modal boxes that a window's action opens, from a timer of the test's thread: each message box's text is
' kept in Messages and the box gets the given answer; the token file chooser (dlgBradavik) gets ChooserPath and OK.
Friend Class DialogAnswerer
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Public ChooserPath As String = ""
    Private ReadOnly _answer As DialogResult
    Private ReadOnly _answered As New HashSet(Of Form)
    Private ReadOnly _timer As New Timer With {.Interval = 100}

    Public Sub New(ByVal reply As DialogResult)
        _answer = reply
        AddHandler _timer.Tick, AddressOf Answer
        _timer.Start()
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not box.Visible OrElse _answered.Contains(box) Then Continue For
            If box.GetType().Name = "MessageBoxForm" Then
                _answered.Add(box)
                Messages.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box)))
                box.DialogResult = _answer
            ElseIf TypeOf box Is dlgBradavik Then
                _answered.Add(box)
                CType(Member(box, "TextBoxPath"), TextBox).Text = ChooserPath
                box.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Stop()
        _timer.Dispose()
    End Sub
End Class
