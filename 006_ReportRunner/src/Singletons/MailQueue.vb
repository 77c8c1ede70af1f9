' Call proxy: whether queued mail must go out after this job of the Batch window (ReportRunner.jnrrCheckToSeeIfMailNeedsToBeSent).
Namespace Global.Singletons
    Friend NotInheritable Class MailQueue
        Public Shared Function HasPending(form As Global.Report_Runner.frmMAINBatch, index As Integer, endOfBatch As Boolean) As Boolean
            Return Global.Report_Runner.ReportRunner.jnrrCheckToSeeIfMailNeedsToBeSent(form.XMLCurrentDataTable, index, endOfBatch)
        End Function
    End Class
End Namespace
