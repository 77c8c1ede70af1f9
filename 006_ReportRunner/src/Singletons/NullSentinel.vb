' Call proxy: forwards to Control.ControlCollection.Add.
Namespace Global.Singletons
    Friend NotInheritable Class NullSentinel
        Public Shared Sub Add(controls As Control.ControlCollection, control As Control)
            controls.Add(control)
        End Sub
    End Class
End Namespace
