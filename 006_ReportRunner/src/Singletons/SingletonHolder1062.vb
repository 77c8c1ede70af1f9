' Call proxy: sets the IMAP sign-in method (Chilkat.Imap.AuthMethod).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder1062
        Public Shared Sub Invoke(imap As Chilkat.Imap, method As String)
            imap.AuthMethod = method
        End Sub
    End Class
End Namespace
