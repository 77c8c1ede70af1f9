' Call proxy: gives the number of mails in the POP3 mailbox (MailMan.GetMailboxCount, -1 on failure).
Namespace Global.Singletons
    Public NotInheritable Class Holder142
        Public Shared Function GetCount(mailman As Chilkat.MailMan) As Integer
            Return mailman.GetMailboxCount()
        End Function
    End Class
End Namespace
