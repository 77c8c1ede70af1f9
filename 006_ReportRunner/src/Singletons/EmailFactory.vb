' Call proxy: creates a Chilkat.Email.
Namespace Global.Singletons
    Public NotInheritable Class EmailFactory
        Public Shared Function Create() As Chilkat.Email
            Return New Chilkat.Email()
        End Function
        Public Shared Function Execute() As Chilkat.Email
            Return New Chilkat.Email()
        End Function
    End Class
End Namespace
