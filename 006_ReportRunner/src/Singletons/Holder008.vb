' Call proxy: the PDF merge of the batch's outputs (ReportRunner.jnDoPDFProcessing).
Namespace Global.Singletons
    Friend NotInheritable Class Holder008
        Public Shared Function Merge() As Boolean
            Return Global.Report_Runner.ReportRunner.jnDoPDFProcessing()
        End Function
        Public Shared Function MergePdf() As Boolean
            Return Global.Report_Runner.ReportRunner.jnDoPDFProcessing()
        End Function
    End Class
End Namespace
