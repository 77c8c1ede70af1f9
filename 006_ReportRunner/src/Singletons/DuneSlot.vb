' Call proxy: ends the POP3 session of a Chilkat.MailMan (Pop3EndSession).
Namespace Global.Singletons
    Public NotInheritable Class DuneSlot
        Public Shared Function Run(mailman As Chilkat.MailMan) As Boolean
            Return mailman.Pop3EndSession()
        End Function
    End Class
End Namespace
