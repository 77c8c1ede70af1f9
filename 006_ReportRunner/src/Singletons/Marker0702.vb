' Call proxy: logs a Chilkat.MailMan in to its POP3 server (VerifyPopLogin).
Namespace Global.Singletons
    Public NotInheritable Class Marker0702
        Public Shared Function Run(mailman As Chilkat.MailMan) As Boolean
            Return mailman.VerifyPopLogin()
        End Function
    End Class
End Namespace
