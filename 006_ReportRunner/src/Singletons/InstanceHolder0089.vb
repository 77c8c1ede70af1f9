' Call proxy: sets the e-mail's From (Chilkat.Email.From).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0089
        Public Shared Sub Invoke(mail As Chilkat.Email, value As String)
            mail.From = value
        End Sub
    End Class
End Namespace
