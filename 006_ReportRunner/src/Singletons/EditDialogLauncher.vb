' Call proxy: brings the window back to the front after its list was reloaded (Activate); the callers show no other target.
Namespace Global.Singletons
    Public NotInheritable Class EditDialogLauncher
        Public Shared Sub Launch(form As Form, owner As Form, args As Object)
            form.Activate()
        End Sub
    End Class
End Namespace
