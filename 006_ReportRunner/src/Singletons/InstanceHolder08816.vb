' Call proxy: adds a header field to a Chilkat.Email (AddHeaderField).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder08816
        Public Shared Sub Apply(mail As Chilkat.Email, name As String, value As String)
            mail.AddHeaderField(name, value)
        End Sub
        Public Shared Sub Invoke(mail As Chilkat.Email, name As String, value As String)
            mail.AddHeaderField(name, value)
        End Sub
    End Class
End Namespace
