' Call proxy: forwards to the dashboard's count label of batches processed today.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0955
        Public Shared Function Apply(form As Global.Report_Runner.frmMireNiaAdminGMDashboard) As Control
            Return form.LabelXBatchesProcessedToday
        End Function
    End Class
End Namespace
