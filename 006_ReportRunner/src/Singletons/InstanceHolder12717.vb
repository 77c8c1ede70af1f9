' Call proxy: sets the SMTP password of a Chilkat.MailMan (SmtpPassword).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder12717
        Public Shared Sub SetPassword(mailman As Chilkat.MailMan, password As String)
            mailman.SmtpPassword = password
        End Sub
    End Class
End Namespace
