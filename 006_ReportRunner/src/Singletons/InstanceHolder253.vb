' Call proxy: attaches a file to a Chilkat.Email (AddFileAttachment).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder253
        Public Shared Function AddAttachment(mail As Chilkat.Email, path As String) As String
            Return mail.AddFileAttachment(path)
        End Function
    End Class
End Namespace
