' Call proxy: clears the list of the batch's output files (ReportRunner.jnClear_jnRRBatchOutputFilesArrayList).
Namespace Global.Singletons
    Friend NotInheritable Class BatchStateReset
        Public Shared Sub Run()
            Global.Report_Runner.ReportRunner.jnClear_jnRRBatchOutputFilesArrayList()
        End Sub
    End Class
End Namespace
