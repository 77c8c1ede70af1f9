' Call proxy: shows the Batch window's batch again after a reset.
Namespace Global.Singletons
    Friend NotInheritable Class BatchGridRefresher
        Public Shared Sub Restore(form As Global.Report_Runner.frmMAINBatch)
            form.jnDataGridViewXBatchJobList.Refresh()
            form.jnRefreshBatchStatus()
        End Sub
    End Class
End Namespace
