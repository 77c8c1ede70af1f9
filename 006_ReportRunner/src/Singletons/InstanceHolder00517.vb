' Call proxy: starts the next logon with a fresh list of known DSNs (jnGlobals.gArrayListDSNLookUp), after a DSN was not found.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder00517
        Public Shared Sub RepairDsn()
            Global.Report_Runner.My.MyProject.Application.gArrayListDSNLookUp.Clear()
        End Sub
    End Class
End Namespace
