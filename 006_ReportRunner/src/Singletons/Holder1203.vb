' Call proxy: stores the e-mail in an IMAP mailbox (Chilkat.Imap.AppendMail).
Namespace Global.Singletons
    Public NotInheritable Class Holder1203
        Public Shared Function Invoke(imap As Chilkat.Imap, mailbox As String, mail As Chilkat.Email) As Boolean
            Return imap.AppendMail(mailbox, mail)
        End Function
    End Class
End Namespace
