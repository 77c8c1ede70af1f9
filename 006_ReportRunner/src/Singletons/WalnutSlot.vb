' Call proxy: ends any edit of the job grid before its batch is used (DataGridView.EndEdit).
Namespace Global.Singletons
    Friend NotInheritable Class WalnutSlot
        Public Shared Sub Invoke(form As Global.Report_Runner.frmMAINBatch)
            form.jnDataGridViewXBatchJobList.EndEdit()
        End Sub
        Public Shared Sub Prepare(form As Global.Report_Runner.frmMAINBatch)
            form.jnDataGridViewXBatchJobList.EndEdit()
        End Sub
    End Class
End Namespace
