' Call proxy: the Batch window's job grid (locked while the batch runs).
Namespace Global.Singletons
    Friend NotInheritable Class SelfHolder098
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINBatch) As Control
            Return form.jnDataGridViewXBatchJobList
        End Function
    End Class
End Namespace
