' Call proxy: the batch setting PDFCallExternalProcess (jnINICheckForPDFCallExternalProcess).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder03219
        Public Shared Function GetValue() As String
            Return Global.Report_Runner.jnINICheckForPDFCallExternalProcess()
        End Function
    End Class
End Namespace
