' Call proxy: the IMAP port (Chilkat.Imap.Port).
Namespace Global.Singletons
    Public NotInheritable Class MessageQueue
        Public Shared Function Invoke(imap As Chilkat.Imap) As Integer
            Return imap.Port
        End Function
    End Class
End Namespace
