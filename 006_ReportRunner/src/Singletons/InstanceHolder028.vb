' Call proxy: releases an HTTP client.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder028
        Public Shared Sub Release(client As System.Net.Http.HttpClient)
            client.Dispose()
        End Sub
    End Class
End Namespace
