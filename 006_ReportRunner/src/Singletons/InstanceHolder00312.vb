' Call proxy: connects the IMAP session to a server (Chilkat.Imap.Connect).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder00312
        Public Shared Function Invoke(imap As Chilkat.Imap, server As String) As Boolean
            Return imap.Connect(server)
        End Function
    End Class
End Namespace
