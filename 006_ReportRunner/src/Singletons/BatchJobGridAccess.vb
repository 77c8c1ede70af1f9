' Call proxy: the Batch window's job grid (jnDataGridViewXBatchJobList), and the binding source of its rows.
Namespace Global.Singletons
    Friend NotInheritable Class BatchJobGridAccess
        Public Shared Function GetJobGrid(form As Global.Report_Runner.frmMAINBatch) As DevComponents.DotNetBar.Controls.DataGridViewX
            Return form.jnDataGridViewXBatchJobList
        End Function
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINBatch) As Control
            Return form.jnDataGridViewXBatchJobList
        End Function
    End Class
End Namespace
