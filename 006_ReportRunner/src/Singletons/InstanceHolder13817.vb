' Call proxy: creates the project's jnClassMutex.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder13817
        Public Shared Function Invoke() As jnClassMutex
            Return New jnClassMutex()
        End Function
    End Class
End Namespace
