' Call proxy: records the system state during an attended run (the state setting the run checks: running, then idle).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder01617
        Public Shared Sub Write(state As String)
            Global.Report_Runner.My.MyProject.Application.gSystemState = state
        End Sub
    End Class
End Namespace
