' Call proxy: closes the SMTP connection of a Chilkat.MailMan (CloseSmtpConnection).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0433
        Public Shared Function Run(mailman As Chilkat.MailMan) As Boolean
            Return mailman.CloseSmtpConnection()
        End Function
        Public Shared Function Release(mailman As Chilkat.MailMan) As Boolean
            Return mailman.CloseSmtpConnection()
        End Function
    End Class
End Namespace
