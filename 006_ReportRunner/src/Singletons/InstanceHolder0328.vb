' Call proxy: gives the number of mails in a Chilkat.EmailBundle (MessageCount).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0328
        Public Shared Function GetCount(bundle As Chilkat.EmailBundle) As Integer
            Return bundle.MessageCount
        End Function
    End Class
End Namespace
