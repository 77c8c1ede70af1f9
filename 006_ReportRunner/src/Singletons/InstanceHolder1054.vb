' Call proxy: lets the program's window messages run (Application.DoEvents) between start-up steps.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder1054
        Public Shared Sub Run()
            Application.DoEvents()
        End Sub
    End Class
End Namespace
