' Call proxy: gives the subject of a mail (Email.Subject).
Namespace Global.Singletons
    Public NotInheritable Class MailSubjectReader
        Public Shared Function GetText(mail As Chilkat.Email) As String
            Return mail.Subject
        End Function
    End Class
End Namespace
