' Call proxy: the per-job runner (ReportRunner.jnRunJobReport, attended; ReportRunner.jnProcessJob, unattended).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0713
        Public Shared Function RunReport(batchFileName As String, row As DataRow, ByRef status As String, caller As String, showErrors As Boolean, selection As String, isNotification As Boolean, tempFileName As String, readLastRecord As Boolean) As Boolean
            Return Global.Report_Runner.ReportRunner.jnRunJobReport(batchFileName, row, status, caller, showErrors, selection, isNotification, tempFileName, readLastRecord)
        End Function
        Public Shared Function Process(batchFileName As String, row As DataRow, ByRef status As String, caller As String, showErrors As Boolean, mailAddress As String, isNotification As Boolean, tempFileName As String, readLastRecord As Boolean) As Boolean
            Return Global.Report_Runner.ReportRunner.jnProcessJob(batchFileName, row, status, caller, showErrors, mailAddress, isNotification, tempFileName, readLastRecord)
        End Function
    End Class
End Namespace
