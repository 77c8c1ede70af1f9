' Call proxy: lets the program's window messages run (Application.DoEvents) between start-up steps.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonMarker032
        Public Shared Sub Run()
            Application.DoEvents()
        End Sub
    End Class
End Namespace
