' Call proxy: the batch's SmartHTML column formats setting (jnINIBatch.jnINICheckForSmartHTMLColumnHeaderFormat).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder02016
        Public Shared Function Invoke() As String
            Return Global.Report_Runner.jnINIBatch.jnINICheckForSmartHTMLColumnHeaderFormat()
        End Function
    End Class
End Namespace
