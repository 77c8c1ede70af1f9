' Call proxy: lets waiting window messages run (Application.DoEvents).
Namespace Global.Singletons
    Public NotInheritable Class LucidAnchor
        Public Shared Sub Signal()
            Application.DoEvents()
        End Sub
        Public Shared Sub Run()
            Application.DoEvents()
        End Sub
    End Class
End Namespace
