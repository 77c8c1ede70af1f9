' Call proxy: tells whether a mail has an HTML body (Email.GetHtmlBody).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder07018
        Public Shared Function Check(mail As Chilkat.Email) As Boolean
            Return mail.GetHtmlBody() <> ""
        End Function
    End Class
End Namespace
