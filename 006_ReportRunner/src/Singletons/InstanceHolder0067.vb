' Call proxy: the batch to run next after a good run (the batch setting IfGoodRunTriggerThisBatch).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0067
        Public Shared Function GetPath() As String
            Return Global.Report_Runner.jnINICheckForIfGoodRunTriggerThisBatch()
        End Function
        Public Shared Function GetFile() As String
            Return Global.Report_Runner.jnINICheckForIfGoodRunTriggerThisBatch()
        End Function
    End Class
End Namespace
