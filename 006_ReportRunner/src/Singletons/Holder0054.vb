' Call proxy: the IMAP session's last error text (Chilkat.Imap.LastErrorText).
Namespace Global.Singletons
    Public NotInheritable Class Holder0054
        Public Shared Function Invoke(imap As Chilkat.Imap) As String
            Return imap.LastErrorText
        End Function
    End Class
End Namespace
