' Call proxy: shows the batch again with the job of an id current (frmMAINBatch.jnSelectJobRecord).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0397
        Public Shared Sub LoadBatch(form As Global.Report_Runner.frmMAINBatch, recordGUID As String)
            form.jnSelectJobRecord(recordGUID, True)
        End Sub
        Public Shared Sub SelectRecord(form As Global.Report_Runner.frmMAINBatch, recordGUID As String)
            form.jnSelectJobRecord(recordGUID, False)
        End Sub
    End Class
End Namespace
