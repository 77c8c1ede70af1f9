' Call proxy: sounds the system beep.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0483
        Public Shared Sub Invoke()
            Beep()
        End Sub
    End Class
End Namespace
