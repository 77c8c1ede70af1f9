' Call proxy: gives the program's SMTP session (jnNetwork.objMailMan).
Namespace Global.Singletons
    Public NotInheritable Class Sentinel149
        Public Shared Function Instance() As Chilkat.MailMan
            Return Global.Report_Runner.jnNetwork.objMailMan
        End Function
    End Class
End Namespace
