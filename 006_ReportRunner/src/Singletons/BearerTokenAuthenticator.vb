' Call proxy: puts a bearer token on an HTTP client, when there is one.
Namespace Global.Singletons
    Public NotInheritable Class BearerTokenAuthenticator
        Public Shared Sub Authenticate(client As System.Net.Http.HttpClient, token As String)
            If token <> "" Then client.DefaultRequestHeaders.Authorization = New System.Net.Http.Headers.AuthenticationHeaderValue("Bearer", token)
        End Sub
    End Class
End Namespace
