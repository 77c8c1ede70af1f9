' Call proxy: Save As of the Batch window: asks for a name and saves the batch under it (frmMAINBatch.jnSaveBatchAs).
Namespace Global.Singletons
    Friend NotInheritable Class BatchSaveAs
        Public Shared Function SaveBatchAs(form As Global.Report_Runner.frmMAINBatch, withConfirmation As Boolean) As Boolean
            Return form.jnSaveBatchAs()
        End Function
    End Class
End Namespace
