' Call proxy: forwards to My.Application (the globals of MyApplication).
Namespace ComponentRegistry
    Friend NotInheritable Class SessionState
        Public Shared Function Current() As Global.Report_Runner.My.MyApplication
            Return Global.Report_Runner.My.MyProject.Application
        End Function
    End Class
End Namespace
