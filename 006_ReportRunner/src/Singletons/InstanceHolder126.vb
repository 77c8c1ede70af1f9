' Call proxy: the batch's mail format setting (jnINICheckForMailFormat), which the burst address rules test.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder126
        Public Shared Function GetValue() As String
            Return Global.Report_Runner.jnINICheckForMailFormat()
        End Function
        Public Shared Function GetMode() As String
            Return Global.Report_Runner.jnINICheckForMailFormat()
        End Function
    End Class
End Namespace
