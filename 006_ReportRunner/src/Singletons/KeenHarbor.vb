' Call proxy: sets the TLS protocol of a Chilkat.MailMan (SslProtocol).
Namespace Global.Singletons
    Public NotInheritable Class KeenHarbor
        Public Shared Sub SetProtocol(mailman As Chilkat.MailMan, protocol As String)
            mailman.SslProtocol = protocol
        End Sub
    End Class
End Namespace
