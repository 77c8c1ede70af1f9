' Call proxy: the batch run's status code (0 ran OK, 1 an error, 2 a warning), ReportRunner.intBatchRunStatus.
Namespace Global.Singletons
    Friend NotInheritable Class Holder0422
        Public Shared Function GetCode() As Integer
            Return Global.Report_Runner.ReportRunner.intBatchRunStatus
        End Function
        Public Shared Function GetStatus() As Integer
            Return Global.Report_Runner.ReportRunner.intBatchRunStatus
        End Function
    End Class
End Namespace
