' Call proxy: the Batch window's job grid (the focus goes back to it).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0865
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINBatch) As Control
            Return form.jnDataGridViewXBatchJobList
        End Function
    End Class
End Namespace
