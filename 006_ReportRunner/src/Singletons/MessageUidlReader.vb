' Call proxy: gives the POP3 id of a mail (Email.Uidl).
Namespace Global.Singletons
    Public NotInheritable Class MessageUidlReader
        Public Shared Function GetText(mail As Chilkat.Email) As String
            Return mail.Uidl
        End Function
    End Class
End Namespace
