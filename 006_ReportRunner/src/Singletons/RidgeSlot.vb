' Call proxy: sets the allowed TLS ciphers of a Chilkat.MailMan (SslAllowedCiphers).
Namespace Global.Singletons
    Public NotInheritable Class RidgeSlot
        Public Shared Sub SetCiphers(mailman As Chilkat.MailMan, ciphers As String)
            mailman.SslAllowedCiphers = ciphers
        End Sub
    End Class
End Namespace
