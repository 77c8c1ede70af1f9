' Call proxy: forwards to the project's jnINIBatch.jnINICheckForBatchINIFile.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0213
        Public Shared Function GetVariableData(work As String) As String
            Return Global.Report_Runner.jnINIBatch.jnINICheckForBatchINIFile(work)
        End Function
        Public Shared Function jnFileWithExtension(work As String) As String
            Return Global.Report_Runner.jnINIBatch.jnINICheckForBatchINIFile(work)
        End Function
    End Class
End Namespace
