' Call proxy: a new Chilkat.Imap.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0472
        Public Shared Function Execute() As Chilkat.Imap
            Return New Chilkat.Imap()
        End Function
    End Class
End Namespace
