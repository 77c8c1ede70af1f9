' Call proxy: reads a batch file into its table of jobs (ReportRunner.jnReadBatchFile).
Namespace Global.Singletons
    Friend NotInheritable Class Holder041
        Public Shared Function Load(fileName As String) As DataTable
            Return Global.Report_Runner.ReportRunner.jnReadBatchFile(fileName)
        End Function
    End Class
End Namespace
