' Call proxy: the Batch window's job grid (jnDataGridViewXBatchJobList), and the binding source of its rows.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder01420
        Public Shared Function GetSelection(form As Global.Report_Runner.frmMAINBatch) As DevComponents.DotNetBar.Controls.DataGridViewX
            Return form.jnDataGridViewXBatchJobList
        End Function
    End Class
End Namespace
