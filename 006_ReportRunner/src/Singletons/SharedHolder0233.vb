' Call proxy: sets the POP3 user of a Chilkat.MailMan (PopUsername).
Namespace Global.Singletons
    Public NotInheritable Class SharedHolder0233
        Public Shared Sub Apply(mailman As Chilkat.MailMan, user As String)
            mailman.PopUsername = user
        End Sub
    End Class
End Namespace
