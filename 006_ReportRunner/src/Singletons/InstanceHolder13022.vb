' Call proxy: shows or hides the Batch window's job grid (an empty batch shows none).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder13022
        Public Shared Sub Invoke(form As Global.Report_Runner.frmMAINBatch, visible As Boolean)
            form.jnDataGridViewXBatchJobList.Visible = visible
        End Sub
    End Class
End Namespace
