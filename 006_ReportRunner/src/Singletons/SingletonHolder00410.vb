' Call proxy: forwards to jnClassMutex.ResetObject.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder00410
        Public Shared Sub Apply(mutex As jnClassMutex)
            mutex.ResetObject()
        End Sub
    End Class
End Namespace
