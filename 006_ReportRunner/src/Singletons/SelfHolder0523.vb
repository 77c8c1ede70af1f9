' Call proxy: the pause between jobs of a batch, in seconds (the batch setting jnINICheckForThrottleBatchJobsSeconds).
Namespace Global.Singletons
    Friend NotInheritable Class SelfHolder0523
        Public Shared Function GetCount() As Integer
            Return Global.Report_Runner.jnINICheckForThrottleBatchJobsSeconds()
        End Function
        Public Shared Function GetInterval() As Integer
            Return Global.Report_Runner.jnINICheckForThrottleBatchJobsSeconds()
        End Function
    End Class
End Namespace
