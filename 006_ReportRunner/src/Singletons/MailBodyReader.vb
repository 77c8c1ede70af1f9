' Call proxy: gives the body of a mail: the HTML body when it has one, else the plain-text body.
Namespace Global.Singletons
    Public NotInheritable Class MailBodyReader
        Public Shared Function GetText(mail As Chilkat.Email) As String
            Return If(mail.GetHtmlBody() <> "", mail.GetHtmlBody(), mail.GetPlainTextBody())
        End Function
    End Class
End Namespace
