' Call proxy: sets the POP3 SSL switch of a Chilkat.MailMan (PopSsl) from the rule's "True"/"False" text.
Namespace Global.Singletons
    Public NotInheritable Class MailSettingHolder
        Public Shared Sub Apply(mailman As Chilkat.MailMan, ssl As String)
            mailman.PopSsl = String.Equals(Strings.Trim(ssl), "True", StringComparison.OrdinalIgnoreCase)
        End Sub
    End Class
End Namespace
