' Call proxy: sets the SMTP server of a Chilkat.MailMan (SmtpHost).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder09912
        Public Shared Sub SetHost(mailman As Chilkat.MailMan, host As String)
            mailman.SmtpHost = host
        End Sub
    End Class
End Namespace
