' Call proxy: the batch's SmartHTML header row setting (jnINIBatch.jnINICheckForSmartHTMLColumnHeaderRow).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0794
        Public Shared Function Invoke() As String
            Return Global.Report_Runner.jnINIBatch.jnINICheckForSmartHTMLColumnHeaderRow()
        End Function
    End Class
End Namespace
