' Call proxy: readies an attended run: the progress bar sized to the batch's jobs and the first job current.
Namespace Global.Singletons
    Friend NotInheritable Class AttendedRunSetup
        Public Shared Sub Prepare(form As Global.Report_Runner.frmMAINBatch, allOrOne As String)
            form.jnProgressBarX1.Minimum = 0
            form.jnProgressBarX1.Value = 0
            form.jnProgressBarX1.Maximum = If(form.XMLCurrentDataTable Is Nothing, 0, form.XMLCurrentDataTable.Rows.Count) + 1
            GridFirstRowSelector.MoveFirst(form.jnDataGridViewXBatchJobList)
        End Sub
    End Class
End Namespace
