' Call proxy: gives the POP3 user of a Chilkat.MailMan (PopUsername), for the log.
Namespace Global.Singletons
    Public NotInheritable Class Marker0612
        Public Shared Function GetText(mailman As Chilkat.MailMan) As String
            Return mailman.PopUsername
        End Function
    End Class
End Namespace
