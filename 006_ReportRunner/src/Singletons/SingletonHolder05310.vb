' Call proxy: sets the implicit SSL of a Chilkat.MailMan's SMTP (SmtpSsl).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder05310
        Public Shared Sub SetSsl(mailman As Chilkat.MailMan, value As Boolean)
            mailman.SmtpSsl = value
        End Sub
    End Class
End Namespace
