' Call proxy: the spreadsheet merge of the batch's outputs (ReportRunner.jnDoXLSProcessing).
Namespace Global.Singletons
    Friend NotInheritable Class DefaultHolder010
        Public Shared Function Merge(formatType As String) As Boolean
            Return Global.Report_Runner.ReportRunner.jnDoXLSProcessing(formatType)
        End Function
        Public Shared Function MergeXls(formatType As String) As Boolean
            Return Global.Report_Runner.ReportRunner.jnDoXLSProcessing(formatType)
        End Function
    End Class
End Namespace
