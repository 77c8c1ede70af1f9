' Call proxy: connects a Chilkat.MailMan to its POP3 server (VerifyPopConnection).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder02718
        Public Shared Function Run(mailman As Chilkat.MailMan) As Boolean
            Return mailman.VerifyPopConnection()
        End Function
    End Class
End Namespace
