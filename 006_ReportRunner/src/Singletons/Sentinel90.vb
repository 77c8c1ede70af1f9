' Call proxy: closes the IMAP session (Chilkat.Imap.Disconnect).
Namespace Global.Singletons
    Public NotInheritable Class Sentinel90
        Public Shared Function Invoke(imap As Chilkat.Imap) As Boolean
            Return imap.Disconnect()
        End Function
    End Class
End Namespace
