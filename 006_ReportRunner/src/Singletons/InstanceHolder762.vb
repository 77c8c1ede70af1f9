' Call proxy: adds a recipient to a Chilkat.Email (AddTo).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder762
        Public Shared Function AddRecipient(mail As Chilkat.Email, name As String, address As String) As Boolean
            Return mail.AddTo(name, address)
        End Function
        Public Shared Function Invoke(mail As Chilkat.Email, name As String, address As String) As Boolean
            Return mail.AddTo(name, address)
        End Function
    End Class
End Namespace
