' Call proxy: forwards to the dashboard's running batches binding source.
Namespace Global.Singletons
    Public NotInheritable Class Cedar
        Public Shared Function Apply(form As Global.Report_Runner.frmMireNiaAdminGMDashboard) As BindingSource
            Return form.jnBatchesBindingSource
        End Function
    End Class
End Namespace
