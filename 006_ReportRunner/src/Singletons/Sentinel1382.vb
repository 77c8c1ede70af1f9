' Call proxy: gives the SMTP server's last answer to a Chilkat.MailMan (LastSmtpStatusMsg).
Namespace Global.Singletons
    Public NotInheritable Class Sentinel1382
        Public Shared Function Describe(mailman As Chilkat.MailMan) As String
            Return mailman.LastSmtpStatusMsg
        End Function
    End Class
End Namespace
