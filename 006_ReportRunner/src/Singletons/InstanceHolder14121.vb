' Call proxy: releases a Chilkat.MailMan (Dispose).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder14121
        Public Shared Sub Release(mailman As Chilkat.MailMan)
            mailman.Dispose()
        End Sub
    End Class
End Namespace
