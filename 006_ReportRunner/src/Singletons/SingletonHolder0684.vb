' Call proxy: starts a timer.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0684
        Public Shared Sub GetValue(timer As Timer)
            timer.Start()
        End Sub
    End Class
End Namespace
