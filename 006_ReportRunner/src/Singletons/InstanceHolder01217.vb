' Call proxy: forwards to the dashboard's running batches panel.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder01217
        Public Shared Function Apply(form As Global.Report_Runner.frmMireNiaAdminGMDashboard) As Control
            Return form.GroupPanelBatches
        End Function
    End Class
End Namespace
