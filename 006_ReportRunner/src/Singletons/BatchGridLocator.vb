' Call proxy: forwards to the dashboard's running batches grid.
Namespace Global.Singletons
    Public NotInheritable Class BatchGridLocator
        Public Shared Function Apply(form As Global.Report_Runner.frmMireNiaAdminGMDashboard) As DataGridView
            Return form.DataGridViewXBatchList
        End Function
    End Class
End Namespace
