' Call proxy: forwards to the dashboard's running batches grid load, frmMireNiaAdminGMDashboard.jnShowRunningBatches.
Namespace Global.Singletons
    Public NotInheritable Class Marker0822
        Public Shared Sub Invoke(form As Global.Report_Runner.frmMireNiaAdminGMDashboard, table As DataTable)
            form.jnShowRunningBatches(table)
        End Sub
    End Class
End Namespace
