' Call proxy: gives the default request headers of an HTTP client.
Namespace Global.Singletons
    Public NotInheritable Class HttpClientHeaders
        Public Shared Function GetHeaders(client As System.Net.Http.HttpClient) As System.Net.Http.Headers.HttpRequestHeaders
            Return client.DefaultRequestHeaders
        End Function
    End Class
End Namespace
