' Call proxy: sets the IMAP port (Chilkat.Imap.Port).
Namespace Global.Singletons
    Public NotInheritable Class Opalite
        Public Shared Sub Invoke(imap As Chilkat.Imap, port As Integer)
            imap.Port = port
        End Sub
    End Class
End Namespace
