' Call proxy: lets the window process its pending events once the batch is over (Application.DoEvents).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0939
        Public Shared Sub Run()
            Application.DoEvents()
        End Sub
    End Class
End Namespace
