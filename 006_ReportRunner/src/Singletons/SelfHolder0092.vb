' Call proxy: sets the SMTP user of a Chilkat.MailMan (SmtpUsername).
Namespace Global.Singletons
    Public NotInheritable Class SelfHolder0092
        Public Shared Sub SetUser(mailman As Chilkat.MailMan, user As String)
            mailman.SmtpUsername = user
        End Sub
    End Class
End Namespace
