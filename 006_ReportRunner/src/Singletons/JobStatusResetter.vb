' Call proxy: resets the status of every job of the Batch window's batch, for a new run.
Namespace Global.Singletons
    Friend NotInheritable Class JobStatusResetter
        Public Shared Sub ResetAll()
            Dim table As DataTable = Global.Report_Runner.My.MyProject.Forms.frmMAINBatch.XMLCurrentDataTable
            If table Is Nothing Then Return
            For Each row As DataRow In table.Rows
                row(Global.Report_Runner.ReportRunner.gc_strJobStatus) = ""
                row(Global.Report_Runner.ReportRunner.gc_strJobLastRun) = ""
            Next
        End Sub
    End Class
End Namespace
