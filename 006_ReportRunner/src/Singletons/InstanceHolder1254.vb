' Call proxy: deletes a mail from the POP3 mailbox by its id (MailMan.DeleteByUidl).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder1254
        Public Shared Function Run(mailman As Chilkat.MailMan, uidl As String) As Boolean
            Return mailman.DeleteByUidl(uidl)
        End Function
    End Class
End Namespace
