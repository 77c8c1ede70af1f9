' Call proxy: fetches the mailbox's mails, leaving them on the server (MailMan.CopyMail).
Namespace Global.Singletons
    Public NotInheritable Class PrintSpooler
        Public Shared Function Fetch(mailman As Chilkat.MailMan) As Chilkat.EmailBundle
            Return mailman.CopyMail()
        End Function
    End Class
End Namespace
