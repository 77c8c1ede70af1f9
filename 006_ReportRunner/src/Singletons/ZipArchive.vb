' Call proxy: gives the sender address of a mail (Email.FromAddress).
Namespace Global.Singletons
    Public NotInheritable Class ZipArchive
        Public Shared Function GetText(mail As Chilkat.Email) As String
            Return mail.FromAddress
        End Function
        Public Shared Function Invoke(mail As Chilkat.Email) As String
            Return mail.FromAddress
        End Function
    End Class
End Namespace
