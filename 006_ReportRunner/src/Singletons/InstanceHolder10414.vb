' Call proxy: creates the HTTP client of a Microsoft Graph mail rule.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder10414
        Public Shared Function CreateClient() As System.Net.Http.HttpClient
            Return New System.Net.Http.HttpClient()
        End Function
    End Class
End Namespace
