' Call proxy: lets waiting window messages run (Application.DoEvents).
Namespace Global.Singletons
    Public NotInheritable Class DefaultHolder132
        Public Shared Sub Invoke()
            Application.DoEvents()
        End Sub
        Public Shared Sub Run()
            Application.DoEvents()
        End Sub
    End Class
End Namespace
