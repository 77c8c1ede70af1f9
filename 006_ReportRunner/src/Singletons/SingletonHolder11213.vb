' Call proxy: lets the program's window messages run (My.Application.DoEvents) while the viewer starts.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder11213
        Public Shared Sub Update(application As Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase)
            application.DoEvents()
        End Sub
    End Class
End Namespace
