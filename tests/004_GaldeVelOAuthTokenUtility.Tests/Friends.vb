Imports System.Reflection

' The utility keeps its results in Friend fields (_LastValue, _LastError, _LastErrorCode) and takes the
' Chilkat class's files the same way; the tests read and set them by name.
Friend Module Friends
    Friend Function GetField(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(target)
    End Function

    Friend Sub SetField(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).SetValue(target, value)
    End Sub

    Friend Function NewFolder() As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "p004-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Return folder
    End Function

    ' A token response of the OAuth2 stand-in, got the way a browser and the redirect listener would get it.
    Friend Function FirstGrant(ByVal server As OAuth2Server.OAuth2Server, ByVal clientId As String, ByVal clientSecret As String) As String
        Dim redirectUri As String = "http://localhost:1/"
        Dim request As Net.HttpWebRequest = CType(Net.WebRequest.Create(server.BaseUrl & "authorize?response_type=code&client_id=" & clientId & "&redirect_uri=" & Uri.EscapeDataString(redirectUri) & "&state=s1"), Net.HttpWebRequest)
        request.AllowAutoRedirect = False
        Dim location As String
        Using response As Net.WebResponse = request.GetResponse()
            location = response.Headers("Location")
        End Using
        Dim code As String = Web.HttpUtility.ParseQueryString(New Uri(location).Query)("code")
        Using client As New Net.WebClient()
            client.Headers(Net.HttpRequestHeader.ContentType) = "application/x-www-form-urlencoded"
            Return client.UploadString(server.BaseUrl & "token", "grant_type=authorization_code&code=" & code & "&redirect_uri=" & Uri.EscapeDataString(redirectUri) & "&client_id=" & clientId & "&client_secret=" & Uri.EscapeDataString(clientSecret))
        End Using
    End Function

    Friend Function FreePort() As Integer
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Return port
    End Function
End Module
