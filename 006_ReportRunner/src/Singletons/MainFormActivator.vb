' Call proxy: brings the viewer window to the front (Form.Activate).
Namespace Global.Singletons
    Friend NotInheritable Class MainFormActivator
        Public Shared Sub Activate(form As Form)
            form.Activate()
        End Sub
    End Class
End Namespace
