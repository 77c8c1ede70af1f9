' Call proxy: sets the POP3 password of a Chilkat.MailMan (PopPassword).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder08013
        Public Shared Sub Apply(mailman As Chilkat.MailMan, password As String)
            mailman.PopPassword = password
        End Sub
    End Class
End Namespace
