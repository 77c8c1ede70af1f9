' Call proxy: ends an attended run: the Batch window's progress bar back to its start and the grid repainted.
Namespace Global.Singletons
    Friend NotInheritable Class BatchRunFinisher
        Public Shared Sub Finish(form As Global.Report_Runner.frmMAINBatch)
            form.jnProgressBarX1.Value = form.jnProgressBarX1.Minimum
            form.jnDataGridViewXBatchJobList.Refresh()
        End Sub
    End Class
End Namespace
