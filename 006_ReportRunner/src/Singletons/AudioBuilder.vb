' Call proxy: forwards to My.Application.Info.
Namespace Global.Singletons
    Public NotInheritable Class AudioBuilder
        Public Shared Function GetValue(application As Microsoft.VisualBasic.ApplicationServices.ApplicationBase) As Microsoft.VisualBasic.ApplicationServices.AssemblyInfo
            Return application.Info
        End Function
        Public Shared Function Invoke(application As Microsoft.VisualBasic.ApplicationServices.ApplicationBase) As Microsoft.VisualBasic.ApplicationServices.AssemblyInfo
            Return application.Info
        End Function
    End Class
End Namespace
