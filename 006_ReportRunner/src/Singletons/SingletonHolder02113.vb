' Call proxy: sets implicit SSL on the IMAP session (Chilkat.Imap.Ssl).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder02113
        Public Shared Sub Invoke(imap As Chilkat.Imap, value As Boolean)
            imap.Ssl = value
        End Sub
    End Class
End Namespace
