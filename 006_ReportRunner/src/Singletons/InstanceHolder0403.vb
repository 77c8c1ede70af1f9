' Call proxy: the log file folder (My.Application.gAppLogFileFolder).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0403
        Public Shared Function GetFolder() As String
            Return Global.Report_Runner.My.MyProject.Application.gAppLogFileFolder
        End Function
    End Class
End Namespace
