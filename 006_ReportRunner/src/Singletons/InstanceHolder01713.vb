' Call proxy: forwards to My.Application.DoEvents.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder01713
        Public Shared Sub Refresh(application As Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase)
            application.DoEvents()
        End Sub
        Public Shared Sub Invoke(application As Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase)
            application.DoEvents()
        End Sub
        Public Shared Sub Apply(application As Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase)
            application.DoEvents()
        End Sub
        Public Shared Sub ProcessEvents(application As Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase)
            application.DoEvents()
        End Sub
        Public Shared Sub Save(application As Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase)
            application.DoEvents()
        End Sub
        Public Shared Sub Run(application As Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase)
            application.DoEvents()
        End Sub
        Public Shared Sub ApplySession(application As Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase)
            application.DoEvents()
        End Sub
        Public Shared Sub GetValue(application As Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase)
            application.DoEvents()
        End Sub
        Public Shared Sub Execute(application As Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase)
            application.DoEvents()
        End Sub
        Public Shared Sub Update(application As Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase)
            application.DoEvents()
        End Sub
    End Class
End Namespace
