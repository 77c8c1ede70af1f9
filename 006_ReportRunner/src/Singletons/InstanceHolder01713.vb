' Call proxy: forwards to My.Application.DoEvents.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder01713
        Public Shared Sub Apply(application As Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase)
            ' Runs the window messages waiting in the queue, so the interface keeps repainting
            ' during long work.
            application.DoEvents()
        End Sub
    End Class
End Namespace
