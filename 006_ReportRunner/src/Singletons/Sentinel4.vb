' Call proxy: whether the report is the batch's notification report (ReportRunner.jnCheckForNotificationReportInBatch).
Namespace Global.Singletons
    Friend NotInheritable Class Sentinel4
        Public Shared Function Check(reportFileName As String) As Boolean
            Return Global.Report_Runner.ReportRunner.jnCheckForNotificationReportInBatch(reportFileName)
        End Function
    End Class
End Namespace
