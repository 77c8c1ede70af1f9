' Call proxy: unlocks a Chilkat.Imap with the program's unlock code (Imap.UnlockComponent).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder09219
        Public Shared Function Invoke(imap As Chilkat.Imap, unlockCode As String) As Boolean
            Return imap.UnlockComponent(unlockCode)
        End Function
    End Class
End Namespace
