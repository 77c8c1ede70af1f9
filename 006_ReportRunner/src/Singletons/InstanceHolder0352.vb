' Call proxy: sets the subject of a Chilkat.Email.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0352
        Public Shared Sub Apply(mail As Chilkat.Email, subject As String)
            mail.Subject = subject
        End Sub
        Public Shared Sub Invoke(mail As Chilkat.Email, subject As String)
            mail.Subject = subject
        End Sub
    End Class
End Namespace
