' Call proxy: sets the POP3 server of a Chilkat.MailMan (MailHost).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder1313
        Public Shared Sub Apply(mailman As Chilkat.MailMan, host As String)
            mailman.MailHost = host
        End Sub
    End Class
End Namespace
