' Call proxy: My.Computer, the program's view of this machine.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder12710
        Public Shared Function GetInstance() As Global.Report_Runner.My.MyComputer
            Return Global.Report_Runner.My.Computer
        End Function
    End Class
End Namespace
