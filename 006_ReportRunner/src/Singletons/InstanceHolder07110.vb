' Call proxy: forwards to jnClassReportRunnerDocumentor.Dispose.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder07110
        Public Shared Sub CloseDocumentor(documentor As Global.Report_Runner.jnClassReportRunnerDocumentor)
            documentor.Dispose()
        End Sub
    End Class
End Namespace
