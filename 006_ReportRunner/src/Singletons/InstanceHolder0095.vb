' Call proxy: the batch's mail format setting (jnINICheckForMailFormat), which the mail-due check tests.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0095
        Public Shared Function GetValue() As String
            Return Global.Report_Runner.jnINICheckForMailFormat()
        End Function
    End Class
End Namespace
