' Call proxy: forwards to the dashboard's count label of batches running.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder05013
        Public Shared Function Apply(form As Global.Report_Runner.frmMireNiaAdminGMDashboard) As Control
            Return form.LabelXBatchesCurrentlyRunning
        End Function
    End Class
End Namespace
