' Call proxy: creates a Documentor (New jnClassReportRunnerDocumentor).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder046
        Public Shared Function CreateDocumentor() As Global.Report_Runner.jnClassReportRunnerDocumentor
            Return New Global.Report_Runner.jnClassReportRunnerDocumentor()
        End Function
    End Class
End Namespace
