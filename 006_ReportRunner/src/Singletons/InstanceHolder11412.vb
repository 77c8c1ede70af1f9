' Call proxy: sets STARTTLS on the IMAP session (Chilkat.Imap.StartTls).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder11412
        Public Shared Sub Invoke(imap As Chilkat.Imap, value As Boolean)
            imap.StartTls = value
        End Sub
    End Class
End Namespace
