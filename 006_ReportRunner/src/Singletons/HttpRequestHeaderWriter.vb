' Call proxy: adds a request header.
Namespace Global.Singletons
    Public NotInheritable Class HttpRequestHeaderWriter
        Public Shared Sub Add(headers As System.Net.Http.Headers.HttpRequestHeaders, name As String, value As String)
            headers.TryAddWithoutValidation(name, value)
        End Sub
    End Class
End Namespace
