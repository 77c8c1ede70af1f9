' Call proxy: gives a mail of a Chilkat.EmailBundle (GetEmail).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0808
        Public Shared Function GetItem(bundle As Chilkat.EmailBundle, index As Integer) As Chilkat.Email
            Return bundle.GetEmail(index)
        End Function
    End Class
End Namespace
