' Call proxy: forwards to jnClassMutex.ReleaseOwnership.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder64
        Public Shared Sub Apply(mutex As jnClassMutex, value As Boolean)
            ' The flag passes through unchanged; a Nothing mutex throws NullReferenceException
            ' here.
            mutex.ReleaseOwnership(value)
        End Sub
    End Class
End Namespace
