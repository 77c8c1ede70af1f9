' Call proxy: whether a report is the batch's notification report, with the job window set for it (frmJob.jnCheckForNotificationReport).
Namespace Global.Singletons
    Friend NotInheritable Class FileBuilder
        Public Shared Function Run(form As Global.Report_Runner.frmJob, reportFileName As String) As Boolean
            Return form.jnCheckForNotificationReport(reportFileName)
        End Function
    End Class
End Namespace
