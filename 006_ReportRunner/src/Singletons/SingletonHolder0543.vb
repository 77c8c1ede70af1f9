' Call proxy: sets the POP3 port of a Chilkat.MailMan (MailPort).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0543
        Public Shared Sub Apply(mailman As Chilkat.MailMan, port As Integer)
            mailman.MailPort = port
        End Sub
    End Class
End Namespace
