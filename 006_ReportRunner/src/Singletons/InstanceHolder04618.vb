' Call proxy: sends a Chilkat.Email through a Chilkat.MailMan (SendEmail).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder04618
        Public Shared Function Send(mailman As Chilkat.MailMan, mail As Chilkat.Email) As Boolean
            Return mailman.SendEmail(mail)
        End Function
    End Class
End Namespace
