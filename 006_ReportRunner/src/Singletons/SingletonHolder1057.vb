' Call proxy: forwards to jnClassReportRunnerDocumentor.SaveDocumentation.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder1057
        Public Shared Function SaveDocument(documentor As Global.Report_Runner.jnClassReportRunnerDocumentor) As Boolean
            Return documentor.SaveDocumentation()
        End Function
    End Class
End Namespace
