' Call proxy: the batch to run next after a bad run (the batch setting IfBadRunTriggerThisBatch).
Namespace Global.Singletons
    Friend NotInheritable Class DefaultHolder098
        Public Shared Function GetPath() As String
            Return Global.Report_Runner.jnINICheckForIfBadRunTriggerThisBatch()
        End Function
        Public Shared Function GetFile() As String
            Return Global.Report_Runner.jnINICheckForIfBadRunTriggerThisBatch()
        End Function
    End Class
End Namespace
