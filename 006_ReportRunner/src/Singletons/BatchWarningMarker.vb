' Call proxy: marks a warning in the batch run's status code (an error already marked stays).
Namespace Global.Singletons
    Friend NotInheritable Class BatchWarningMarker
        Public Shared Sub MarkWarning()
            If Global.Report_Runner.ReportRunner.intBatchRunStatus = 0 Then Global.Report_Runner.ReportRunner.intBatchRunStatus = 2
        End Sub
        Public Shared Sub MarkSkipWarning()
            If Global.Report_Runner.ReportRunner.intBatchRunStatus = 0 Then Global.Report_Runner.ReportRunner.intBatchRunStatus = 2
        End Sub
    End Class
End Namespace
