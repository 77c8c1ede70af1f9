' Call proxy: sets the sender name of a Chilkat.Email (FromName).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder05217
        Public Shared Sub Apply(mail As Chilkat.Email, name As String)
            mail.FromName = name
        End Sub
        Public Shared Sub Invoke(mail As Chilkat.Email, name As String)
            mail.FromName = name
        End Sub
    End Class
End Namespace
