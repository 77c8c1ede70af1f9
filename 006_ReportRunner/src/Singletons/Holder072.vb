' Call proxy: sets STARTTLS for a Chilkat.MailMan's SMTP (StartTLS).
Namespace Global.Singletons
    Public NotInheritable Class Holder072
        Public Shared Sub SetStartTls(mailman As Chilkat.MailMan, value As Boolean)
            mailman.StartTLS = value
        End Sub
    End Class
End Namespace
