' Call proxy: sets the SMTP port of a Chilkat.MailMan (SmtpPort).
Namespace Global.Singletons
    Public NotInheritable Class Holder114
        Public Shared Sub SetPort(mailman As Chilkat.MailMan, port As Integer)
            mailman.SmtpPort = port
        End Sub
    End Class
End Namespace
