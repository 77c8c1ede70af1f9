' Call proxy: marks a Graph mail read (jnClassMailParseAndRun.MarkMessageAsRead).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0692
        Public Shared Function Process(owner As Global.Report_Runner.jnClassMailParseAndRun, client As System.Net.Http.HttpClient, messageId As String) As Boolean
            Return owner.MarkMessageAsRead(client, messageId)
        End Function
    End Class
End Namespace
