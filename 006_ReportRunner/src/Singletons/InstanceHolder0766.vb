' Call proxy: forwards to jnClassReportRunnerDocumentor.IsValid.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0766
        Public Shared Function IsValid(documentor As Global.Report_Runner.jnClassReportRunnerDocumentor) As Boolean
            Return documentor.IsValid()
        End Function
    End Class
End Namespace
