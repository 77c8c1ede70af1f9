' Call proxy: unlocks a Chilkat.MailMan with the program's unlock code (MailMan.UnlockComponent).
Namespace Global.Singletons
    Public NotInheritable Class FrostedEmblem
        Public Shared Function Unlock(mailman As Chilkat.MailMan, unlockCode As String) As Boolean
            Return mailman.UnlockComponent(unlockCode)
        End Function
    End Class
End Namespace
