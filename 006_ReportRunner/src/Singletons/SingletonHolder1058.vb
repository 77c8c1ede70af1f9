' Call proxy: the batch setting NoFailOnMissingFileAttachments (jnINI_NoFailOnMissingFileAttachments).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder1058
        Public Shared Function GetValue() As Boolean
            Return Global.Report_Runner.jnINI_NoFailOnMissingFileAttachments()
        End Function
    End Class
End Namespace
