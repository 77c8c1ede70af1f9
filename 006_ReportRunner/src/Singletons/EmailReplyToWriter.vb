' Call proxy: sets the reply-to address of a Chilkat.Email.
Namespace Global.Singletons
    Public NotInheritable Class EmailReplyToWriter
        Public Shared Sub Write(mail As Chilkat.Email, address As String)
            mail.ReplyTo = address
        End Sub
        Public Shared Sub Invoke(mail As Chilkat.Email, address As String)
            mail.ReplyTo = address
        End Sub
    End Class
End Namespace
