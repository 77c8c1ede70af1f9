' Call proxy: sets whether Chilkat may adjust the SMTP port and security (MailMan.AutoFix).
Namespace Global.Singletons
    Public NotInheritable Class SentinelHolder004
        Public Shared Sub SetOption(mailman As Chilkat.MailMan, value As Boolean)
            mailman.AutoFix = value
        End Sub
    End Class
End Namespace
