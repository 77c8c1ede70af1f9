' Call proxy: checks the Graph connection of a mail rule (jnClassMailParseAndRun.TestGraphConnection).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder1109
        Public Shared Function Connect(owner As Global.Report_Runner.jnClassMailParseAndRun, client As System.Net.Http.HttpClient) As Boolean
            Return owner.TestGraphConnection(client)
        End Function
    End Class
End Namespace
