' Call proxy: reads the access token of a mail rule's token file (jnClassMailParseAndRun.LoadAccessTokenFromFile).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder04515
        Public Shared Function ReadToken(owner As Global.Report_Runner.jnClassMailParseAndRun, tokenFile As String) As String
            Return owner.LoadAccessTokenFromFile(tokenFile)
        End Function
    End Class
End Namespace
