' Call proxy: clears request headers.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder1119
        Public Shared Sub Clear(headers As System.Net.Http.Headers.HttpRequestHeaders)
            headers.Clear()
        End Sub
    End Class
End Namespace
