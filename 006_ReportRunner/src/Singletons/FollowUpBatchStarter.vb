' Call proxy: hands the follow-up batch to the program that runs batches: starts this program on it.
Namespace Global.Singletons
    Friend NotInheritable Class FollowUpBatchStarter
        Public Shared Sub Send(batchFileName As String, message As String)
            If Convert.ToString(batchFileName).Trim() = "" Then Return
            Try
                System.Diagnostics.Process.Start(Application.ExecutablePath, """" & batchFileName & """")
            Catch ex As Exception
                Global.Report_Runner.ReportRunner.jnJNRRLogFileUpdate(message & " " & ex.Message)
            End Try
        End Sub
    End Class
End Namespace
