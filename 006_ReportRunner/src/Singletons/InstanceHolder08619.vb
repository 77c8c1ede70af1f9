' Call proxy: sets the e-mail's sender name (Chilkat.Email.FromName).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder08619
        Public Shared Sub Invoke(mail As Chilkat.Email, value As String)
            mail.FromName = value
        End Sub
    End Class
End Namespace
