' Call proxy: the batch setting EnableReportTestConfirmation (jnINICheckForEnableReportTestConfirmation).
Namespace Global.Singletons
    Friend NotInheritable Class SentinelUpland
        Public Shared Function GetValue() As Boolean
            Return Global.Report_Runner.jnINICheckForEnableReportTestConfirmation()
        End Function
    End Class
End Namespace
