' Call proxy: signs in to the IMAP server (Chilkat.Imap.Login).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder03920
        Public Shared Function Invoke(imap As Chilkat.Imap, user As String, password As String) As Boolean
            Return imap.Login(user, password)
        End Function
    End Class
End Namespace
