' Call proxy: gives the date of a mail (Email.EmailDate).
Namespace Global.Singletons
    Public NotInheritable Class MailDateHolder
        Public Shared Function GetValue(mail As Chilkat.Email) As Date
            Return mail.EmailDate
        End Function
    End Class
End Namespace
