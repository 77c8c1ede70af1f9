' Call proxy: sets the plain-text body of a Chilkat.Email.
Namespace Global.Singletons
    Public NotInheritable Class SelfReferenceHolder2
        Public Shared Sub Apply(mail As Chilkat.Email, body As String)
            mail.SetTextBody(body, "text/plain")
        End Sub
    End Class
End Namespace
