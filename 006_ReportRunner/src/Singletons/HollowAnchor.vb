' Call proxy: sets the e-mail's reply-to address (Chilkat.Email.ReplyTo).
Namespace Global.Singletons
    Public NotInheritable Class HollowAnchor
        Public Shared Sub Invoke(mail As Chilkat.Email, value As String)
            mail.ReplyTo = value
        End Sub
    End Class
End Namespace
