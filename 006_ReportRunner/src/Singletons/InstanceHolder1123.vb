' Call proxy: forwards to jnClassMutex.RequestOwnership.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder1123
        Public Shared Function Apply(mutex As jnClassMutex) As Boolean
            ' The mutex's own answer to the ownership request goes back to the caller unchanged.
            Return mutex.RequestOwnership()
        End Function
    End Class
End Namespace
