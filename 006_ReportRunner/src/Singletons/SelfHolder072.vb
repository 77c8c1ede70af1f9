' Call proxy: creates a Chilkat.MailMan (the POP3 session of a mail rule).
Namespace Global.Singletons
    Public NotInheritable Class SelfHolder072
        Public Shared Function Create() As Chilkat.MailMan
            Return New Chilkat.MailMan()
        End Function
    End Class
End Namespace
